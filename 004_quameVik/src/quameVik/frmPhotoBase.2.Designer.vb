Namespace quameVik
Partial Class frmPhotoBase
    Inherits quameVik.frmFileBase

    Friend WithEvents pnlProgress As quameVik.Components.tbPanel
    Protected WithEvents pgbProgress As quameVik.Components.tbControlBar
    Protected WithEvents lblCurrentFile As quameVik.Components.tbLabel
    Protected WithEvents btnAbrot As quameVik.Components.tbButton
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnExport As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents btnImport As quameVik.Components.tbButton
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnViewLargeIcon As quameVik.Components.tbRadioButton
    Friend WithEvents btnViewList As quameVik.Components.tbRadioButton
    Protected WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents cmsImport As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportFileButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFolderButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOperate As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
