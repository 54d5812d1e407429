Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class ContactForm
    Inherits tbBaseGuiForm

    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBaseBottom As Welmero.Components.tbPanel
    Friend WithEvents pnlLeftBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As tbButton
    Friend WithEvents btnAddField As tbButton
    Friend WithEvents btnSave As tbButton
    Friend WithEvents pnl_Container As tbFlowLayoutPanel
    Friend WithEvents pnlGroup As System.Windows.Forms.Panel
    Friend WithEvents txtDepartment As tbTextBox
    Friend WithEvents txtJob As tbTextBox
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents munOperate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAddToGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFromGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectInv As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
