Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits tbBaseGuiForm

End Class
End Namespace
