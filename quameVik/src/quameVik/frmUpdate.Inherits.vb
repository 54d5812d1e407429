Namespace quameVik
Partial Class frmUpdate
    Inherits quameVik.frmDeviceBase

End Class
End Namespace
