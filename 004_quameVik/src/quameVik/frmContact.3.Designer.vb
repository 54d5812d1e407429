Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase

End Class
End Namespace
