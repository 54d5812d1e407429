Namespace Welmero.AppUnion
Partial Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents munOperate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents munExport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsImport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiExportSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFromTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents bgwSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
