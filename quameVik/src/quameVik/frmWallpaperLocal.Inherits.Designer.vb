Namespace quameVik
Partial Class frmWallpaperLocal
    Inherits frmDeviceBase

End Class
End Namespace
