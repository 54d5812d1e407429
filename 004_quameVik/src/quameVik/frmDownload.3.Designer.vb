Namespace quameVik
Partial Class frmDownload
    Inherits Components.tbBaseGuiForm

End Class
End Namespace
