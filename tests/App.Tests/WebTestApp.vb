Imports System.Globalization
Imports System.Net
Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

' The web stand-in (stubs/web, built beside the tests) running in this process, the program
' pointed at it as when it runs (http_proxy for the maker's hosts, the settings file's server
' address for its own), and the main window as the web pages see it.
Friend NotInheritable Class WebTestApp
    Implements IDisposable

    Private Shared sPort As Integer
    Private Shared sState As String
    Private ReadOnly mProxyBefore As IWebProxy
    Private ReadOnly mDataBefore As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private ReadOnly mWindow As MainWindowStandIn
    Private ReadOnly mForms As New List(Of Form)
    Private ReadOnly mTasksBefore As New List(Of Long)

    Public Shared ReadOnly Property StateDir As String
        Get
            Return sState
        End Get
    End Property

    Public Sub New()
        StartStandIn()
        mProxyBefore = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & sPort)
        ' A copy of the settings file of its own (XDG_DATA_HOME): other test processes write the user's too.
        Dim user As String = AppSetting.GetConfigIni()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(sState, Guid.NewGuid().ToString("N")))
        Dim ini As String = AppSetting.GetConfigIni()
        Directory.CreateDirectory(Path.GetDirectoryName(ini))
        If IO.File.Exists(user) Then IO.File.Copy(user, ini)
        IniClass.SetIniSectionKey("Server", "Host", "http://127.0.0.1:" & sPort, ini)
        ' The net-disk analyser (WelmeroFuncHelper) reads its settings once per process from the server the settings
        ' named then; a main window started earlier on settings of its own (no server) left them empty.
        Utility.LoadAssmebly(Path.Combine(Folder.AppFolder, "Welmero.FuncHelper.dll")).GetType("Welmero.FuncHelper.RegularClass").GetField("_instance", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        mWindow = New MainWindowStandIn()
        mWindow.Downloads = New PluginDownloadManager(App)
        mTasksBefore.AddRange(Downloads.GetItems(ResourceClass.All, ResourceType.All, TaskState.All).Select(Function(i) i.ItemInfo.TaskID))
    End Sub

    Public ReadOnly Property App As IApplication
        Get
            Return mWindow.App
        End Get
    End Property

    Public ReadOnly Property Tree As tbTreeView
        Get
            Return mWindow.Tree
        End Get
    End Property

    Public ReadOnly Property Downloads As PluginDownloadManager
        Get
            Return mWindow.Downloads
        End Get
    End Property

    Public Sub AddService(ByVal service As Object)
        mWindow.Services.Add(service)
    End Sub

    ''' <summary>Shows the page and selects its tree node, as the main window does.</summary>
    Public Function Open(Of T As Form)(ByVal page As T, ByVal nodeName As String) As T
        mForms.Add(page)
        page.Show()
        Dim node As tbTreeNode = Tree.Nodes(nodeName)
        If node Is Nothing Then node = Tree.Nodes.Add(nodeName, nodeName)
        Tree.SelectedNode = node
        PumpUntil(Function() False, 300)
        Return page
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In mForms
            f.Close()
            f.Dispose()
        Next
        ' The tasks the test made go, with their files.
        For Each item As MultiThreadDownloadItem In Downloads.GetItems(ResourceClass.All, ResourceType.All, TaskState.All)
            If Not mTasksBefore.Contains(item.ItemInfo.TaskID) Then Downloads.Delete(item, True)
        Next
        WebRequest.DefaultWebProxy = mProxyBefore
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mDataBefore)
    End Sub

    ''' <summary>Clicks the link of the page shown in the browser (the stand-in page of a browser without engine).</summary>
    Public Shared Sub ClickLink(ByVal browser As Control, ByVal text As String, Optional ByVal index As Integer = 0)
        Dim links As New List(Of LinkLabel)
        FindLinks(browser, text, links)
        Dim link As LinkLabel = links(index)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Shared Sub FindLinks(ByVal parent As Control, ByVal text As String, ByVal found As List(Of LinkLabel))
        For Each c As Control In parent.Controls
            If TypeOf c Is LinkLabel AndAlso c.Text = text Then found.Add(CType(c, LinkLabel))
            FindLinks(c, text, found)
        Next
    End Sub

    Public Shared Function FindBrowser(ByVal parent As Control) As tbWebBrowserEx
        For Each c As Control In parent.Controls
            If TypeOf c Is tbWebBrowserEx Then Return CType(c, tbWebBrowserEx)
            Dim inner As tbWebBrowserEx = FindBrowser(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Shared Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 20000)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Shared Sub StartStandIn()
        If sPort <> 0 Then Return
        Dim program As Type = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebStandIn.exe")).GetType("WebStandIn.Program")
        Dim portField As FieldInfo = program.GetField("Port")
        Dim stateField As FieldInfo = program.GetField("StateDir")
        If stateField.GetValue(Nothing) Is Nothing Then
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Dim free As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            Dim state As String = Path.Combine(Path.GetTempPath(), "web-tests-" & Guid.NewGuid().ToString("N"))
            Dim main As MethodInfo = program.GetMethod("Main", BindingFlags.Static Or BindingFlags.NonPublic)
            Dim server As New Threading.Thread(Sub() main.Invoke(Nothing, New Object() {New String() {"--port", free.ToString(), "--state", state}}))
            server.IsBackground = True
            server.Start()
        End If
        For i As Integer = 1 To 200
            Try
                If stateField.GetValue(Nothing) IsNot Nothing Then
                    Using New Sockets.TcpClient("127.0.0.1", CInt(portField.GetValue(Nothing)))
                    End Using
                    sPort = CInt(portField.GetValue(Nothing))
                    sState = CStr(stateField.GetValue(Nothing))
                    Return
                End If
            Catch ex As Sockets.SocketException
            End Try
            Threading.Thread.Sleep(50)
        Next
        Throw New InvalidOperationException("the web stand-in did not start")
    End Sub

    ' The main window as the pages see it: its tree, its language and its services.
    Private Class MainWindowStandIn
        Inherits RealProxy
        Implements Runtime.Remoting.IRemotingTypeInfo
        Public ReadOnly Tree As New tbTreeView()
        Public ReadOnly Lang As New LanguageInterface(Folder.LangFolder, CultureInfo.GetCultureInfo("zh-CN"))
        Public ReadOnly Services As New List(Of Object)
        Public Downloads As PluginDownloadManager

        Public Sub New()
            MyBase.New(GetType(Form))
        End Sub
        Public Property TypeName As String Implements Runtime.Remoting.IRemotingTypeInfo.TypeName
        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements Runtime.Remoting.IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(Form)) OrElse fromType.IsAssignableFrom(GetType(IApplication))
        End Function
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.Name = "get_MainTreeView" OrElse m.Name = "get_tvwManage" Then
                result = Tree
            ElseIf m.Name = "get_Language" Then
                result = Lang
            ElseIf m.Name = "get_DownloadHelper" Then
                result = CoreDownloadHelper.Instance(App)
            ElseIf m.Name = "GetService" OrElse m.Name = "GetObject" OrElse m.Name = "GetAttacherbyFeatures" Then
                Dim wanted As Type = CType(c.Args(0), Type)
                If wanted.IsInstanceOfType(Downloads) Then
                    result = Downloads
                Else
                    result = Services.FirstOrDefault(Function(s) wanted.IsInstanceOfType(s))
                End If
            ElseIf m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then
                result = Activator.CreateInstance(m.ReturnType)
            End If
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
        Public ReadOnly Property App As IApplication
            Get
                Return CType(GetTransparentProxy(), IApplication)
            End Get
        End Property
    End Class
End Class
