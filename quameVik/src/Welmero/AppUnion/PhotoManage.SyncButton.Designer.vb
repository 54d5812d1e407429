Namespace Welmero.AppUnion
Partial Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private WithEvents btnSync As Welmero.Components.tbButton
End Class
End Namespace
