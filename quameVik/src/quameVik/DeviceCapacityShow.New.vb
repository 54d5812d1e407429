Imports Welmero.Device

Namespace quameVik
Partial Public Class DeviceCapacityShow

    ''' <summary>One reader per device (GetInstance makes it).</summary>
    Private Sub New(ByVal device As iPhoneDevice)
        mDevice = device
    End Sub

End Class
End Namespace
