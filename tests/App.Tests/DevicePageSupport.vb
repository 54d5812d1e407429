Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Welmero.Device

' What the device page and device tab tests share: a phone of the device stand-in in a temp folder,
' the main window as the pages see it, packages made on the spot, reaching the pages' own members,
' and (DialogAnswerer below) the answers to the questions a page asks.
Public Class DevicePagePhone
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "devpage-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Phone As String
    Public ReadOnly Manager As New MobileDeviceManager()
    Public ReadOnly Device As iPhoneDevice
    Public ReadOnly Window As New MainWindowStandIn()

    Public Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase

    ' The main window as the pages see it: a real tree, the status line, the language, the services
    ' they ask for (a download manager that only takes handlers), and the tips and pages shown.
    ' With OwnsWindows it also passes as the owner of the windows a page opens.
    Public Class MainWindowStandIn
        Inherits RealProxy
        Implements IRemotingTypeInfo
        Public ReadOnly Tree As New Welmero.Components.tbTreeView()
        Public ReadOnly Tips As New List(Of String)
        Public ReadOnly Shown As New List(Of String)
        Public OwnsWindows As Boolean
        Private ReadOnly mStatus As New Label()
        Private ReadOnly mDownloads As New ServiceStandIn(GetType(Welmero.Components.IPluginDownloadManager))
        Public Sub New()
            MyBase.New(GetType(Welmero.Components.IApplication))
        End Sub
        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName
        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(Welmero.Components.IApplication) OrElse (OwnsWindows AndAlso fromType Is GetType(IWin32Window))
        End Function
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

    ' diskUsage: more entries of the phone's disk usage values (com.apple.disk_usage); productType
    ' and version: the model and system (a system 4.3 phone keeps its photos and media otherwise).
    Public Sub New(ByVal serial As String, ByVal name As String, Optional ByVal diskUsage As String = "",
                   Optional ByVal productType As String = "iPhone4,1", Optional ByVal version As String = "5.1.1")
        Phone = Path.Combine(Root, "phone")
        Directory.CreateDirectory(Path.Combine(Phone, "DCIM"))
        File.WriteAllText(Phone & ".plist", Plist("<key>DeviceName</key><string>" & name & "</string><key>ProductType</key><string>" & productType & "</string>" &
            "<key>ProductVersion</key><string>" & version & "</string><key>SerialNumber</key><string>" & serial & "</string><key>BuildVersion</key><string>9B206</string><key>UniqueChipID</key><integer>4660</integer>" &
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

    ' A path on the phone ("/DCIM/...") as the file in its folder.
    Public Function OnPhone(ByVal path As String) As String
        Return IO.Path.Combine(Phone, path.TrimStart("/"c).Replace("/"c, IO.Path.DirectorySeparatorChar))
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

    ' Pumps until done holds, at most 15 seconds, and once more after.
    Public Shared Function PumpUntil(ByVal done As Func(Of Boolean)) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(15)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        System.Windows.Forms.Application.DoEvents()
        Return done()
    End Function
End Class

' Answers the questions (modal windows) a page asks while a test runs, as a user would: every
' 100 ms each modal window gets the answer the test's rule gives it (OK without a rule; None leaves
' the window to the test). A save or open dialog gets the file SaveAs, a question's text box the text TypeIn.
Public Class DialogAnswerer
    Implements IDisposable

    ' The kinds of the windows answered.
    Public ReadOnly Kinds As New List(Of String)
    Public SaveAs As String
    Public TypeIn As String
    Private ReadOnly mRule As Func(Of Form, DialogResult)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal rule As Func(Of Form, DialogResult) = Nothing)
        mRule = rule
        AddHandler mTimer.Tick, AddressOf Answer
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        mTimer.Dispose()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Modal Then Continue For
            Dim result As DialogResult = If(mRule Is Nothing, DialogResult.OK, mRule(f))
            If result = DialogResult.None Then Continue For
            Kinds.Add(f.GetType().Name)
            If SaveAs IsNot Nothing Then
                Dim fileName As ComboBox = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso Not c.GetType().Name.Contains("Dir"))
                Dim save As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open")
                If fileName IsNot Nothing AndAlso save IsNot Nothing Then
                    fileName.Text = SaveAs
                    save.PerformClick()
                    Continue For
                End If
            End If
            Dim box As TextBox = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If box IsNot Nothing AndAlso TypeIn IsNot Nothing Then box.Text = TypeIn
            f.DialogResult = result
        Next
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function
End Class

' A device tab's tests: each test shows the page (TPage) over a phone of its own and does one job
' through the page's own code; the page's parts are its own (private) and are reached by name.
Public MustInherit Class DeviceTabTest(Of TPage As Form)
    Implements IDisposable

    Protected Const Flags As BindingFlags = DevicePagePhone.Flags
    Protected ReadOnly mPhone As DevicePagePhone
    Protected ReadOnly mAnswer As DialogAnswerer
    Protected mPage As TPage

    ' answer: the answerer of the page's questions, where the test has one.
    Protected Sub New(ByVal phone As DevicePagePhone, Optional ByVal answer As DialogAnswerer = Nothing)
        mPhone = phone
        mAnswer = answer
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If mPage IsNot Nothing Then
            mPage.Close()
            mPage.Dispose()
        End If
        If mAnswer IsNot Nothing Then mAnswer.Dispose()
        mPhone.Dispose()
    End Sub

    Protected Function Member(ByVal name As String) As Object
        Return DevicePagePhone.Member(mPage, name)
    End Function

    Protected Shared Function Member(ByVal owner As Object, ByVal name As String) As Object
        Return DevicePagePhone.Member(owner, name)
    End Function

    Protected Function CallPage(ByVal name As String, ByVal ParamArray args As Object()) As Object
        Return DevicePagePhone.CallMember(mPage, name, args)
    End Function

    Protected Shared Sub Pump(ByVal ms As Integer)
        DevicePagePhone.Pump(ms)
    End Sub

    Protected Shared Function PumpUntil(ByVal done As Func(Of Boolean)) As Boolean
        Return DevicePagePhone.PumpUntil(done)
    End Function
End Class
