Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.CoreFoundation

' The update tab of the applications page (iPhoneUpdateForm) asks the store (the web stand-in,
' stubs/web) for newer versions of the phone's applications; the other version's update page of
' the phone's apps (quameVik.frmUpdate) is tried on its app screen (quameVik.frmApp).
<Collection("device")>
Public Class DeviceAppUpdateTests

    <Fact>
    Public Sub UpdateCheckListsTheStoresNewerVersion()
        Using phone As New DevicePagePhone("C39UPDT", "Update Phone"), web As New WebTestApp()
            phone.Installed("Notey", "com.bar.notes", "1.2")
            phone.Installed("Mapo", "com.bar.maps", "3.0")
            phone.Installed("PocketNotes", "com.example.pocketnotes", "1.0.0") ' the store has 1.2.0 (stubs/web/data/apps.txt)
            web.AddService(New quameVik.ApplePackageReader())
            Dim apps As New iPhoneAppForm(web.App, phone.Device)
            Using host As New Form()
                Utility.AddForm2Panel(apps, host)
                host.Show()
                Dim update As iPhoneUpdateForm = CType(DevicePagePhone.Member(apps, "m_objUpdateForm"), iPhoneUpdateForm)
                ' The installed tab lists the phone's applications.
                Dim installed As DataGridView = CType(DevicePagePhone.Member(DevicePagePhone.Member(apps, "m_objUnInstallFormV3"), "mDataGridView"), DataGridView)
                Dim listed As Func(Of String) = Function() String.Join(",", installed.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("colBundleIdentifier").Value) & " " & CStr(r.Cells("colVersion").Value)).OrderBy(Function(x) x))
                DevicePagePhone.Member(apps, "btnUnInstall").Checked = True
                Assert.True(DevicePagePhone.PumpUntil(Function() listed() = "com.bar.maps 3.0,com.bar.notes 1.2,com.example.pocketnotes 1.0.0"), listed())
                ' The update button shows the update tab; the check runs on its worker.
                Dim btnUpdate As Object = DevicePagePhone.Member(apps, "btnUpdate")
                btnUpdate.Checked = True
                update.Start2RecordInstalledSoft()
                Dim found As Func(Of KeyValuePair(Of FileSharingPackageInfo, List(Of SoftUpdatePara))) =
                    Function() (CType(DevicePagePhone.Member(update, "_softDic"), Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))?.FirstOrDefault(Function(p) p.Key.Identifier = "com.example.pocketnotes")).GetValueOrDefault() ' no list yet: none found
                Assert.True(DevicePagePhone.PumpUntil(Function() found().Key IsNot Nothing), "the store gave no update")
                Assert.Equal("1.2.0", found().Value.First().Version)
                Dim grid As DataGridView = CType(DevicePagePhone.Member(update, "grid"), DataGridView)
                Dim row As Func(Of DataGridViewRow) = Function() grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) TypeOf c.Value Is String AndAlso CStr(c.Value) = "com.example.pocketnotes"))
                Assert.True(DevicePagePhone.PumpUntil(Function() row() IsNot Nothing), "the update is not listed")
                ' The row's update button downloads the store's package and installs it on the phone.
                Dim button As DataGridViewColumn = CType(DevicePagePhone.Member(update, "tbInstallResultCol"), DataGridViewColumn)
                GetType(DataGridView).GetMethod("OnCellClick", DevicePagePhone.Flags).Invoke(grid, New Object() {New DataGridViewCellEventArgs(button.Index, row().Index)})
                Dim info As String = phone.OnPhone("/Applications/com.example.pocketnotes/PocketNotes.app/Info.plist")
                Assert.True(DevicePagePhone.PumpUntil(Function() IO.File.Exists(info) AndAlso IO.File.ReadAllText(info).Contains("1.2.0")), "the update is not installed")
                Assert.True(DevicePagePhone.PumpUntil(Function() row() Is Nothing), "the installed update is still listed")
                ' The installed tab reloads after the install and still lists every application of the
                ' phone, the updated one at its new version.
                DevicePagePhone.PumpUntil(Function() listed() = "com.bar.maps 3.0,com.bar.notes 1.2,com.example.pocketnotes 1.2.0")
                Assert.Equal("com.bar.maps 3.0,com.bar.notes 1.2,com.example.pocketnotes 1.2.0", listed())
                apps.Close()
            End Using
        End Using
    End Sub

    ' The page of an application to get opens over the update list once, however often it is
    ' shown, and the back button hides it.
    <Fact>
    Public Sub GuestPageOpensOnceAndBackHidesIt()
        Using phone As New DevicePagePhone("C39GUEST", "Guest Phone"), web As New WebTestApp()
            web.AddService(New quameVik.ApplePackageReader())
            Dim apps As New iPhoneAppForm(web.App, phone.Device)
            Using host As New Form()
                Utility.AddForm2Panel(apps, host)
                host.Show()
                DevicePagePhone.Member(apps, "btnUpdate").Checked = True
                Dim update As iPhoneUpdateForm = CType(DevicePagePhone.Member(apps, "m_objUpdateForm"), iPhoneUpdateForm)
                Dim container As Control = CType(DevicePagePhone.Member(update, "pnlContainer"), Control)
                For i As Integer = 1 To 2
                    DevicePagePhone.CallMember(update, "ShowGuestForm", "about:blank", "com.bar.notes", "1.2", "Notey", Nothing, False, "")
                Next
                Dim pages As List(Of iPhoneUpdateWebForm) = container.Controls.OfType(Of iPhoneUpdateWebForm)().ToList()
                Assert.Equal(1, pages.Count)
                Assert.True(pages(0).Visible)
                DevicePagePhone.CallMember(update, "btnBack_Click", Nothing, EventArgs.Empty)
                Assert.False(pages(0).Visible)
                apps.Close()
            End Using
        End Using
    End Sub

    ' A refresh of the other version's update page holds the search box and marks the page's node
    ' while it reads the phone; on a phone without apps both are freed when it is done.
    <Fact>
    Public Sub QuameVikRefreshFreesSearchAndNodeWhenDone()
        Using phone As New DevicePagePhone("C39QVUPD", "Update Phone"), screen As New quameVik.frmApp(), host As New Form()
            Dim node As New Welmero.Components.tbTreeNode("deviceupdate", "update")
            CType(DevicePagePhone.Member(screen, "tvwApp"), Welmero.Components.tbTreeView).Nodes.Add(node)
            Dim page As quameVik.frmUpdate = CType(GetType(quameVik.frmUpdate).GetConstructors(DevicePagePhone.Flags)(0).Invoke(New Object() {phone.Window.App, screen, phone.Device, "deviceupdate", True}), quameVik.frmUpdate)
            Utility.AddForm2Panel(page, host) ' as the app screen places it
            host.Show()
            Dim grid As Object = DevicePagePhone.Member(page, "BinDgv")
            Dim search As Object = DevicePagePhone.Member(page, "txtSearch")
            grid.tbShowNoData = False ' the page marks the empty list when it has read the phone
            DevicePagePhone.CallMember(page, "btnRefresh_Click", Nothing, EventArgs.Empty)
            Assert.True(DevicePagePhone.PumpUntil(Function() grid.tbShowNoData AndAlso Not search.ReadOnly AndAlso Not node.InSync), "search read-only " & search.ReadOnly & ", node in sync " & node.InSync)
        End Using
    End Sub

End Class
