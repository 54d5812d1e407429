Namespace Welmero.AppUnion
Partial Class BaseMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnAllSelect As Welmero.Components.tbButton
    Friend WithEvents btnSelectRev As Welmero.Components.tbButton
    Friend WithEvents btnMakeRingtone As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
End Class
End Namespace
