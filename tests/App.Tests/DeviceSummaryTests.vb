Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Device
Imports Welmero.CoreFoundation

' The summary page (iPhoneSummaryForm) on a phone of the device stand-in: its values and
' capacity, renaming the phone, and leaving recovery.
<Collection("device")>
Public Class DeviceSummaryTests
    Implements IDisposable

    Private ReadOnly mPhone As New DevicePagePhone("C39SUMM", "Summary Phone",
        "<key>TotalBytes</key><integer>16000000000</integer><key>AmountDataAvailablePhysical</key><integer>4000000000</integer>")
    Private mPage As Form

    Public Sub Dispose() Implements IDisposable.Dispose
        If mPage IsNot Nothing AndAlso Not mPage.IsDisposed Then
            mPage.Close()
            mPage.Dispose()
        End If
        mPhone.Dispose()
    End Sub

    Private Function Text(ByVal page As Object, ByVal name As String) As String
        Return CType(DevicePagePhone.Member(page, name), Control).Text
    End Function

    <Fact>
    Public Sub ShowsTheDevicesValuesAndCapacity()
        Dim page As New iPhoneSummaryForm(mPhone.Window.App, mPhone.Device, FunctionKey.None)
        mPage = page
        page.Show()
        Assert.True(DevicePagePhone.PumpUntil(Function() Text(page, "lblNameValue") = "Summary Phone"))
        Assert.EndsWith("C39SUMM", Text(page, "lblSerialValue"))
        Assert.Contains("(iPhone4,1)", Text(page, "lblProductTypeValue"))
        Assert.Contains("5.1.1(9B206)", Text(page, "lblProductVersionValue"))
        Dim capacity As Welmero.Components.tbDeviceCapacity = CType(DevicePagePhone.Member(page, "tbCapacity"), Welmero.Components.tbDeviceCapacity)
        Assert.True(DevicePagePhone.PumpUntil(Function() capacity.TotalCapacity.Capacity = 16000000000L), "no capacity")
        Assert.Equal(4000000000L, capacity.AvailableCapacity.Capacity)
        ' The warranty line, which the copied and saved text reads, is filled with the device's values.
        Dim warranty As Control = CType(DevicePagePhone.Member(page, "lblOverProtectionDate"), Control)
        warranty.Text = ""
        DevicePagePhone.CallMember(page, "ShowDeviceInfo", DevicePagePhone.Member(page, "mDeviceInfo"), "", 0)
        Assert.StartsWith(CStr(DevicePagePhone.Member(page, "protectionCaption")), warranty.Text)
    End Sub

    <Fact>
    Public Sub RenameGivesThePhoneAndItsNodeTheNewName()
        Dim devicePage As New iPhoneDeviceForm(mPhone.Window.App, mPhone.Device)
        ' The main window's container holds the page.
        mPage = New Form()
        Welmero.CoreFoundation.Utility.AddForm2Panel(devicePage, mPage)
        mPage.Show()
        Dim id As String = mPhone.Device.Identifier
        mPhone.Window.Tree.SelectedNode = mPhone.Window.Tree.Nodes(id).ChildNodes(id & ".Summary")
        Dim summary As Form = devicePage.Tabs(id & ".Summary")
        Assert.True(DevicePagePhone.PumpUntil(Function() Text(summary, "lblNameValue") = "Summary Phone"))
        ' The summary's first tab holds the name; its rename button opens the editor, OK applies it.
        CType(DevicePagePhone.Member(summary, "tabMain"), Welmero.Components.tbTabPanel).SelectedIndex = 0
        DevicePagePhone.CallMember(summary, "btnChangeDeviceName_Click", Nothing, EventArgs.Empty)
        Dim box As Object = DevicePagePhone.Member(summary, "txtNameValue")
        box.Text = "Renamed Phone"
        DevicePagePhone.CallMember(summary, "btnChangeOK_Click", Nothing, EventArgs.Empty)
        Assert.Contains("<string>Renamed Phone</string>", File.ReadAllText(mPhone.Phone & ".plist"))
        Assert.Equal("Renamed Phone", mPhone.Device.DeviceName)
        Assert.Equal("Renamed Phone", mPhone.Window.Tree.Nodes(id).Text)
        Assert.True(DevicePagePhone.PumpUntil(Function() Text(summary, "lblNameValue") = "Renamed Phone"))
    End Sub

    <Fact>
    Public Sub LeavingRecoveryBringsThePhoneBack()
        Dim recovery As iPhoneRecoveryDevice = Nothing
        AddHandler mPhone.Manager.RecoveryConnectionChanged, Sub(sender, e)
                                                                If e.Action = DeviceAction.Alive Then recovery = e.Device
                                                            End Sub
        Assert.True(mPhone.Device.DeviceEnterRecovery())
        Assert.True(DevicePagePhone.PumpUntil(Function() recovery IsNot Nothing), "the phone did not enter recovery")
        ' The page MainForm opens for a phone in recovery: its serial and ECID, and the button that leaves.
        Dim page As New iPhoneSummaryForm(mPhone.Window.App, recovery, FunctionKey.None, True)
        mPage = page
        page.Show()
        Assert.EndsWith("C39SUMM", Text(page, "lblSerialValue"))
        Assert.Equal("1234", Text(page, "lblEcidValue"))
        ' The discharge button of another device's node leaves it in recovery.
        Dim other As Welmero.Components.tbTreeNode = mPhone.Window.Tree.Nodes(0).ChildNodes.Add("C39OTHER", "Other Phone", False)
        GetType(Welmero.Components.tbTreeView).GetMethod("OnDischargeButtonClick", DevicePagePhone.Flags).Invoke(mPhone.Window.Tree, New Object() {other})
        DevicePagePhone.Pump(1000)
        Assert.False(mPhone.Manager.ConnectedDevices.Any(Function(d) d.SerialNumber = "C39SUMM"), "another node's discharge took the phone out of recovery")
        other.Remove()
        DevicePagePhone.CallMember(page, "btn_EntryRecovery_Click", Nothing, EventArgs.Empty)
        Assert.True(DevicePagePhone.PumpUntil(Function() mPhone.Manager.ConnectedDevices.Any(Function(d) d.SerialNumber = "C39SUMM")), "the phone did not come back")
        ' Its node in the main window's tree goes with it.
        Assert.Empty(mPhone.Window.Tree.Nodes)
    End Sub

    ' Clearing caches empties the applications' caches and the phone's own (Library/Caches), and
    ' removes the archive a cached download names.
    <Fact>
    Public Sub ClearingCachesEmptiesTheApplicationsAndThePhonesCaches()
        mPhone.Installed("Notes", "com.example.notes", "1.2")
        Dim files As String() = {mPhone.OnPhone("/Applications/com.example.notes/Library/Caches/a.cache"),
            mPhone.OnPhone("/Library/Caches/Metadata.dl_com.example.old.plist"), mPhone.OnPhone("/ApplicationArchives/com.example.old.zip")}
        For Each f As String In files
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, "x")
        Next
        Dim page As New iPhoneSummaryForm(mPhone.Window.App, mPhone.Device, FunctionKey.None)
        mPage = page
        page.Show()
        DevicePagePhone.CallMember(page, "btnClearRubbish_Click", Nothing, EventArgs.Empty)
        Assert.DoesNotContain(files, AddressOf File.Exists)
    End Sub

End Class
