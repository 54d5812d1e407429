Namespace quameVik
Partial Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btn_close As Welmero.Components.tbButton

    Friend WithEvents btnPrev As Welmero.Components.tbButton

    Friend WithEvents btnNext As Welmero.Components.tbButton

    Friend WithEvents txtLyric As Welmero.Components.tbRichTextBox

    Friend WithEvents munLRC As Welmero.Components.tbContextMenuStrip

    Friend WithEvents menuPaste As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents menuCopy As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
