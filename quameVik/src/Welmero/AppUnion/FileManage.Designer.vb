Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnShowPic As Components.tbButton
    Friend WithEvents tsmiCopyPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picSearch As System.Windows.Forms.PictureBox
    Friend WithEvents btnSearchCancel As Components.tbButton
    Friend WithEvents tbSearch As Components.tbSearch
    Friend WithEvents munSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSearchFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchFolderTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchApp As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents imlLarge As System.Windows.Forms.ImageList

    Friend WithEvents tsmiOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddToMyFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlJumpTo As Components.tbPanel
    Friend WithEvents txtGoToPath As Welmero.Components.tbSearch
    Friend WithEvents tsmiShareToWeiBo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShareToWeiBo As Components.tbButton
    Friend WithEvents pnlTop As Components.tbPanel
    Friend WithEvents btnDelete As Components.tbButton
    Friend WithEvents btnRefresh As Components.tbButton
    Friend WithEvents btnUpload As Components.tbButton
End Class
End Namespace
