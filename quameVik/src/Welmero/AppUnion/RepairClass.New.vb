Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class RepairClass

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        _application = application
        _iphoneDevice = device
        _languageInt = application.Language
        _repairWhiteAppleStartupEvent = New RepairEventArgs()
        _repairDisktopIconStartupEvent = New RepairEventArgs()
    End Sub

End Class

''' <summary>A step of a repair: what is being done (Message) and how it stands (Status).</summary>
Public Class RepairEventArgs
    Inherits EventArgs

    Private mMessage As String = ""
    Private mStatus As RepairStatus = RepairStatus.Repairing

    Public Property Message() As String
        Get
            Return mMessage
        End Get
        Set(ByVal value As String)
            mMessage = value
        End Set
    End Property

    Public Property Status() As RepairStatus
        Get
            Return mStatus
        End Get
        Set(ByVal value As RepairStatus)
            mStatus = value
        End Set
    End Property

End Class
End Namespace
