Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
