Namespace quameVik
Partial Class frmMusicInfo
    Inherits quameVik.Components.tbBaseGuiForm

    Friend WithEvents btn_close As quameVik.Components.tbButton

    Friend WithEvents btnPrev As quameVik.Components.tbButton

    Friend WithEvents btnNext As quameVik.Components.tbButton

    Friend WithEvents txtLyric As quameVik.Components.tbRichTextBox

    Friend WithEvents munLRC As quameVik.Components.tbContextMenuStrip

    Friend WithEvents menuPaste As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents menuCopy As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
