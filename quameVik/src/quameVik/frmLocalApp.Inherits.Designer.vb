Imports Welmero.Components

Namespace quameVik
Partial Class frmLocalApp
    Inherits quameVik.frmDeviceBase

End Class
End Namespace
