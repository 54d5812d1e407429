Namespace Welmero.AppUnion
Partial Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnDownload As Welmero.Components.tbButton
    Friend WithEvents btnGoUp As Welmero.Components.tbButton
    Friend WithEvents btnNewFolder As Welmero.Components.tbButton
    Friend WithEvents btnGoToPath As Welmero.Components.tbButton
    Friend WithEvents btnShowTree As Welmero.Components.tbButton
    Friend WithEvents tsmiOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnGoToPathClose As Welmero.Components.tbButton
    Friend WithEvents tsmiUploadDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyFromPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents munUpload As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuUploadFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUploadFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnltbTuiBackground As System.Windows.Forms.Panel
    Friend WithEvents pnltbTui As Welmero.Components.tbPanel
    Friend WithEvents lblGettbTui As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiDescription As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiTitle As System.Windows.Forms.Label
    Private WithEvents btnChecktbTui As Welmero.Components.tbButton
    Friend WithEvents btnGettbTui As Welmero.Components.tbButton
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lbltbTui As System.Windows.Forms.Label
    Friend WithEvents PictbTui As System.Windows.Forms.PictureBox
End Class
End Namespace
