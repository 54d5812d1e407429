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

End Class
