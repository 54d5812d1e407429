Namespace Welmero.AppUnion
Partial Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents pnlGroupInfo As Welmero.Components.tbPanel
    Friend WithEvents lblGroupInfo As System.Windows.Forms.Label
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents bgwSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents tsmiEditPhoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents keyCharBar As Welmero.AppUnion.CharBar
    Friend WithEvents pnlSimple As Welmero.Components.tbPanel
    Friend WithEvents lblHowToUse As System.Windows.Forms.Label
    Friend WithEvents lblContactDescription As System.Windows.Forms.Label
    Friend WithEvents lblContactTitle As System.Windows.Forms.Label
    Friend WithEvents btnHowToUse As Welmero.Components.tbButton
    Friend WithEvents picContact As System.Windows.Forms.PictureBox
    Friend WithEvents lblSeeMore As System.Windows.Forms.Label
    Friend WithEvents cboGroupSimple As System.Windows.Forms.ComboBox
    Friend WithEvents txtMobilePhoneSimple As Welmero.Components.tbTextBox
    Friend WithEvents txtFirstNameSimple As Welmero.Components.tbTextBox
    Friend WithEvents txtEmailSimple As Welmero.Components.tbTextBox
    Friend WithEvents txtLastNameSimple As Welmero.Components.tbTextBox
    Friend WithEvents lblGroupSimple As System.Windows.Forms.Label
    Friend WithEvents lblMobilePhoneSimple As System.Windows.Forms.Label
    Friend WithEvents lblFirstNameSimple As System.Windows.Forms.Label
    Friend WithEvents lblEmailSimple As System.Windows.Forms.Label
    Friend WithEvents lblLastNameSimple As System.Windows.Forms.Label
    Friend WithEvents lblQuickAddContact As System.Windows.Forms.Label
    Private WithEvents btnSaveToDevice As Welmero.Components.tbButton
    Friend WithEvents tmsiTovCardSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmsiTovCardTotal As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
