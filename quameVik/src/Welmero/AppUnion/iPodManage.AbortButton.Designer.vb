Namespace Welmero.AppUnion
Partial Class iPodManage
    Inherits Components.tbBaseGuiForm

    Private WithEvents btnAbrot As Components.tbButton
End Class
End Namespace
