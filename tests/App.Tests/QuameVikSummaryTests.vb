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
End Class
