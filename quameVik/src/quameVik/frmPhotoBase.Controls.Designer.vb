Namespace quameVik
Partial Class frmPhotoBase
    Inherits quameVik.frmFileBase

    Friend WithEvents pnlProgress As Welmero.Components.tbPanel
    Protected WithEvents pgbProgress As Welmero.Components.tbControlBar
    Protected WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Protected WithEvents btnAbrot As Welmero.Components.tbButton
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Friend WithEvents btnViewList As Welmero.Components.tbRadioButton
    Protected WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents cmsImport As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportFileButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFolderButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOperate As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
