Imports System.Reflection
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Device

' The recovery-mode window (iPhoneRecoveryForm) on a phone of the device stand-in put into
' recovery: its exit button leaves recovery. Nothing in the program hands the window its main
' window and device (it has no constructor that takes them), so the test sets the two fields.
<Collection("device")>
Public Class RecoveryFormTests
    Implements IDisposable

    Private ReadOnly mPhone As New DevicePagePhone("C39RECOV", "Recovery Phone")

    Public Sub Dispose() Implements IDisposable.Dispose
        mPhone.Dispose()
    End Sub

    <Fact>
    Public Sub ExitButtonLeavesRecovery()
        Dim recovery As iPhoneRecoveryDevice = Nothing
        AddHandler mPhone.Manager.RecoveryConnectionChanged, Sub(sender, e)
                                                                If e.Action = DeviceAction.Alive Then recovery = e.Device
                                                            End Sub
        Assert.True(mPhone.Device.DeviceEnterRecovery())
        Assert.True(DevicePagePhone.PumpUntil(Function() recovery IsNot Nothing), "the phone did not enter recovery")
        ' The main window's tree has a page selected, as it always has in the program.
        mPhone.Window.Tree.SelectedNode = mPhone.Window.Tree.Nodes.Add("Local", "Local", False)

        Dim form As New iPhoneRecoveryForm()
        GetType(iPhoneRecoveryForm).GetField("Application", DevicePagePhone.Flags).SetValue(form, mPhone.Window.App)
        GetType(iPhoneRecoveryForm).GetField("DeviceInfo", DevicePagePhone.Flags).SetValue(form, recovery)
        Try
            form.Show()
            CType(DevicePagePhone.Member(form, "btn_ExitRecovery"), Welmero.Components.tbButton).PerformClick()
            Assert.True(DevicePagePhone.PumpUntil(Function() mPhone.Manager.ConnectedDevices.Any(Function(d) d.SerialNumber = "C39RECOV")), "the phone did not come back")
            Assert.True(form.IsDisposed OrElse Not form.Visible)
        Finally
            If Not form.IsDisposed Then form.Dispose()
        End Try
    End Sub
End Class
