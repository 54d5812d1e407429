Namespace Welmero.AppUnion
Partial Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents pnlDownloadVideo As Welmero.Components.tbPanel
    Friend WithEvents lblGetVideo As System.Windows.Forms.Label
    Friend WithEvents btnGetVideo As Welmero.Components.tbButton
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblVideo As System.Windows.Forms.Label
    Friend WithEvents lblVideoDescription As System.Windows.Forms.Label
    Friend WithEvents lblVideoTitle As System.Windows.Forms.Label
    Friend WithEvents picVideo As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelectRev As Welmero.Components.tbButton
    Friend WithEvents btnAllSelect As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnSyncToDevice As Welmero.Components.tbButton
    Friend WithEvents menuVideo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiLook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssLook As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssOpenExplorer As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSyncToDevice As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents tssDevice As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
