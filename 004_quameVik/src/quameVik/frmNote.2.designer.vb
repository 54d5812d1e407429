Namespace quameVik
Partial Class frmNote
    Inherits frmDeviceBase

    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnExport As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents btnImport As quameVik.Components.tbButton
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Public WithEvents Spliter1 As quameVik.Components.tbTreeView
    Friend WithEvents lblFileCount As quameVik.Components.tbLabel
    Friend WithEvents btnAdd As quameVik.Components.tbButton
    Friend WithEvents txtSearch As quameVik.Components.tbSearch
    Friend WithEvents btnSave As quameVik.Components.tbButton
    Friend WithEvents pnlProgress As quameVik.Components.tbPanel
    Protected WithEvents lblCurrentFile As quameVik.Components.tbLabel
    Protected WithEvents btnAbrot As quameVik.Components.tbButton
    Protected WithEvents pgbProgress As quameVik.Components.tbControlBar
    Protected WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlBolder As quameVik.Components.tbPanel
    Friend WithEvents rtbContent As quameVik.Components.tbRichTextBox
    Protected WithEvents lblTitle As quameVik.Components.tbLabel
    Protected WithEvents lblDateModified As quameVik.Components.tbLabel
    Friend WithEvents bgwSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsOperate As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator

End Class
End Namespace
