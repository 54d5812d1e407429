Namespace Welmero.AppUnion
Partial Class PageDownload
    Inherits Components.tbBaseGuiForm

    Friend WithEvents txtSearch As Components.tbSearch
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnStart As Components.tbButton
    Friend WithEvents btnStop As Components.tbButton
    Friend WithEvents btnDelete As Components.tbButton
    Friend WithEvents btnMoveUp As Components.tbButton
    Friend WithEvents btnMoveDown As Components.tbButton
    Friend WithEvents btnOpen As Components.tbButton
    Friend WithEvents pnlBotton As System.Windows.Forms.Panel
    Private WithEvents btnOpenSoft As Components.tbButton
    Private WithEvents btnOpenRingtone As Components.tbButton
    Private WithEvents btnOpenMusic As Components.tbButton
    Private WithEvents btnOpenWallpaper As Components.tbButton
    Private WithEvents btnOpenVideo As Components.tbButton
    Friend WithEvents lblDownloadeds As Components.tbLabel
    Friend WithEvents menuDownload As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDeleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvTask As Components.tbDataGridView

    Public Event DownloadAdd As DownloadAddHandler
End Class
End Namespace
