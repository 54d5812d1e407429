Imports System.Windows.Forms
Imports Welmero.AppUnion

' The device page (iPhoneDeviceForm) on a phone of the device stand-in: the node it puts into the
' main window's tree and the tabs it hosts.
<Collection("device")>
Public Class DevicePageTests
    Implements IDisposable

    Private ReadOnly mPhone As New DevicePagePhone("C39PAGE", "Page Phone")
    Private mPage As iPhoneDeviceForm

    Public Sub Dispose() Implements IDisposable.Dispose
        If mPage IsNot Nothing AndAlso Not mPage.IsDisposed Then
            mPage.Close()
            mPage.Dispose()
        End If
        mPhone.Dispose()
    End Sub

    <Fact>
    Public Sub HostsItsTabsUnderTheDevicesNodeAndLeavesWithIt()
        mPage = New iPhoneDeviceForm(mPhone.Window.App, mPhone.Device)
        Dim id As String = mPhone.Device.Identifier
        Dim root As Welmero.Components.tbTreeNode = mPhone.Window.Tree.Nodes(id)
        Assert.NotNull(root)
        Assert.Equal("Page Phone", root.Text)
        Assert.Equal(mPhone.Device.SerialNumber, mPage.Name)

        ' One node per tab; each tab is the page its node names, hosted in the device page.
        Dim expected As New Dictionary(Of String, Type) From {
            {".Summary", GetType(iPhoneSummaryForm)}, {".Package", GetType(iPhoneAppForm)}, {".File", GetType(FileManage)},
            {".Photo", GetType(PhotoManage)}, {".Media", GetType(iPodManage)}, {".Contact", GetType(ContactForm)},
            {".Note", GetType(NoteForm)}, {".Icon", GetType(IconManage)}}
        For Each pair As KeyValuePair(Of String, Type) In expected
            Assert.NotNull(root.ChildNodes(id & pair.Key))
            Assert.IsType(pair.Value, mPage.Tabs(id & pair.Key))
            Assert.Same(mPage, mPage.Tabs(id & pair.Key).FindForm().Parent.FindForm())
        Next

        ' Choosing the applications node brings the page up (the main window shows it) with that tab.
        mPage.Show()
        mPhone.Window.Tree.SelectedNode = root.ChildNodes(id & ".Package")
        Assert.Contains(mPage.Name, mPhone.Window.Shown)
        Assert.IsType(Of iPhoneAppForm)(mPage.CurrentTab)
        Assert.True(mPage.CurrentTab.Visible)

        ' The device goes: its node leaves the tree and the tabs close.
        mPage.Close()
        Assert.Null(mPhone.Window.Tree.Nodes(id))
        Assert.Empty(mPage.Tabs)
    End Sub

    ' The main window the program starts, with the phone there: the connection adds the device page
    ' and runs to its end (no error logged), and "enter recovery" (answered Yes) leaves the phone's
    ' recovery summary until its exit button brings the device page back, each time.
    <Fact>
    Public Sub TheMainWindowAddsThePageAndTakesThePhoneThroughRecoveryAndBack()
        Dim oldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(mPhone.Root, "data"))
        Dim form As New MainForm()
        Dim manager As Welmero.Device.MobileDeviceManager = Nothing
        Try
            Using answer As New DialogAnswerer(Function(f) DialogResult.Yes)
                form.Show()
                manager = CType(form.GetService(GetType(Welmero.Device.IMobileDeviceManager)), Welmero.Device.MobileDeviceManager)
                Dim container As Control = form.Controls.Find("pnlFormContainer", True)(0)
                Dim page As Func(Of Control) = Function() container.Controls("C39PAGE")
                For round As Integer = 1 To 3
                    Assert.True(DevicePagePhone.PumpUntil(Function() TypeOf page() Is iPhoneDeviceForm), "no device page")
                    Dim summary As Form = CType(page(), iPhoneDeviceForm).Tabs(mPhone.Device.Identifier & ".Summary")
                    DevicePagePhone.CallMember(summary, "btn_EntryRecovery_Click", Nothing, EventArgs.Empty)
                    Assert.True(DevicePagePhone.PumpUntil(Function() TypeOf page() Is iPhoneSummaryForm), "no recovery page")
                    DevicePagePhone.Pump(1000)
                    Dim recovery As Control = page()
                    Assert.IsType(Of iPhoneSummaryForm)(recovery)
                    Assert.EndsWith("C39PAGE", CType(DevicePagePhone.Member(recovery, "lblSerialValue"), Control).Text)
                    Assert.Equal("1234", CType(DevicePagePhone.Member(recovery, "lblEcidValue"), Control).Text)
                    CType(DevicePagePhone.Member(recovery, "btnExitRecovery"), Welmero.Components.tbButton).PerformClick()
                Next
                Assert.True(DevicePagePhone.PumpUntil(Function() TypeOf page() Is iPhoneDeviceForm), "no device page")
            End Using
            Dim log As String = String.Concat(Directory.GetFiles(Path.Combine(mPhone.Root, "data"), "Exception*", SearchOption.AllDirectories).Select(AddressOf File.ReadAllText))
            Assert.DoesNotContain("DeviceConnect", log)
        Finally
            ' The window's device manager stops; the device library keeps its recovery callbacks.
            If manager IsNot Nothing Then
                manager.StopListen()
                GetType(Welmero.Device.MobileDeviceManager).GetField("RecoveryConnectionChanged", DevicePagePhone.Flags).SetValue(manager, Nothing)
            End If
            form.Dispose()
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", oldData)
        End Try
    End Sub

End Class
