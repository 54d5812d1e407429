Imports Microsoft.Win32
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components

' The program's start: My.MyApplication makes the main window (New MainForm) and runs it. Each
' test starts the window on settings of its own (a temp folder) and closes it.
<Collection("device")>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly mData As String = Path.Combine(Path.GetTempPath(), "start-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mOldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Public Sub New()
        ' The settings file and the program's data go under XDG_DATA_HOME: a first start here.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mData)
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mOldData)
        Try
            Directory.Delete(mData, True)
        Catch ex As IOException
        End Try
    End Sub

    ' The program's own start: the application model's My.MyApplication makes the main window
    ' (OnCreateMainForm), which is then shown (Load runs InitControls).
    Private Shared Function StartMainForm() As MainForm
        Dim appType As Type = GetType(MainForm).Assembly.GetType("My.MyApplication", True)
        Dim startup As Object = Activator.CreateInstance(appType)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        appType.GetMethod("OnCreateMainForm", flags).Invoke(startup, Nothing)
        Dim form As MainForm = CType(appType.GetProperty("MainForm", flags).GetValue(startup, Nothing), MainForm)
        form.Show()
        System.Windows.Forms.Application.DoEvents()
        Return form
    End Function

    Private Shared Function Container(ByVal form As MainForm) As Control
        Return form.Controls.Find("pnlFormContainer", True)(0)
    End Function

    <Fact>
    Public Sub TheStartShowsTheTreeWithTheLocalPagesAndANodeClickShowsItsPage()
        Dim form As MainForm = StartMainForm()
        Try
            Dim app As IApplication = form
            Dim pages As List(Of Control) = Container(form).Controls.Cast(Of Control)().ToList()
            ' The local pages, the music page funcMusic makes and the web pages funcWebSite makes.
            For Each pageType As Type In New Type() {GetType(LocalSoftForm), GetType(LocalDownloadedForm), GetType(LocalVideoForm),
                                                      GetType(LocalRingtoneForm), GetType(LocalWallpaperForm), GetType(BaseMusicForm)}
                Assert.True(pages.Any(Function(p) pageType.IsInstanceOfType(p)), pageType.Name & " is not in the main window")
            Next
            Assert.True(app.MainTreeView.Visible, "the tree is hidden")
            Assert.True(app.MainTreeView.Nodes.ContainsKey("Download"), "the web pages' node is missing")
            Dim nodes As List(Of tbTreeNode) = AllNodes(app.MainTreeView.Nodes).ToList()
            For Each page As Control In pages.Where(Function(p) TypeOf p Is LocalVideoForm OrElse TypeOf p Is LocalWallpaperForm)
                Dim node As tbTreeNode = nodes.First(Function(n) n.Name.StartsWith(page.Name, StringComparison.OrdinalIgnoreCase))
                app.MainTreeView.SelectedNode = node
                System.Windows.Forms.Application.DoEvents()
                Assert.True(page.Visible, page.Name & " is hidden after a click on its node")
                Assert.Equal(0, Container(form).Controls.GetChildIndex(page))
            Next
        Finally
            form.Dispose()
        End Try
    End Sub

    Private Shared Function AllNodes(ByVal nodes As tbTreeNodeCollection) As IEnumerable(Of tbTreeNode)
        Return nodes.SelectMany(Function(n) New tbTreeNode() {n}.Concat(AllNodes(n.ChildNodes)))
    End Function

    ' Closing the window: with the choice remembered, "minimize" keeps the program in the tray and
    ' "close" ends it (frmAppExist.CheckClosingFromSetting).
    <Fact>
    Public Sub ClosingGoesToTheTrayOrQuitsAsRemembered()
        Dim form As MainForm = StartMainForm()
        Try
            IniSetting.SetRememberOnClose(True)
            IniSetting.SetMinizedOnClose(True)
            form.Close()
            System.Windows.Forms.Application.DoEvents()
            Assert.False(form.IsDisposed)
            Assert.False(form.Visible)

            IniSetting.SetMinizedOnClose(False)
            form.Close()
            System.Windows.Forms.Application.DoEvents()
            Assert.True(form.IsDisposed)
        Finally
            form.Dispose()
        End Try
    End Sub

    ' The tray menu's "check for updates" asks the program's server (the web stand-in) for a newer
    ' version; the stand-in has 2.1.0, newer than this build, and the tray balloon tells of it. A
    ' click on the balloon downloads the package (not into the program's folder) and LiveUpdateForm
    ' offers it; quitting the program then hands the package to the updater (LiveUpdate unpacks it).
    <Fact>
    Public Sub CheckForUpdatesFindsTheServersNewerVersionAndTellsOfIt()
        Using web As New WebTestApp(), answer As New DialogAnswerer()
            Dim form As MainForm = StartMainForm()
            Try
                Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                Dim icon As NotifyIcon = CType(GetType(MainForm).GetField("_mNotefyIcon", flags).GetValue(form), NotifyIcon)
                CType(GetType(MainForm).GetField("_tsmiCheckUpdate", flags).GetValue(form), ToolStripMenuItem).PerformClick()
                Dim until As Date = Date.Now.AddSeconds(30)
                While Not icon.BalloonTipText.EndsWith(" 2.1.0") AndAlso Date.Now < until
                    System.Windows.Forms.Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While
                Assert.EndsWith(" 2.1.0", icon.BalloonTipText)
                GetType(NotifyIcon).GetMethod("OnBalloonTipClicked", flags).Invoke(icon, New Object() {EventArgs.Empty})
                Dim upgrade As Func(Of Form) = Function() CType(GetType(MainForm).GetField("frmUpgrade", flags).GetValue(form), Form)
                WebTestApp.PumpUntil(Function() upgrade() IsNot Nothing AndAlso upgrade().Visible)
                Assert.IsType(Of LiveUpdateForm)(upgrade())
                Assert.True(upgrade().Visible, "LiveUpdateForm is not shown")
                Assert.False(File.Exists(Path.Combine(Welmero.CoreFoundation.Folder.AppFolder, "LiveUpdate.exe")), "the package is in the program's folder, where LiveUpdate deletes it")
                Dim unpacked As String = Path.Combine(CStr(GetType(MainForm).GetField("CurrentUpdatePath", flags).GetValue(form)), "update", "LiveUpdate.config")
                IniSetting.SetRememberOnClose(True)
                IniSetting.SetMinizedOnClose(False)
                form.Close()
                Assert.True(File.Exists(unpacked), "the package was not unpacked for the updater")
            Finally
                form.Dispose()
            End Try
        End Using
    End Sub

    ' A link handed to the program (its command line; the pages' welmero: links come the same way)
    ' names an action: installsingleapp brings up the store's page with the app's page, and a
    ' filename= of a local .ipa puts the package in the local list.
    <Fact>
    Public Sub CommandLineLinksShowTheStoresAppAndAddALocalPackage()
        Using web As New WebTestApp(), answer As New DialogAnswerer()
            Dim form As MainForm = StartMainForm()
            Try
                Dim link As String = "welmero://" & tbUrlHelper.GetWWWAndSSLDomainUrl() & "/?"
                form.ProcessAutoInstallArgs(link & "action=installsingleapp&pkgid=pkgid1004", True) ' stubs/web/data/apps.txt: Sky Weather
                Dim store As SoftwareForm = Container(form).Controls.OfType(Of SoftwareForm)().First(Function(p) p.Name = "Search")
                Dim title As Func(Of String) = Function() CType(DevicePagePhone.CallMember(store, "SelectedBrowser"), tbWebBrowser)?.PlainDocumentTitle
                WebTestApp.PumpUntil(Function() title() = "Sky Weather")
                Assert.Equal("Sky Weather", title())
                Assert.True(store.Visible, "the store's page is not shown")
                ' The web windows hand their pages' desktop calls to the store's page the same way.
                Using info As New frmWebInfo(form, WebStyle.Profile, "javascript:window.external.CallDesktopToDo(" & Welmero.CoreFoundation.WebUrl.ServerHost & "/app/detail?id=1001", "")
                    info.Show()
                    WebTestApp.PumpUntil(Function() title() = "Pocket Notes")
                End Using
                Assert.Equal("Pocket Notes", title())

                Dim ipa As String = Path.Combine(Directory.CreateDirectory(mData).FullName, "SkyWeather.ipa")
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "files", "SkyWeather-3.1.0.ipa"), ipa)
                form.ProcessAutoInstallArgs(link & "filename=" & ipa, True)
                Dim local As LocalSoftForm = Container(form).Controls.OfType(Of LocalSoftForm)().First()
                CType(form, IApplication).MainTreeView.SelectedNode = AllNodes(CType(form, IApplication).MainTreeView.Nodes).First(Function(n) n.Name.StartsWith(local.Name, StringComparison.OrdinalIgnoreCase))
                Dim grid As DataGridView = CType(DevicePagePhone.Member(local, "dgvSoft"), DataGridView)
                Dim listed As Func(Of Boolean) = Function() grid.Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells(ColumnName.ColSoftPath).Value) = ipa)
                WebTestApp.PumpUntil(listed)
                Assert.True(listed(), "the package is not in the local list")
            Finally
                form.Dispose()
            End Try
        End Using
    End Sub

    ' The other version's tray window (quameVik.ProcForm): its update check and its check of the
    ' .ipa files' owner use nothing of the window, so they run on one that is not made.
    Private Shared Function TrayWindow() As quameVik.ProcForm
        Dim form As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(quameVik.ProcForm))
        GC.SuppressFinalize(form)
        Return CType(form, quameVik.ProcForm)
    End Function

    ' The tray window's settings (quameVik.frmSetting): OK keeps the other-files folder typed, also
    ' when it is the iTunes folder, and leaves the music download folder it showed as it was.
    <Fact>
    Public Sub TheTrayWindowsSettingsKeepTheOtherFolderOnOK()
        Dim tray As Reflection.FieldInfo = GetType(quameVik.ProcForm).GetField("ProcInstance", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim music As String = IniSetting.GetDownloadMusicFolder(), oldITunes As String = IniSetting.GetiTunesFolder()
        Dim iTunes As String = Directory.CreateDirectory(Path.Combine(mData, "iTunes")).FullName
        IniSetting.SetiTunesFolder(iTunes)
        IniSetting.SetDownloadMusicFolder(Directory.CreateDirectory(Path.Combine(mData, "music")).FullName)
        tray.SetValue(Nothing, TrayWindow())
        Try
            Using frm As New quameVik.frmSetting(Welmero.CoreFoundation.FunctionKey.None)
                frm.Show()
                CType(DevicePagePhone.Member(frm, "txtOtherFolder"), Control).Text = iTunes
                CType(DevicePagePhone.Member(frm, "btnOK"), tbButton).PerformClick()
            End Using
            Assert.Equal(iTunes, IniSetting.GetOtherFolder())
            Assert.Equal(Path.Combine(mData, "music"), IniSetting.GetDownloadMusicFolder())
        Finally
            tray.SetValue(Nothing, Nothing)
            IniSetting.SetDownloadMusicFolder(music)
            IniSetting.SetiTunesFolder(oldITunes)
        End Try
    End Sub

    ' The server's answer is "new version: ", the version in five characters, then the package's address.
    <Fact>
    Public Sub TheTrayWindowsUpdateCheckReadsTheVersionAndTheAddress()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim host As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim ini As String = Welmero.CoreFoundation.AppSetting.GetConfigIni()
        Directory.CreateDirectory(Path.GetDirectoryName(ini))
        Welmero.CoreFoundation.IniClass.SetIniSectionKey("Server", "Host", host, ini)
        Using server As New Net.HttpListener()
            server.Prefixes.Add(host & "/")
            server.Start()
            server.BeginGetContext(Sub(r)
                                       Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("new version: 2.1.0" & host & "/update.zip")
                                       Using response As Net.HttpListenerResponse = server.EndGetContext(r).Response
                                           response.OutputStream.Write(bytes, 0, bytes.Length)
                                       End Using
                                   End Sub, Nothing)
            Dim args As Object() = {"1.0.0.0", ""}
            Assert.Equal(host & "/update.zip", DevicePagePhone.CallMember(TrayWindow(), "GetUpgradeDesc", args))
            Assert.Equal("2.1.0", args(1))
        End Using
    End Sub

    ' .ipa files belong to iTunes when their class's open command runs iTunes.exe.
    <Fact>
    Public Sub TheTrayWindowFindsIpaFilesOpenedByITunes()
        Dim write As Action(Of String, String) = Sub(key, value)
                                                     Using k As RegistryKey = Registry.ClassesRoot.CreateSubKey(key)
                                                         k.SetValue("", value)
                                                     End Using
                                                 End Sub
        Try
            write(".ipa", "iTunes.ipa")
            write("iTunes.ipa", "iTunes.ipaFile")
            write("iTunes.ipa\shell\open\command", """C:\Program Files\iTunes\iTunes.exe"" ""%1""")
            Assert.True(TrayWindow().CheckiTunesRegisterExist())
            write("iTunes.ipa\shell\open\command", """C:\Tools\Viewer.exe"" ""%1""")
            Assert.False(TrayWindow().CheckiTunesRegisterExist())
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree(".ipa", False)
            Registry.ClassesRoot.DeleteSubKeyTree("iTunes.ipa", False)
        End Try
    End Sub
End Class
