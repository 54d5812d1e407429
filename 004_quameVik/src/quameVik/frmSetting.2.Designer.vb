Namespace quameVik
Partial Class frmSetting
    Inherits quameVik.Components.tbBaseGuiForm

End Class
End Namespace
