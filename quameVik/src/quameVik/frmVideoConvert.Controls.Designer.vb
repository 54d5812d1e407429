Namespace quameVik
Partial Public Class frmVideoConvert
     Inherits quameVik.frmDeviceBase

    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnStart As Welmero.Components.tbButton
    Friend WithEvents btnStop As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btn_Visible As Welmero.Components.tbButton
    Friend WithEvents btnSelectVideo As Welmero.Components.tbButton
    Friend WithEvents btnAddToDevice As Welmero.Components.tbButton
    Friend WithEvents btnOpenLocal As Welmero.Components.tbButton
    Private WithEvents pnlImportVideo As Welmero.Components.tbPanel
    Private WithEvents picSelectVideo As System.Windows.Forms.PictureBox
    Private WithEvents btnImportVideo As Welmero.Components.tbButton
    Friend WithEvents menuVideoConvert As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents lblMessage As Welmero.Components.tbLabel
    Friend WithEvents txtDescription As Welmero.Components.tbLabel
    Friend WithEvents dgvTask As tbDataGridViewEx
End Class
End Namespace
