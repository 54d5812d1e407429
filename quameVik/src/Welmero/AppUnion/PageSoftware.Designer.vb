Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Class PageSoftware
    Inherits tbBaseGuiForm

    Friend WithEvents txtSearch As tbSearch
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As tbButton
    Friend WithEvents btnOpen As tbButton
    Friend WithEvents lblRequirements As System.Windows.Forms.Label
    Friend WithEvents btnNotice As tbRadioButton
    Friend WithEvents btnIntroduce As tbRadioButton
    Friend WithEvents btnInstallTo As tbButton
    Friend WithEvents menuSoftware As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnlBottom As tbPanel
    Friend WithEvents menuItemShareApp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClearEmptyRecord As tbButton
    Friend WithEvents dgvTask As tbDataGridView
End Class
End Namespace
