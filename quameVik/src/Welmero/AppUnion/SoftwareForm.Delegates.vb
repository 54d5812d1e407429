' Declares a private delegate type in the partial form whose signature matches connection-changed
' event handlers.
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion

Partial Public Class SoftwareForm
    Inherits tbBaseGuiForm

    Private Delegate Sub DeviceConnectionChangedHandler(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)

End Class
End Namespace
