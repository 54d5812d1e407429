Namespace Welmero.AppUnion
Partial Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnAddGroup As Welmero.Components.tbButton
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents pnlBaseTop As System.Windows.Forms.Panel
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtCompany As Welmero.Components.tbTextBox
    Friend WithEvents txtFirstName As Welmero.Components.tbTextBox
    Friend WithEvents txtLastName As Welmero.Components.tbTextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
End Class
End Namespace
