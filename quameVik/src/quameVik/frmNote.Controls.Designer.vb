Namespace quameVik
Partial Class frmNote
    Inherits frmDeviceBase

    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Public WithEvents Spliter1 As Welmero.Components.tbTreeView
    Friend WithEvents lblFileCount As Welmero.Components.tbLabel
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents btnSave As Welmero.Components.tbButton
    Friend WithEvents pnlProgress As Welmero.Components.tbPanel
    Protected WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Protected WithEvents btnAbrot As Welmero.Components.tbButton
    Protected WithEvents pgbProgress As Welmero.Components.tbControlBar
    Protected WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlBolder As Welmero.Components.tbPanel
    Friend WithEvents rtbContent As Welmero.Components.tbRichTextBox
    Protected WithEvents lblTitle As Welmero.Components.tbLabel
    Protected WithEvents lblDateModified As Welmero.Components.tbLabel
    Friend WithEvents bgwSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsOperate As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator

End Class
End Namespace
