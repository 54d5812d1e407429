Imports Welmero.Device

Namespace quameVik
''' <summary>
''' The helpers the program keeps for one phone, as the other version's app page asks for them:
''' its install helper (FileSystem) and its authorize helper (AuthHelper).
''' </summary>
Public Class tbManagedDevice
    Private ReadOnly mDevice As iPhoneDevice

    Private Sub New(ByVal device As iPhoneDevice)
        mDevice = device
    End Sub

    Public Shared Function GetInstance(ByVal device As iPhoneDevice) As tbManagedDevice
        Return New tbManagedDevice(device)
    End Function

    Public ReadOnly Property FileSystem As Welmero.AppUnion.iPhoneInstallHelper
        Get
            Return Welmero.AppUnion.iPhoneInstallHelper.GetInstance(mDevice)
        End Get
    End Property

    Public ReadOnly Property AuthHelper As AuthorizeHelper
        Get
            Return AuthorizeHelper.GetInstance(mDevice)
        End Get
    End Property
End Class
End Namespace
