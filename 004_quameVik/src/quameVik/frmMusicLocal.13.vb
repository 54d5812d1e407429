Imports Welmero.Components
Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

End Class
End Namespace
