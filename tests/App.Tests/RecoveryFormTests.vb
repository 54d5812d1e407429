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

    ' The window over the phone, put into recovery.
    Private Function OpenForm() As iPhoneRecoveryForm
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
        Return form
    End Function

    Private Function PhoneIsBack() As Boolean
        Return mPhone.Manager.ConnectedDevices.Any(Function(d) d.SerialNumber = "C39RECOV")
    End Function

    <Fact>
    Public Sub ExitButtonLeavesRecovery()
        Dim form As iPhoneRecoveryForm = OpenForm()
        Try
            form.Show()
            CType(DevicePagePhone.Member(form, "btn_ExitRecovery"), Welmero.Components.tbButton).PerformClick()
            Assert.True(DevicePagePhone.PumpUntil(AddressOf PhoneIsBack), "the phone did not come back")
            Assert.True(form.IsDisposed OrElse Not form.Visible)
        Finally
            If Not form.IsDisposed Then form.Dispose()
        End Try
    End Sub

    ' The discharge button of another device's node leaves this phone in recovery; its own node's
    ' button takes it out.
    <Fact>
    Public Sub OnlyItsOwnNodesDischargeLeavesRecovery()
        Dim form As iPhoneRecoveryForm = OpenForm()
        Dim tree As Welmero.Components.tbTreeView = mPhone.Window.Tree
        Dim discharge As MethodInfo = GetType(Welmero.Components.tbTreeView).GetMethod("OnDischargeButtonClick", DevicePagePhone.Flags)
        Try
            form.Show()
            DevicePagePhone.CallMember(form, "InitTreeNodeIcon")
            Dim devices As Welmero.Components.tbTreeNode = tree.Nodes("DeviceNode")
            discharge.Invoke(tree, New Object() {devices.ChildNodes.Add("C39OTHER", "Other Phone", False)})
            DevicePagePhone.Pump(1000)
            Assert.False(PhoneIsBack(), "another node's discharge took the phone out of recovery")
            Assert.True(form.Visible)
            discharge.Invoke(tree, New Object() {devices.ChildNodes("C39RECOV")})
            Assert.True(DevicePagePhone.PumpUntil(AddressOf PhoneIsBack), "the phone did not come back")
        Finally
            If Not form.IsDisposed Then form.Dispose()
        End Try
    End Sub
End Class
