Namespace quameVik
Partial Public Class frmVideoConvert
     Inherits quameVik.frmDeviceBase

    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnStart As quameVik.Components.tbButton
    Friend WithEvents btnStop As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btn_Visible As quameVik.Components.tbButton
    Friend WithEvents btnSelectVideo As quameVik.Components.tbButton
    Friend WithEvents btnAddToDevice As quameVik.Components.tbButton
    Friend WithEvents btnOpenLocal As quameVik.Components.tbButton
    Private WithEvents pnlImportVideo As quameVik.Components.tbPanel
    Private WithEvents picSelectVideo As System.Windows.Forms.PictureBox
    Private WithEvents btnImportVideo As quameVik.Components.tbButton
    Friend WithEvents menuVideoConvert As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents lblMessage As Components.tbLabel
    Friend WithEvents txtDescription As Components.tbLabel
    Friend WithEvents dgvTask As tbDataGridViewEx
End Class
End Namespace
