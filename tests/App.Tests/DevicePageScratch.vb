Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.CoreFoundation
<Collection("device")>
Public Class DevicePageScratch
    <Fact>
    Public Sub Diag()
        For i As Integer = 1 To 2
            Using phone As New DevicePagePhone("C39DIAG", "Diag")
                Dim app As String = Path.Combine(phone.Phone, "Applications", "com.x.notes", "Notes.app")
                Directory.CreateDirectory(app)
                File.WriteAllText(Path.Combine(app, "Info.plist"), DevicePagePhone.Plist("<key>CFBundleIdentifier</key><string>com.x.notes</string><key>CFBundlePackageType</key><string>APPL</string><key>CFBundleShortVersionString</key><string>1.2</string><key>CFBundleDisplayName</key><string>Notes</string>"))
                Console.WriteLine(i & " dev=" & phone.Device.Identifier & " apps: " & String.Join(",", phone.Device.InstalledApplications(ApplicationType.User, True).Keys))
                Dim page As New iPhoneUnInstallForm("", phone.Window.App, phone.Device, FunctionKey.AppUnInstall)
                page.Show()
                DevicePagePhone.Pump(3000)
                Dim g As DataGridView = CType(DevicePagePhone.Member(page, "mDataGridView"), DataGridView)
                Dim t As Threading.Thread = CType(DevicePagePhone.Member(page, "loadAppThread"), Threading.Thread)
                Console.WriteLine(i & " rows=" & g.Rows.Count & " thread=" & If(t Is Nothing, "none", t.ThreadState.ToString()) & " loading=" & CStr(DevicePagePhone.Member(page, "isloading")))
                page.Close()
                page.Dispose()
            End Using
        Next
    End Sub
End Class
