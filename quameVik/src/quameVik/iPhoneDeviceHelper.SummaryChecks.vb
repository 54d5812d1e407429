Imports Welmero.Device

Namespace quameVik
Partial Public Class iPhoneDeviceHelper

    ''' <summary>True when the phone is connected and so can be asked to restart into recovery mode.</summary>
    Public Shared Function CanEnterRecovery(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.IsConnected
    End Function

    ''' <summary>True for a jailbroken phone with a package manager, where plug-ins such as AppSync can be installed.</summary>
    Public Shared Function IsPlugDevice(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.Jailbreaked AndAlso device.InstallCydia
    End Function

    ''' <summary>True when the phone is jailbroken (its whole file system can be reached).</summary>
    Public Shared Function IsJailbreak(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.Jailbreaked
    End Function

    ''' <summary>The system version and its build, e.g. "6.1.2 (10B146)"; the version alone when the phone gives no build.</summary>
    Public Shared Function GetProductBuildVersion(ByVal device As iPhoneDevice) As String
        If device Is Nothing Then Return String.Empty
        Dim build As String = Convert.ToString(device.GetDeviceValue(Nothing, "BuildVersion"))
        If String.IsNullOrEmpty(build) Then Return device.ProductVersion
        Return String.Format("{0} ({1})", device.ProductVersion, build)
    End Function

    ''' <summary>The home screen icon of the app of that identifier on the device (system and user apps alike; Nothing when it has none).</summary>
    Public Shared Function GetAppIconEx(ByVal device As iPhoneDevice, ByVal identifier As String, ByVal appType As Object) As Image
        If device Is Nothing OrElse Not device.IsConnected OrElse String.IsNullOrEmpty(identifier) Then Return Nothing
        Return device.GetIconPNGData(identifier)
    End Function

End Class
End Namespace
