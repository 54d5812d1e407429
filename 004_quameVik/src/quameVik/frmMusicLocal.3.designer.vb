Namespace quameVik
Partial Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

End Class
End Namespace
