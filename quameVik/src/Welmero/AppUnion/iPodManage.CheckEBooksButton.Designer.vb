Namespace Welmero.AppUnion
Partial Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private WithEvents btnCheckEBooks As Welmero.Components.tbButton
End Class
End Namespace
