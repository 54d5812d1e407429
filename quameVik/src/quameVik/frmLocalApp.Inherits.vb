Namespace quameVik
Partial Class frmLocalApp
    Inherits frmDeviceBase

End Class
End Namespace
