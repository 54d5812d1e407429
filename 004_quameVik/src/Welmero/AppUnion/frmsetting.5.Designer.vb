Namespace Welmero.AppUnion
Partial Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
