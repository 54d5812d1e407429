Namespace Welmero.AppUnion
Partial Class frmImportMusic
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
