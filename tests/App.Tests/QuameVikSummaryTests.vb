Imports Welmero.CoreFoundation

' quameVik's summary page (frmSummary) on a phone of the device stand-in.
<Collection("device")>
Public Class QuameVikSummaryTests
    Implements IDisposable

    Private ReadOnly mPhone As New DevicePagePhone("C39QSUM", "Quame Phone")

    Public Sub Dispose() Implements IDisposable.Dispose
        mPhone.Dispose()
    End Sub

    <Fact>
    Public Sub DeviceDetailsListThePhonesValuesAndCacheThem()
        Using page As New quameVik.frmSummary(mPhone.Window.App, mPhone.Device)
            Dim info As New tbDeviceInfo()
            DevicePagePhone.CallMember(page, "GetDeviceInfoDetail", info)
            Dim rows As DataTable = CType(DevicePagePhone.Member(page, "_dt"), DataTable)
            Dim values As List(Of String) = rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1))).ToList()
            Assert.Contains("Quame Phone", values)
            Assert.Contains("5.1.1", values)
            Assert.Contains("iPhone 4S,iPhone4,1", values)
            Assert.Equal("Quame Phone", info.DeviceName)
            Assert.Equal("iPhone4,1", info.ProductType)
        End Using
    End Sub

    ' The detail window (frmDetail) lists each key in its key column and each value in its value
    ' column, which its copy buttons read.
    <Fact>
    Public Sub DetailWindowListsKeysAndValuesInTheirOwnColumns()
        Dim table As New DataTable()
        table.Columns.Add("key", GetType(String))
        table.Columns.Add("value", GetType(String))
        table.Rows.Add("SerialNumber", "C39QSUM")
        Using detail As New quameVik.frmDetail(mPhone.Window.App, table)
            detail.Show()
            Dim row As Windows.Forms.DataGridViewRow = CType(DevicePagePhone.Member(detail, "dgvDetail"), Windows.Forms.DataGridView).Rows(0)
            Assert.Equal("SerialNumber", CStr(row.Cells("key").Value))
            Assert.Equal("C39QSUM", CStr(row.Cells("value").Value))
        End Using
    End Sub

    ' quameVik.DeviceCapacityShow reads the phone's disk usage values; a text entry among them (the
    ' phone's name) is passed over and the sizes after it are still read.
    <Fact>
    Public Sub CapacityReadsTheSizesPastTheNameInTheDiskUsage()
        Dim plist As String = mPhone.Phone & ".plist"
        File.WriteAllText(plist, File.ReadAllText(plist).Replace("<key>com.apple.disk_usage</key><dict>",
            "<key>com.apple.disk_usage</key><dict><key>DeviceName</key><string>Quame Phone</string><key>TotalBytes</key><integer>16000000000</integer>"))
        Dim total As Long = -1
        Dim show As quameVik.DeviceCapacityShow = quameVik.DeviceCapacityShow.GetInstance(mPhone.Device)
        AddHandler show.CapacityCallback, Sub(s, e) If e.ListCapacityType.ContainsKey(Welmero.Components.DeviceCapacityType.TotalCapacityType) Then total = e.ListCapacityType(Welmero.Components.DeviceCapacityType.TotalCapacityType)
        show.LoadCapacity()
        Assert.True(DevicePagePhone.PumpUntil(Function() total = 16000000000L), "no total capacity")
        ' The worker reads on (photos, songs, contacts); it ends before the phone goes.
        CType(GetType(quameVik.DeviceCapacityShow).GetField("mThread", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(show), Threading.Thread).Join(15000)
    End Sub

    ' The screen button opened twice: closing the older viewer leaves the newer one streaming; only
    ' closing the newer one ends the stream.
    <Fact>
    Public Sub ClosingAnOlderScreenViewerKeepsTheNewerOneStreaming()
        Using page As New quameVik.frmSummary(mPhone.Window.App, mPhone.Device),
              older As New Welmero.Components.tbImageViewForm(),
              newer As New Welmero.Components.tbImageViewForm()
            GetType(quameVik.frmSummary).GetField("mImageViewForm", DevicePagePhone.Flags).SetValue(page, newer)
            DevicePagePhone.CallMember(page, "frmImageView_FormClosed", older, New System.Windows.Forms.FormClosedEventArgs(System.Windows.Forms.CloseReason.UserClosing))
            Assert.False(CBool(DevicePagePhone.Member(page, "hasClosed")))
            DevicePagePhone.CallMember(page, "frmImageView_FormClosed", newer, New System.Windows.Forms.FormClosedEventArgs(System.Windows.Forms.CloseReason.UserClosing))
            Assert.True(CBool(DevicePagePhone.Member(page, "hasClosed")))
        End Using
    End Sub
End Class
