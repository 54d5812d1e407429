Namespace Welmero.AppUnion
Partial Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents lblDeletePic As System.Windows.Forms.Label
    Friend WithEvents lblModifyPic As System.Windows.Forms.Label
    Friend WithEvents txtNickName As Welmero.Components.tbTextBox
    Friend WithEvents lblNickName As System.Windows.Forms.Label
End Class
End Namespace
