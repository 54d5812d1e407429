Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports quameVik.Device

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits quameVik.Components.tbBaseGuiForm

End Class
End Namespace
