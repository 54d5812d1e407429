Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Welmero.Device

' What the device page tests share: a phone of the device stand-in in a temp folder, the main
' window as the pages see it, packages made on the spot, and reaching the pages' own members.
Friend Class DevicePagePhone
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "devpage-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Phone As String
    Public ReadOnly Manager As New MobileDeviceManager()
    Public ReadOnly Device As iPhoneDevice
    Public ReadOnly Window As New MainWindowStandIn()

    Public Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase

    ' The main window as the pages see it: a real tree, the language, the services they ask for
    ' (a download manager that only takes handlers), and the tips and pages shown.
    Public Class MainWindowStandIn
        Inherits RealProxy
        Public ReadOnly Tree As New Welmero.Components.tbTreeView()
        Public ReadOnly Tips As New List(Of String)
        Public ReadOnly Shown As New List(Of String)
        Private ReadOnly mStatus As New Label()
        Private ReadOnly mDownloads As New ServiceStandIn(GetType(Welmero.Components.IPluginDownloadManager))
        Public Sub New()
            MyBase.New(GetType(Welmero.Components.IApplication))
        End Sub
        Public ReadOnly Property App As Welmero.Components.IApplication
            Get
                Return CType(GetTransparentProxy(), Welmero.Components.IApplication)
            End Get
        End Property
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            Select Case m.Name
                Case "get_MainTreeView", "get_tvwManage"
                    result = Tree
                Case "get_Language"
                    result = Welmero.CoreFoundation.LanguageInterface.Instance()
                Case "get_StatusLabel"
                    result = mStatus
                Case "ShowMainTipForm", "ShowMessage"
                    Tips.Add(CStr(c.Args(0)))
                Case "ShowSubForm"
                    Shown.Add(CStr(c.Args(0)))
                Case "GetService", "GetPlugin", "GetObject"
                    If CType(c.Args(0), Type) Is GetType(Welmero.Components.IPluginDownloadManager) Then result = mDownloads.GetTransparentProxy()
                Case Else
                    If m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then result = Activator.CreateInstance(m.ReturnType)
            End Select
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    ' A service that takes handlers and answers nothing (no download runs in these tests).
    Public Class ServiceStandIn
        Inherits RealProxy
        Public Sub New(ByVal type As Type)
            MyBase.New(type)
        End Sub
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then result = Activator.CreateInstance(m.ReturnType)
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    ' diskUsage: more entries of the phone's disk usage values (com.apple.disk_usage).
    Public Sub New(ByVal serial As String, ByVal name As String, Optional ByVal diskUsage As String = "")
        Phone = Path.Combine(Root, "phone")
        Directory.CreateDirectory(Path.Combine(Phone, "DCIM"))
        File.WriteAllText(Phone & ".plist", Plist("<key>DeviceName</key><string>" & name & "</string><key>ProductType</key><string>iPhone4,1</string>" &
            "<key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>" & serial & "</string><key>BuildVersion</key><string>9B206</string><key>UniqueChipID</key><integer>4660</integer>" &
            "<key>com.apple.disk_usage</key><dict><key>TotalDataCapacity</key><integer>16000000000</integer>" & diskUsage & "</dict>"))
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Phone)
        Manager.StartListen()
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            Device = Manager.ConnectedDevices.FirstOrDefault(Function(d) d.SerialNumber = serial)
            If Device IsNot Nothing Then Exit Do
            Assert.True(DateTime.Now < until, "the device stand-in announced no phone")
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
        Manager.StopListen()
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub

    Public Shared Function Plist(ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict>" & body & "</dict></plist>"
    End Function

    ' An application package: Payload/<name>.app/Info.plist.
    Public Function MakeIpa(ByVal name As String, ByVal id As String, ByVal version As String) As String
        Dim folder As String = Path.Combine(Root, "pc")
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name.ToLower() & ".ipa")
        Using zip As New ZipOutputStream(IO.File.Create(file))
            zip.PutNextEntry(New ZipEntry("Payload/" & name & ".app/Info.plist"))
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(Plist("<key>CFBundleIdentifier</key><string>" & id & "</string><key>CFBundleShortVersionString</key><string>" & version &
                "</string><key>CFBundleDisplayName</key><string>" & name & "</string><key>CFBundleExecutable</key><string>" & name & "</string><key>CFBundlePackageType</key><string>APPL</string>"))
            zip.Write(bytes, 0, bytes.Length)
            zip.CloseEntry()
            zip.PutNextEntry(New ZipEntry("Payload/" & name & ".app/" & name))
            bytes = Text.Encoding.UTF8.GetBytes("program of " & name)
            zip.Write(bytes, 0, bytes.Length)
            zip.CloseEntry()
        End Using
        Return file
    End Function

    ' An application already on the phone: its container with the unpacked .app.
    Public Sub Installed(ByVal name As String, ByVal id As String, ByVal version As String)
        Dim app As String = Path.Combine(Phone, "Applications", id, name & ".app")
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "Info.plist"), Plist("<key>CFBundleIdentifier</key><string>" & id &
            "</string><key>CFBundleShortVersionString</key><string>" & version & "</string><key>CFBundleDisplayName</key><string>" & name &
            "</string><key>CFBundleExecutable</key><string>" & name & "</string><key>CFBundlePackageType</key><string>APPL</string>"))
        File.WriteAllText(Path.Combine(app, name), "program of " & name)
        Directory.CreateDirectory(Path.Combine(Phone, "Applications", id, "Documents"))
    End Sub

    Public Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(target)
            Dim p As PropertyInfo = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(target, Nothing)
            t = t.BaseType
        End While
        Throw New MissingMemberException(target.GetType().Name, name)
    End Function

    Public Shared Function CallMember(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim m As MethodInfo = target.GetType().GetMethods(Flags).First(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(target, args)
    End Function

    Public Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Pumps until done holds, at most 15 seconds.
    Public Shared Function PumpUntil(ByVal done As Func(Of Boolean)) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(15)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function
End Class
