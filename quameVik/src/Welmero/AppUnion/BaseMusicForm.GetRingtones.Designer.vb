Namespace Welmero.AppUnion
Partial Class BaseMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents lblGetRingtones As System.Windows.Forms.Label
    Friend WithEvents btnGetIRingtones As Welmero.Components.tbButton

End Class
End Namespace
