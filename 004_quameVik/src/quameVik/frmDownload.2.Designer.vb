Namespace quameVik
Partial Class frmDownload
    Inherits quameVik.Components.tbBaseGuiForm

End Class
End Namespace
