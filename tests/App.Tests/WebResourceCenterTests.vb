Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

' The resource center's jobs against the web stand-in (stubs/web): its pages' links become
' download tasks that land in their folders, share links resolve through the net-disk analyser,
' the local library's update check and the sign-in.
<Collection("web")>
Public Class WebResourceCenterTests
    Implements IDisposable

    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "web-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mDataBefore As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    ' The settings (XDG_DATA_HOME) are the tests' own: another test process writes the user's.
    Public Sub New()
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(mFolder, "data"))
        Directory.CreateDirectory(Path.GetDirectoryName(Folder.ConfigIniFile))
        IniClass.SetIniSectionKey("Folder", "DownloadSoftFolder", mFolder, Folder.ConfigIniFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mDataBefore)
        Try
            Directory.Delete(mFolder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub StorePageDownloadLinkFetchesThePackageIntoTheSoftwareFolder()
        Using t As New WebTestApp()
            Dim page As SoftwareForm = t.Open(New SoftwareForm(t.App, FunctionKey.Com, "Search", True, False), "Search")
            Dim browser As tbWebBrowserEx = WebTestApp.FindBrowser(page)
            WebTestApp.ClickLink(browser, "Download") ' stubs/web/data/apps.txt: the first app, Pocket Notes 1.2.0
            Dim file As String = Path.Combine(mFolder, "PocketNotes-1.2.0.ipa")
            WebTestApp.PumpUntil(Function() IO.File.Exists(file))
            Assert.True(IO.File.Exists(file))
            Assert.Equal(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "files", "PocketNotes-1.2.0.ipa")).Length, New FileInfo(file).Length)
        End Using
    End Sub

    ' Two tabs of one address: a browser's events go to its own tab.
    <Fact>
    Public Sub StorePageFindsTheTabOfEachBrowserOfOneAddress()
        Using t As New WebTestApp()
            Dim page As SoftwareForm = t.Open(New SoftwareForm(t.App, FunctionKey.Com, "Search", True, False), "Search")
            Dim open As Reflection.MethodInfo = GetType(SoftwareForm).GetMethod("OpenUrlInTab", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim url As String = WebUrl.ServerHost & "/apps"
            open.Invoke(page, New Object() {url, "One", True, False, False, "one", False, False})
            Dim second As Object = open.Invoke(page, New Object() {url, "Two", True, False, False, "two", False, False})
            Dim tab As tbTabPanelPage = CType(GetType(SoftwareForm).GetMethod("GetNoActiveTab", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(page, New Object() {second}), tbTabPanelPage)
            Assert.Equal("two", tab.Name)
        End Using
    End Sub

    ' A share whose text ends with the action's name hands its text to the micro-blog.
    <Fact>
    Public Sub StorePageShareWithTheActionNameReachesTheMicroBlog()
        Using t As New WebTestApp()
            Folder.CheckFolder() ' as the main window does at its start (the temp folder)
            Dim blog As New PluginSinaWeiBo(t.App)
            t.AddService(blog)
            Dim page As New SoftwareForm(t.App, FunctionKey.Com, "Search", False, False)
            Dim image As String = Path.Combine(mFolder, "icon.png")
            Using bmp As New Drawing.Bitmap(4, 4)
                bmp.Save(image, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim text As String = WebUrl.SinaWeiBoUrl & "Pocket Notes" & "我告诉你，我马上，请你安装" & image & "，#微博下载过iPhone软体，超爽APP超实用装机必备" & "ShareWeiBo"
            GetType(SoftwareForm).GetField("_weiBoStr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(page, Uri.EscapeDataString(text))
            GetType(SoftwareForm).GetMethod("WeiboShareMix", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(page, Nothing)
            Assert.Equal("Pocket Notes", GetType(PluginSinaWeiBo).GetField("mText", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(blog))
            page.Dispose()
        End Using
    End Sub

    ' "Download all" makes one task a tone, each saved under its name with its file's extension.
    <Fact>
    Public Sub RingtoneDownloadAllLinkFetchesEachToneIntoTheRingtoneFolder()
        Dim files As String() = {"Classic Bell.mp3", "Soft Chime.m4r", "Morning Alarm.mp3"} ' stubs/web/data/ringtones.txt
        files = files.Select(Function(f) Path.Combine(Folder.RingtoneFolder, f)).ToArray()
        Array.ForEach(files, AddressOf IO.File.Delete)
        Using t As New WebTestApp()
            Dim page As RingToneForm = t.Open(New RingToneForm(t.App, FunctionKey.MusicRingtone, "Tone"), "Tone")
            WebTestApp.ClickLink(WebTestApp.FindBrowser(page), "Download all")
            WebTestApp.PumpUntil(Function() files.All(AddressOf IO.File.Exists))
            Assert.All(files, Sub(f) Assert.True(IO.File.Exists(f), f))
        End Using
        Array.ForEach(files, AddressOf IO.File.Delete)
    End Sub

    <Fact>
    Public Sub DownloadPageListsTheTaskUntilItIsFinished()
        Using t As New WebTestApp()
            t.Tree.Nodes.Add("Download", "Download", True).ChildNodes.Add("downloadmgr", "downloadmgr") ' as funcWebSite makes them
            Dim page As PageDownload = t.Open(New PageDownload(t.App, FunctionKey.AllPageDownload, "downloadmgr"), "downloadmgr")
            Dim grid As tbDataGridView = page.Controls.OfType(Of tbDataGridView)().First()
            Dim info As New MultiThreadDownloadItemInfo()
            info.Url = WebUrl.ServerHost & "/files/night-drive.mp3"
            info.Name = "night-drive.mp3"
            info.SavePath = mFolder
            info.Class = ResourceClass.Resource
            t.Downloads.NewTask(info)
            WebTestApp.PumpUntil(Function() grid.Rows.Count = 1 OrElse IO.File.Exists(info.FilePath))
            WebTestApp.PumpUntil(Function() IO.File.Exists(info.FilePath))
            Assert.True(IO.File.Exists(info.FilePath))
            WebTestApp.PumpUntil(Function() grid.Rows.Count = 0, 3000)
            Assert.Equal(0, grid.Rows.Count) ' a finished task leaves the list
        End Using
    End Sub

    ' The song search of the other version's site page (quameVik.frmSite): the download button of a
    ' result's row fetches the row's song.
    <Fact>
    Public Sub SiteSearchDownloadButtonFetchesTheSongOfTheRow()
        Using t As New WebTestApp()
            Dim page As quameVik.frmSite = t.Open(New quameVik.frmSite(t.App, Nothing), "Site")
            Dim url As String = WebUrl.ServerHost & "/files/river-song.mp3" ' stubs/web/data/songs.txt
            Dim result As DataTable = quameVik.DownloadCache.Search(Guid.NewGuid().ToString())
            result.Rows.Add("River Song", "Sample Singer", "Blue Album", 5, 0, "mp3", url, "2")
            GetType(quameVik.frmSite).GetField("searchResult", DevicePagePhone.Flags).SetValue(page, result)
            DevicePagePhone.CallMember(page, "bgwSearch_RunWorkerCompleted", Nothing, Nothing)
            Dim grid As DataGridView = CType(DevicePagePhone.Member(page, "dgvMusic"), DataGridView)
            GetType(DataGridView).GetMethod("OnCellClick", DevicePagePhone.Flags).Invoke(grid, New Object() {New DataGridViewCellEventArgs(grid.Columns("colDownload").Index, 0)})
            Dim task As MultiThreadDownloadItem = MultiThreadDownload.Instance().GetItems(ResourceClass.All, ResourceType.All, TaskState.All).FirstOrDefault(Function(i) i.ItemInfo.Url = url)
            Assert.NotNull(task)
            WebTestApp.PumpUntil(Function() IO.File.Exists(task.ItemInfo.FilePath))
            Assert.True(IO.File.Exists(task.ItemInfo.FilePath))
            MultiThreadDownload.Instance().Delete(task, True)
        End Using
    End Sub

    <Fact>
    Public Sub ShareLinkResolvesThroughTheAnalyserTheHelperLoadsByName()
        Using t As New WebTestApp()
            Dim form As Object = CoreDownloadHelper.Instance(t.App).Analyse115DownloadUrlForm(NetDiskSource.DiskGo115, "http://115.com/file/k7Qm2x", t.App.Language, Nothing, "", "")
            Assert.Equal("Analyse115DownloadUrlForm", form.GetType().Name)
            Dim giveUp As New Timer() With {.Interval = 30000} ' a dialog left waiting for the user fails the test
            AddHandler giveUp.Tick, Sub() form.Close()
            giveUp.Start()
            form.ShowDialog()
            giveUp.Dispose()
            Assert.True(CBool(form.IsDownload))
            Assert.EndsWith("/netdisk/dl/telecom/k7Qm2x/BlockPuzzle-2.0.1.ipa", CStr(form.Url))
            form.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckFindsTheNewerVersionOfALocalPackage()
        MakeIpa(mFolder, "PocketNotes", "com.example.pocketnotes", "1.0.0")
        Using t As New WebTestApp()
            t.AddService(New quameVik.ApplePackageReader())
            Dim form As New LocalSoftUpdateForm(t.App)
            Dim found As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)) = Nothing
            AddHandler form.HasUpdateLocalSoftUpdate, Sub(s, d) found = d
            form.CheckLocalSoftUpdate()
            WebTestApp.PumpUntil(Function() found IsNot Nothing)
            Dim update As SoftUpdatePara = found.Single(Function(p) p.Key.Identifier = "com.example.pocketnotes").Value.Single()
            Assert.Equal("1.2.0", update.Version) ' stubs/web/data/apps.txt
            form.Dispose()
        End Using
    End Sub

    ' A list with an update from a seller (its rows grouped), then one without: plain rows only.
    <Fact>
    Public Sub UpdateListWithoutSellerUpdatesAfterOneWithHasNoGroupRow()
        Using t As New WebTestApp()
            Dim form As New LocalSoftUpdateForm(t.App)
            form.Show() ' the list is filled only once the window exists
            Dim pkg As New FileSharingPackageInfo() With {.Identifier = "com.example.pocketnotes", .Name = "PocketNotes"}
            Dim list As IPluginCheckLocalSoftUpdate = form
            list.LoadList(New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)) From {{pkg, New List(Of SoftUpdatePara) From {New SoftUpdatePara() With {.IsComeFromSeller = True}}}})
            list.LoadList(New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)) From {{pkg, New List(Of SoftUpdatePara) From {New SoftUpdatePara()}}})
            Dim grid As DataGridView = CType(GetType(LocalSoftUpdateForm).GetField("_dgv", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), DataGridView)
            Assert.Equal("com.example.pocketnotes", CStr(Assert.Single(grid.Rows.Cast(Of DataGridViewRow)()).Cells("identifier").Value))
            form.Dispose()
        End Using
    End Sub

    ' A row handed over from another thread (the update check's) returns at once and reaches the list.
    <Fact>
    Public Sub UpdateRowFromAnotherThreadReachesTheList()
        Using t As New WebTestApp()
            Dim form As New LocalSoftUpdateForm(t.App)
            form.Show()
            Dim list As IPluginCheckLocalSoftUpdate = form
            Dim pkg As New FileSharingPackageInfo() With {.Identifier = "com.example.pocketnotes", .Name = "PocketNotes"}
            Dim caller As New Threading.Thread(Sub() list.InsertRow(pkg, New List(Of SoftUpdatePara) From {New SoftUpdatePara()}, False)) With {.IsBackground = True}
            caller.Start()
            Assert.True(caller.Join(10000))
            Dim grid As DataGridView = CType(GetType(LocalSoftUpdateForm).GetField("_dgv", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), DataGridView)
            WebTestApp.PumpUntil(Function() grid.Rows.Count = 1, 5000)
            Assert.Equal("com.example.pocketnotes", CStr(Assert.Single(grid.Rows.Cast(Of DataGridViewRow)()).Cells("identifier").Value))
            form.Dispose()
        End Using
    End Sub

    Private Shared Sub MakeIpa(ByVal folder As String, ByVal name As String, ByVal id As String, ByVal version As String)
        Using zip As New ZipOutputStream(IO.File.Create(Path.Combine(folder, name & ".ipa")))
            zip.PutNextEntry(New ZipEntry("Payload/" & name & ".app/Info.plist"))
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict><key>CFBundleIdentifier</key><string>" & id &
                "</string><key>CFBundleShortVersionString</key><string>" & version & "</string><key>CFBundleDisplayName</key><string>" & name & "</string></dict></plist>")
            zip.Write(bytes, 0, bytes.Length)
            zip.CloseEntry()
        End Using
    End Sub

    ' Sign-in goes past its guard to build its request, whose parts are hidden strings (markers
    ' here): the worker stops there and logs why, no request reaches the stand-in (which would
    ' refuse it), and the user stays signed out.
    <Fact>
    Public Sub SignInStopsAtItsHiddenRequestStringsAndLeavesTheUserSignedOut()
        Using t As New WebTestApp()
            Dim log As String = Path.Combine(WebTestApp.StateDir, "reports.log")
            Dim signIns As Func(Of Integer) = Function() If(IO.File.Exists(log), IO.File.ReadAllLines(log).Count(Function(l) l.Contains(vbTab & "signin" & vbTab)), 0)
            Dim before As Integer = signIns()
            Dim login As New PluginLogin(t.App)
            Dim done As Boolean = False
            AddHandler login.LoginEvent, Sub(s, e) done = True
            login.StartLogin("someone@example.com", "secret", False)
            WebTestApp.PumpUntil(Function() done)
            Assert.True(done)
            Dim errors As String = Path.Combine(Path.GetDirectoryName(Folder.ConfigIniFile), "Log", "Exception" & Date.Now.ToString("yyyyMMdd") & ".txt")
            Assert.Contains("LoginWorker_DoWork", IO.File.ReadAllText(errors))
            Assert.Equal(before, signIns())
            Assert.False(login.IsLogin)
            Assert.Equal("", login.Uid)
        End Using
    End Sub

    ' A store download guarded by a check code (CheckCodeAppTrackr, made as the store page makes
    ' it): a wrong code is refused with a new image; the right one (the stand-in's code is the first
    ' four digits of the page's session) makes the task of the page's file.
    <Fact>
    Public Sub CheckCodeDialogRefusesAWrongCodeAndQueuesTheFileWithTheRightOne()
        Using t As New WebTestApp()
            Dim info As New MultiThreadDownloadItemInfo()
            Dim form As New CheckCodeAppTrackr(t.App, WebUrl.ServerHost & "/apptrackr/download.aspx?id=1001", info, "", "1001")
            form.Show()
            Dim input As tbTextBox = CType(form.Controls.Find("txtInput", True)(0), tbTextBox)
            Dim ok As Control = form.Controls.Find("btnOK", True)(0)
            Dim post As Reflection.FieldInfo = GetType(CheckCodeAppTrackr).GetField("postUrl", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim code As Func(Of String) = Function() CStr(post.GetValue(form)).Split("="c).Last().Substring(0, 4)
            WebTestApp.PumpUntil(Function() input.Enabled AndAlso post.GetValue(form) IsNot Nothing)
            Dim first As String = CStr(post.GetValue(form))
            input.Text = If(code() = "0000", "1111", "0000")
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ok, New Object() {EventArgs.Empty})
            WebTestApp.PumpUntil(Function() CStr(post.GetValue(form)) <> first AndAlso input.Enabled)
            Assert.True(form.Controls.Find("lblError", True)(0).Visible)
            input.Text = code()
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ok, New Object() {EventArgs.Empty})
            WebTestApp.PumpUntil(Function() form.IsDisposed OrElse Not form.Visible)
            Assert.EndsWith("/files/PocketNotes-1.2.0.ipa", info.Url)
            Assert.Contains(t.Downloads.GetItems(ResourceClass.Software, ResourceType.All, TaskState.All), Function(i) i.ItemInfo Is info)
        End Using
    End Sub

    ' A check-code page that is gone (no app of that id): no image comes, and OK then tells of a
    ' wrong code and fetches again, the dialog standing.
    <Fact>
    Public Sub CheckCodeDialogWithoutImageRefusesOK()
        Using t As New WebTestApp()
            Dim form As New CheckCodeAppTrackr(t.App, WebUrl.ServerHost & "/apptrackr/download.aspx?id=9999", New MultiThreadDownloadItemInfo(), "", "9999")
            form.Show()
            Dim input As Control = form.Controls.Find("txtInput", True)(0)
            WebTestApp.PumpUntil(Function() input.Enabled)
            input.Text = "1234"
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.Controls.Find("btnOK", True)(0), New Object() {EventArgs.Empty})
            WebTestApp.PumpUntil(Function() form.Controls.Find("lblError", True)(0).Visible)
            Assert.True(form.Controls.Find("lblError", True)(0).Visible)
            Assert.True(form.Visible)
            form.Close()
        End Using
    End Sub
End Class
