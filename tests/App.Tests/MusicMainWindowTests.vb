Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

' The music and local pages in the main window the program starts (New MainForm): each test does
' one job there, on settings and a library of its own (a temp XDG_DATA_HOME).
<Collection("device")>
Public Class MusicMainWindowTests
    Implements IDisposable

    Private ReadOnly mRoot As String = Path.Combine(Path.GetTempPath(), "musicmain-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mOldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Directory.CreateDirectory(mRoot)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(mRoot, "data"))
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
        MusicDB.Instance().Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MusicDB.Instance().Dispose()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mOldData)
        Try
            Directory.Delete(mRoot, True)
        Catch ex As IOException
        End Try
    End Sub

    ' Files added on the main window's all-music page go into the library and its list; the list
    ' stays through a reload, the song chosen shows in the info form beside it, and a song taken
    ' off the list leaves the others listed.
    <Fact>
    Public Sub FilesAddedOnTheMusicPageAreListed()
        Dim added As String = MusicTests.MakeMp3In(mRoot, "added.mp3", 10, "Added " & Guid.NewGuid().ToString("N").Substring(0, 8), "A", "B")
        Dim other As String = MusicTests.MakeMp3In(mRoot, "other.mp3", 10, "Other", "A", "B")
        Dim form As New MainForm()
        Try
            form.Show()
            System.Windows.Forms.Application.DoEvents()
            ' the add-files dialog takes the filter the page gives it
            Dim dialog As New OpenFileDialog() With {.Filter = CType(form, IApplication).Language.GetString("StrImportMusic")}
            Dim page As BaseMusicForm = form.Controls.Find(BaseMusicForm.ALL_MUSIC_PLAY_LIST, True).OfType(Of BaseMusicForm)().First()
            GetType(BaseMusicForm).GetMethod("RaiseMusicAddFile", Flags).Invoke(page, {New List(Of String) From {added, other}})
            Dim manager As MusicManage = CType(CType(form, IServiceProvider).GetService(GetType(MusicManage)), MusicManage)
            Dim until As DateTime = DateTime.Now.AddSeconds(10)
            Do While (manager.SubThreadRunning() OrElse MusicTests.Column(page, "FilePath").Count < 2) AndAlso DateTime.Now < until
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(50)
                page.ReloadAllMusic(False)
            Loop
            page.ReloadAllMusic(False)
            Assert.Contains(added, MusicTests.Column(page, "FilePath"))
            Dim grid As DataGridView = MusicTests.Grid(page)
            Dim box As Object = MusicTests.Member(MusicTests.Member(page, "mBaseInfoForm"), "txtTitle")
            Assert.Equal(CStr(grid.SelectedRows(0).Cells("Title").Value), box.Text)

            grid.ClearSelection()
            grid.Rows(MusicTests.Column(page, "FilePath").IndexOf(added)).Selected = True
            GetType(BaseMusicForm).GetMethod("DeleteFromPlayList_EX", Flags).Invoke(page, Nothing)
            Assert.Equal(New String() {other}, MusicTests.Column(page, "FilePath").ToArray())
            Assert.True(File.Exists(added))
        Finally
            form.Player.Stop()
            form.Dispose()
        End Try
    End Sub

    ' The ringtone page of the main window lists the ringtone folder when its node is chosen.
    <Fact>
    Public Sub RingtoneFolderIsListedOnTheRingtonePage()
        Dim ring As String = Path.Combine(Folder.RingtoneFolder, "ring-" & Guid.NewGuid().ToString("N") & ".mp3")
        Dim tone As String = Path.Combine(Folder.RingtoneFolder, "tone-" & Guid.NewGuid().ToString("N") & ".m4r")
        Folder.CheckFolder(Folder.RingtoneFolder)
        IO.File.Copy(MusicTests.MakeMp3In(mRoot, "ring.mp3", 10, "Ring", "A", "B"), ring)
        Dim form As New MainForm()
        Try
            form.Show()
            System.Windows.Forms.Application.DoEvents()
            Dim tree As tbTreeView = CType(form, IApplication).MainTreeView
            tree.SelectedNode = tree.Nodes(BaseMusicForm.RINGTONE_PLAY_LIST)
            System.Windows.Forms.Application.DoEvents()
            Dim page As BaseMusicForm = form.Controls.Find(BaseMusicForm.RINGTONE_PLAY_LIST, True).OfType(Of LocalRingtoneForm)().First()
            Assert.True(page.Visible)
            Assert.Contains(ring, MusicTests.Column(page, "FilePath"))

            ' A ringtone put in the folder while the page is shown joins the list, and leaves it
            ' when it is deleted.
            IO.File.Copy(ring, tone)
            For Each listed As Boolean In {True, False}
                If Not listed Then IO.File.Delete(tone)
                Dim until As DateTime = DateTime.Now.AddSeconds(5)
                Do While MusicTests.Column(page, "FilePath").Contains(tone) <> listed AndAlso DateTime.Now < until
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(50)
                Loop
                Assert.Equal(listed, MusicTests.Column(page, "FilePath").Contains(tone))
            Next
        Finally
            form.Dispose()
            IO.File.Delete(ring)
            IO.File.Delete(tone)
        End Try
    End Sub

    ' The main window's switch to the mini player: its buttons and volume bar drive the player,
    ' and its restore button brings the main window back.
    <Fact>
    Public Sub MiniModeDrivesThePlayerAndSwitchesBack()
        Dim form As New MainForm()
        Dim mini As frmMini = Nothing
        Try
            form.Show()
            System.Windows.Forms.Application.DoEvents()
            Dim list As Playlist = form.Player.AddUserPlaylist("mini")
            list.Add(MusicTests.MakeMp3In(mRoot, "mini.mp3", 80, "Mini", "A", "B"))
            form.Player.CurrentUserPlaylist = list

            GetType(MainForm).GetMethod("BtnNormalToMini", Flags).Invoke(form, {form, EventArgs.Empty})
            mini = CType(MusicTests.Member(form, "mFrmMini"), frmMini)
            Assert.True(mini.Visible)
            Assert.False(form.Visible)

            GetType(frmMini).GetMethod("btnPlay_Click", Flags).Invoke(mini, {mini, EventArgs.Empty})
            Assert.Equal(WMPPlayState.wmppsPlaying, form.Player.PlayState)
            GetType(frmMini).GetMethod("btnPlay_Click", Flags).Invoke(mini, {mini, EventArgs.Empty})
            Assert.Equal(WMPPlayState.wmppsPaused, form.Player.PlayState)
            GetType(frmMini).GetMethod("proVoice_ProgressChanged", Flags).Invoke(mini, {mini, New ProgressEventArgs(30)})
            Assert.Equal(30, CType(MusicTests.Member(form, "tbPlayer"), tbMusicPlayer).tbVoiceValue)
            Assert.Equal(30, VolumeControl.Volume)

            GetType(frmMini).GetMethod("btnShowMainForm_Click", Flags).Invoke(mini, {mini, EventArgs.Empty})
            Assert.True(form.Visible)
            Assert.False(mini.Visible)
        Finally
            form.Player.Stop()
            If mini IsNot Nothing Then mini.Dispose()
            form.Dispose()
        End Try
    End Sub

    ' The downloaded page of the main window: chosen, its buttons show their counts; they bring up
    ' the local pages.
    <Fact>
    Public Sub DownloadedPageButtonsSelectTheLocalPages()
        Dim form As New MainForm()
        Try
            form.Show()
            System.Windows.Forms.Application.DoEvents()
            Dim tree As tbTreeView = CType(form, IApplication).MainTreeView
            Dim page As LocalDownloadedForm = form.Controls.Find("Downloaded", True).OfType(Of LocalDownloadedForm)().First()
            tree.SelectedNode = tree.Nodes("Downloaded")
            Dim ring As tbButton = CType(MusicTests.Member(page, "btnOpenRingtone"), tbButton)
            Dim count As String = CStr(MusicDB.Instance().GetRingTones_Count())
            Dim until As DateTime = DateTime.Now.AddSeconds(10)
            Do While ring.tbToolTip <> count AndAlso DateTime.Now < until
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(50)
            Loop
            Assert.Equal(count, ring.tbToolTip)
            For Each jump As String() In {New String() {"btnOpenSoft_Click", "SOFT_DB"}, New String() {"btnOpenVideo_Click", "VIDEO_DB"}, New String() {"btnOpenWallpaper_Click", "WALLPAPER_DB"},
                                            New String() {"btnOpenRingtone_Click", "RING_DB"}, New String() {"btnOpenMusic_Click", BaseMusicForm.ALL_MUSIC_PLAY_LIST}}
                GetType(LocalDownloadedForm).GetMethod(jump(0), Flags).Invoke(page, {Nothing, EventArgs.Empty})
                Assert.Equal(jump(1), tree.SelectedNode.Name)
            Next
        Finally
            form.Dispose()
        End Try
    End Sub
End Class
