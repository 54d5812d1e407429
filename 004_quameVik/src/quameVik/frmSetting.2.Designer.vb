Namespace quameVik
Partial Class frmSetting
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
