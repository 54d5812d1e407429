Namespace Welmero.AppUnion
Partial Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private WithEvents btnAbrot As Welmero.Components.tbButton
End Class
End Namespace
