Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class MainForm

    ''' <summary>
    ''' The device whose page the window shows (the first device page; Nothing when none). The
    ''' tray host of the other version (quameVik ProcForm) asks it before it hands a device on.
    ''' </summary>
    Friend ReadOnly Property mDevice() As iPhoneDevice
        Get
            For Each c As Control In pnlFormContainer.Controls
                Dim page As iPhoneDeviceForm = TryCast(c, iPhoneDeviceForm)
                If page IsNot Nothing Then Return page.Device
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>A device came or went, handed on by the tray host (quameVik ProcForm).</summary>
    Friend Sub OnConnectionChanged(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New EventHandler(Of ConnectionChangedEventArgs)(AddressOf OnDeviceConnectionChanged), sender, e)
        Else
            OnDeviceConnectionChanged(sender, e)
        End If
    End Sub

    ''' <summary>A device is being connected (the tray host tells): the "connect a device" tip goes.</summary>
    Friend Sub OnConnecting(ByVal sender As Object, ByVal e As EventArgs)
        CheckDeviceTipNode(True)
    End Sub

End Class
End Namespace
