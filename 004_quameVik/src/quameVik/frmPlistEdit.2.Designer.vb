Namespace quameVik
Partial Public Class frmPlistEdit
    Inherits Components.tbBaseGuiForm

End Class
End Namespace
