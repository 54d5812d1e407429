Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports Welmero.Components
Imports Welmero.Device

' scratch (qfile): smoke of quameVik.frmNote / frmPreview; removed after the run
<Collection("device")>
Public Class QfileScratch
    Private Class AppStandIn
        Inherits RealProxy
        Public Sub New()
            MyBase.New(GetType(IApplication))
        End Sub
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then result = Activator.CreateInstance(m.ReturnType)
            If m.ReturnType Is GetType(Welmero.CoreFoundation.LanguageInterface) Then result = Welmero.CoreFoundation.LanguageInterface.Instance()
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    <Fact>
    Public Sub NoteScreenLoads()
        Dim root As String = Path.Combine(Path.GetTempPath(), "qfile-" & Guid.NewGuid().ToString("N"))
        Dim phone As String = Path.Combine(root, "phone")
        Directory.CreateDirectory(phone)
        File.WriteAllText(phone & ".plist", "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict><key>DeviceName</key><string>Q</string><key>ProductType</key><string>iPhone4,1</string><key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>C39QFILE</string></dict></plist>")
        File.WriteAllText(phone & ".com.apple.Notes.plist", "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict><key>1</key><dict><key>subject</key><string>Shopping</string><key>content</key><string>&lt;div&gt;Shopping&lt;/div&gt;&lt;div&gt;Buy milk&lt;/div&gt;</string><key>contentType</key><string>text/html</string><key>dateCreated</key><date>2012-05-01T10:00:00Z</date><key>dateModified</key><date>2012-05-01T10:00:00Z</date></dict></dict></plist>")
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", phone)
        Dim mgr As New MobileDeviceManager()
        mgr.StartListen()
        Dim dev As iPhoneDevice = Nothing
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            dev = mgr.ConnectedDevices.FirstOrDefault(Function(d) d.SerialNumber = "C39QFILE")
            If dev IsNot Nothing OrElse DateTime.Now > until Then Exit Do
            Threading.Thread.Sleep(50)
        Loop
        Assert.NotNull(dev)
        Dim app As IApplication = CType(New AppStandIn().GetTransparentProxy(), IApplication)
        Dim f As New quameVik.frmNote(app, dev)
        f.Show()
        For i As Integer = 1 To 50
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
        Dim grid As DataGridView = CType(f.GetType().GetField("_dgvContacts", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataGridView)
        Dim rtb As RichTextBox = CType(f.GetType().GetField("_rtbContent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), RichTextBox)
        Console.WriteLine("QFILE rows=" & grid.Rows.Count & " text=[" & rtb.Text & "] title=" & f.Text)
        Assert.Equal(1, grid.Rows.Count)
        Assert.Contains("Buy milk", rtb.Text)
        f.Close()
        Dim p As New quameVik.frmPreview(app)
        p.Show()
        System.Windows.Forms.Application.DoEvents()
        p.Close()
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
        mgr.StopListen()
    End Sub
End Class
