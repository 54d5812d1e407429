Namespace quameVik
Partial Public Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
