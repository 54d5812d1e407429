Namespace quameVik
Partial Class frmMotifyCarrier
    Inherits frmDeviceBase

End Class
End Namespace
