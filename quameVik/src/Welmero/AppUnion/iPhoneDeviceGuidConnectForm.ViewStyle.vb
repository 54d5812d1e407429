Namespace Welmero.AppUnion
Partial Public Class iPhoneDeviceGuidConnectForm

    ''' <summary>
    ''' The guide's view by what the computer has: with Apple's device support (Bonjour, which
    ''' comes with it) only the phone is missing; without it the driver is.
    ''' </summary>
    Public Enum ViewStyle
        ShowOnPc = GuidFormStyle.HaveNotInstallDeviceDrive
        ShowOnMac = GuidFormStyle.HaveNotConnectDevice
    End Enum

End Class
End Namespace
