Namespace quameVik
Partial Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
