Namespace quameVik
Partial Class frmMediaBase
    Inherits quameVik.frmDeviceBase

    Friend WithEvents pnlProgress As quameVik.Components.tbPanel
    Protected WithEvents lblFileCount As quameVik.Components.tbLabel
    Protected WithEvents pgbProgress As quameVik.Components.tbControlBar
    Protected WithEvents lblCurrentFile As quameVik.Components.tbLabel
    Protected WithEvents btnAbrot As quameVik.Components.tbButton
    Friend WithEvents cmsOperate As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCorrectionMusicLRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAddToPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFromPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgwCheckFilesExist As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnExport As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents btnImport As quameVik.Components.tbButton
    Friend WithEvents btnReload As quameVik.Components.tbButton
    Friend WithEvents txtSearch As quameVik.Components.tbSearch
    Friend WithEvents btnCheck As quameVik.Components.tbButton
    Protected WithEvents pnlRight As System.Windows.Forms.TableLayoutPanel

End Class
End Namespace
