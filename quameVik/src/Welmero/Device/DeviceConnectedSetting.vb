Namespace Welmero.Device
    ''' <summary>Names of the cache the main window keeps for a connected device.</summary>
    Public Module DeviceConnectedSetting
        ''' <summary>The folder, beside the device's pictures in the cache, that holds the settings of the connected devices.</summary>
        Public Const DeviceConnectedSettingCacheFolderName As String = "DeviceConnected"
    End Module
End Namespace
