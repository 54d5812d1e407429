Imports Welmero.Device

Namespace quameVik

''' <summary>How the screens name a phone's system in menus (e.g. "iOS 6.1").</summary>
Friend Module DeviceOS
    Friend Function GetOSString(ByVal device As iPhoneDevice) As String
        If device Is Nothing Then Return String.Empty
        Return "iOS " & device.ProductVersion
    End Function
End Module

''' <summary>The pictures the screens show beside a phone in menus.</summary>
Friend NotInheritable Class Icons
    ''' <summary>The picture of the phone's kind (iPhone, iPad, iPod).</summary>
    Friend Shared Function GetOSImage(ByVal device As iPhoneDevice) As Image
        If device Is Nothing Then Return Nothing
        Return device.DeviceTypeIcon
    End Function
End Class

End Namespace
