Namespace quameVik
Partial Class frmMediaBase
    Inherits quameVik.frmDeviceBase

    Friend WithEvents pnlProgress As Welmero.Components.tbPanel
    Protected WithEvents lblFileCount As Welmero.Components.tbLabel
    Protected WithEvents pgbProgress As Welmero.Components.tbControlBar
    Protected WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Protected WithEvents btnAbrot As Welmero.Components.tbButton
    Friend WithEvents cmsOperate As Welmero.Components.tbContextMenuStrip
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
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents btnCheck As Welmero.Components.tbButton
    Protected WithEvents pnlRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbButton2 As Welmero.Components.tbButton
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents btnCategory As Welmero.Components.tbButton
    Friend WithEvents btnSearch As Welmero.Components.tbButton
    Friend WithEvents btnCopy As Welmero.Components.tbButton
    Friend WithEvents tsmiPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCorrectionMusicID3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAddedit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLeft As Welmero.Components.tbPanel
    Friend WithEvents pnlDetail As Welmero.Components.tbPanel
    Friend WithEvents lblCount As Welmero.Components.tbLabel

End Class
End Namespace
