Namespace Welmero.AppUnion
Partial Class LocalWallpaperForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents btnSyncToDevice As Components.tbButton
    Friend WithEvents pnl_Container As Components.tbPanel
    Friend WithEvents btnDelete As Components.tbButton
    Friend WithEvents btnAllSelect As Components.tbButton
    Friend WithEvents btnSelectRev As Components.tbButton
    Friend WithEvents btniPhone4 As Components.tbRadioButton
    Friend WithEvents btniPhone As Components.tbRadioButton
    Friend WithEvents btniPad As Components.tbRadioButton
    Friend WithEvents menuWallpaper As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiOpenExplorer As ToolStripMenuItem
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents menuSyncToDevice As ContextMenuStrip
    Friend WithEvents btnRefresh As Components.tbButton
    Friend WithEvents tssOpenExplorer As ToolStripSeparator
    Friend WithEvents tsmiShareToWeiBo As ToolStripMenuItem
    Friend WithEvents tsmiLook As ToolStripMenuItem
    Friend WithEvents tsmiRefresh As ToolStripMenuItem
    Friend WithEvents pnlDownloadWallpaper As Components.tbPanel
    Friend WithEvents lblGetWallpaper As Label
    Friend WithEvents btnGetIWallpaper As Components.tbButton
End Class
End Namespace
