Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

' The resource center's other pages and what the download page does with a finished task,
' against the web stand-in (stubs/web).
<Collection("web")>
Public Class WebDownloadJobsTests
    Implements IDisposable

    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "webjobs-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(mFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(mFolder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>Waits for the first task of the class the page queued and for its file.</summary>
    Private Shared Function NewTaskFile(ByVal t As WebTestApp, ByVal cls As ResourceClass, ByVal before As List(Of Long)) As String
        Dim item As MultiThreadDownloadItem = Nothing
        WebTestApp.PumpUntil(Function()
                                 item = t.Downloads.GetItems(cls, ResourceType.All, TaskState.All).FirstOrDefault(Function(i) Not before.Contains(i.ItemInfo.TaskID))
                                 Return item IsNot Nothing AndAlso IO.File.Exists(item.ItemInfo.FilePath)
                             End Function)
        Assert.NotNull(item)
        Assert.True(IO.File.Exists(item.ItemInfo.FilePath))
        Return Path.GetFullPath(item.ItemInfo.FilePath.Replace("\", "/"))
    End Function

    Private Shared Function TaskIds(ByVal t As WebTestApp) As List(Of Long)
        Return t.Downloads.GetItems(ResourceClass.All, ResourceType.All, TaskState.All).Select(Function(i) i.ItemInfo.TaskID).ToList()
    End Function

    <Fact>
    Public Sub WallpaperLinkFetchesThePictureIntoTheWallpaperFolder()
        Using t As New WebTestApp()
            t.AddService(New MobileDeviceManager()) ' no device: the page lists every size
            Dim before As List(Of Long) = TaskIds(t)
            Dim page As WallpaperForm = t.Open(New WallpaperForm(t.App, FunctionKey.WBSitePictureDownload, "Wallpaper"), "Wallpaper")
            WebTestApp.ClickLink(WebTestApp.FindBrowser(page), "Sunset") ' stubs/web/data/wallpapers.txt: 320x480
            Dim file As String = NewTaskFile(t, ResourceClass.Wallpaper, before)
            Assert.StartsWith(Path.Combine(Path.GetFullPath(Folder.WallPaperFolder), "320_480"), file)
            Assert.Equal(".jpg", Path.GetExtension(file))
        End Using
    End Sub

    <Fact>
    Public Sub VideoLinkFetchesTheClipIntoTheVideoFolder()
        Using t As New WebTestApp()
            Dim before As List(Of Long) = TaskIds(t)
            Dim page As VideoForm = t.Open(New VideoForm(t.App, FunctionKey.VideoSite, "Video"), "Video")
            WebTestApp.ClickLink(WebTestApp.FindBrowser(page), "Demo Clip") ' stubs/web/data/videos.txt
            Dim file As String = NewTaskFile(t, ResourceClass.Image, before)
            Assert.Equal(Path.Combine(Path.GetFullPath(Folder.VideoFolder), "Demo Clip.mp4"), file)
        End Using
    End Sub

    ''' <summary>The download page as funcWebSite makes it, with its tree nodes.</summary>
    Private Shared Function OpenDownloadPage(ByVal t As WebTestApp) As PageDownload
        t.Tree.Nodes.Add("Download", "Download", True).ChildNodes.Add("downloadmgr", "downloadmgr")
        Return t.Open(New PageDownload(t.App, FunctionKey.AllPageDownload, "downloadmgr"), "downloadmgr")
    End Function

    Private Function NewTask(ByVal t As WebTestApp, ByVal file As String, ByVal cls As ResourceClass) As MultiThreadDownloadItemInfo
        Dim info As New MultiThreadDownloadItemInfo()
        info.Url = WebUrl.ServerHost & "/files/" & file
        info.Name = file
        info.SavePath = mFolder
        info.Class = cls
        t.Downloads.NewTask(info)
        Return info
    End Function

    <Fact>
    Public Sub FinishedPackageFromTheStoreOffersInstall()
        Using t As New WebTestApp()
            OpenDownloadPage(t)
            ' a store link's task (Common.GetTaskFromString: .ipa is ResourceClass.Software)
            NewTask(t, "HelperStore-1.3.0.ipa", ResourceClass.Software)
            Dim notify As Form = Nothing
            WebTestApp.PumpUntil(Function()
                                     notify = System.Windows.Forms.Application.OpenForms.OfType(Of SoftwareDownloadNotifyForm)().FirstOrDefault()
                                     Return notify IsNot Nothing
                                 End Function)
            Assert.NotNull(notify)
            notify.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FinishedSongJoinsTheMusicLibrary()
        Using t As New WebTestApp()
            t.AddService(New PluginMusicManager(t.App))
            OpenDownloadPage(t)
            ' a song link's task (MusicSearchForm: ResourceClass.Music)
            Dim info As MultiThreadDownloadItemInfo = NewTask(t, "river-song.mp3", ResourceClass.Music)
            Dim file As String = Path.Combine(mFolder, "river-song.mp3")
            WebTestApp.PumpUntil(Function() MusicDB.Instance().Get_MusicInfo_ByFilePath(MusicState.All, file) IsNot Nothing)
            Assert.NotNull(MusicDB.Instance().Get_MusicInfo_ByFilePath(MusicState.All, file))
        End Using
    End Sub

    <Fact>
    Public Sub FinishedDownloadOfAnotherKindLeavesTheDeviceUpdateTabStanding()
        ' the device's update tab (iPhoneUpdateForm) hears every finished task; a ringtone has no
        ' app version, and a throw there ends the program (the task's worker thread)
        Using phone As New DevicePagePhone("C39WEBJ", "Web Phone"), t As New WebTestApp()
            t.AddService(New quameVik.ApplePackageReader())
            Dim apps As New iPhoneAppForm(t.App, phone.Device)
            Using host As New Form()
                Utility.AddForm2Panel(apps, host)
                host.Show()
                ' the task's worker goes on to tell of the success only when no handler threw
                Dim told As Boolean = False
                AddHandler t.Downloads.TaskHasDownloadSucceed, Sub(i) told = True
                NewTask(t, "ring-soft-chime.m4r", ResourceClass.Ringtone)
                WebTestApp.PumpUntil(Function() told, 10000)
                Assert.True(told)
                apps.Close()
            End Using
        End Using
    End Sub

    Private Shared Function Member(ByVal page As Object, ByVal name As String) As Object
        Return GetType(PageDownload).GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(page) ' WithEvents fields are properties
    End Function

    <Fact>
    Public Sub DownloadPageMovesAndSearchesItsTasks()
        Using t As New WebTestApp()
            Dim page As PageDownload = OpenDownloadPage(t)
            Dim grid As tbDataGridView = page.Controls.OfType(Of tbDataGridView)().First()
            NewTask(t, "missing-alpha.mp3", ResourceClass.Resource) ' not on the server: the tasks fail and stay listed
            NewTask(t, "missing-beta.mp3", ResourceClass.Resource)
            WebTestApp.PumpUntil(Function() grid.Rows.Count = 2)
            Dim first As Object = grid.Rows(0).Tag
            grid.ClearSelection()
            grid.Rows(0).Selected = True
            Click(page, "btnMoveDown")
            Assert.Same(first, grid.Rows(1).Tag)

            Dim search As tbSearch = CType(Member(page, "txtSearch"), tbSearch)
            search.Text = "BETA"
            WebTestApp.PumpUntil(Function() grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) r.Visible) = 1, 5000)
            Assert.Equal("missing-beta.mp3", grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Visible).Cells("Title").Value.ToString())
        End Using
    End Sub

    ' Stop, start and delete from the download page's buttons and menu, on a task the stand-in
    ' serves slowly (its Rate) so that it is still running at each step.
    <Fact>
    Public Sub DownloadPageStopsStartsAndDeletesATask()
        Dim rate As Reflection.FieldInfo = Reflection.Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebStandIn.exe")).GetType("WebStandIn.Program").GetField("Rate")
        rate.SetValue(Nothing, 2000)
        Try
            Using t As New WebTestApp(), answer As New DialogAnswerer()
                Dim page As PageDownload = OpenDownloadPage(t)
                Dim grid As tbDataGridView = page.Controls.OfType(Of tbDataGridView)().First()
                Dim info As MultiThreadDownloadItemInfo = NewTask(t, "morning-light.mp3", ResourceClass.Resource)
                WebTestApp.PumpUntil(Function() grid.Rows.Count = 1 AndAlso info.Status = TaskState.Downloading)
                grid.Rows(0).Selected = True
                Click(page, "btnStop")
                WebTestApp.PumpUntil(Function() info.Status = TaskState.Paused, 5000)
                Assert.Equal(TaskState.Paused, info.Status)
                Click(page, "btnStart")
                WebTestApp.PumpUntil(Function() info.Status = TaskState.Downloading, 5000)
                Assert.Equal(TaskState.Downloading, info.Status)
                Click(page, "tsmiDeleteItem")
                WebTestApp.PumpUntil(Function() grid.Rows.Count = 0, 5000)
                Assert.DoesNotContain(info.TaskID, TaskIds(t))
            End Using
        Finally
            rate.SetValue(Nothing, 0)
        End Try
    End Sub

    ' The other version's download window (quameVik.frmDownload): a task it lists, and that
    ' stops unfinished, gets its start button and its progress back on its row.
    <Fact>
    Public Sub OtherDownloadWindowShowsAStoppedTask()
        Using window As New quameVik.frmDownload()
            DevicePagePhone.CallMember(window, "InitDatagrid")
            Dim grid As DataGridView = CType(DevicePagePhone.Member(window, "dgvTask"), DataGridView)
            Dim info As New MultiThreadDownloadItemInfo() With {.TaskID = 4711, .Name = "stopped.mp3", .ResourceSize = 1000, .ReceiveSize = 400, .Status = TaskState.Paused}
            Dim item As New MultiThreadDownloadItem(info)
            DevicePagePhone.CallMember(window, "UpdateDataRow", item, -1)
            Dim row As DataGridViewRow = grid.Rows(0)
            Assert.Same(item, row.Tag)
            DevicePagePhone.CallMember(window, "OnDownloadCompleted", item, New MultiThreadDownloadCompletedEventArgs(item, True))
            Dim button As tbDataGridViewProgressCellEx = CType(row.Cells("Process"), tbDataGridViewProgressCellEx)
            Assert.NotNull(button.tbButtonImgFirst)
            Assert.Equal(CInt(quameVik.CellButtonStyle.CrakedInfo), button.tbCellButtonEnable)
            Assert.Equal(40, CType(row.Cells("Progressbar"), tbDataGridViewProgressCellEx).tbProgressValue)
            Assert.Equal("Stopped", row.Cells("Progressbar").Tag.ToString())
        End Using
    End Sub

    Private Shared Sub Click(ByVal page As PageDownload, ByVal name As String)
        Dim item As Object = Member(page, name)
        If TypeOf item Is ToolStripItem Then
            CType(item, ToolStripItem).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(item, New Object() {EventArgs.Empty})
        End If
    End Sub
End Class
