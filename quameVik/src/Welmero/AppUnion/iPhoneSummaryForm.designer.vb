Namespace Welmero.AppUnion
Partial Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents pbDevice As System.Windows.Forms.PictureBox
    Friend WithEvents txtDetail As Welmero.Components.tbRichTextBox
    Friend WithEvents lblSaleValue As Welmero.Components.tbLabel
    Friend WithEvents lblSerialValue As Welmero.Components.tbLabel
    Friend WithEvents lblProductionDate As Welmero.Components.tbLabel
    Friend WithEvents lblProductVersionValue As Welmero.Components.tbLabel
    Friend WithEvents lblActivationDate As Welmero.Components.tbLabel
    Friend WithEvents lblProductTypeValue As Welmero.Components.tbLabel
    Friend WithEvents lblNameValue As Welmero.Components.tbLabel
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents lblColorValue As Welmero.Components.tbLabel
    Friend WithEvents btnRefreshSale As Welmero.Components.tbButton
    Friend WithEvents btnCheckSale As Welmero.Components.tbButton
    Friend WithEvents btnCopyInfo As Welmero.Components.tbButton
    Friend WithEvents btnSaveAs As Welmero.Components.tbButton
    Friend WithEvents lblRubbishValue As Components.tbLabel
    Friend WithEvents btnClearRubbish As Components.tbButton
    Friend WithEvents main_Timer As System.Windows.Forms.Timer
    Friend WithEvents btn_EntryRecovery As Components.tbButton
    Friend WithEvents lblJailbreakValue As Components.tbLabel
    Friend WithEvents btnCopySerialKey As Components.tbButton
    Friend WithEvents btnRefreshCache As Components.tbButton
    Friend WithEvents tabMain As Components.tbTabPanel
    Friend WithEvents pnlDetail As Components.tbPanel
    Friend WithEvents tbCapacity As Components.tbDeviceCapacity
    Friend WithEvents btnRefreshCapacity As Components.tbButton
End Class
End Namespace
