Imports System.Windows.Forms
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The media page (iPodManage) on the device stand-in's phone (a system 4.3 phone whose library,
' iTunes_Control, holds one song at the start). Each test shows the page, does one job through
' the page's own code, syncs as the page does, and reads the library back from the phone; the
' page's questions are answered as a user would.
<Collection("device")>
Public Class MediaLibraryTests
    Inherits DeviceTabTest(Of iPodManage)

    ' Questions are answered with their OK / Yes button (the tag editor is left to the tests);
    ' mAnswer.Kinds are the kinds of the windows the page opened as questions. The main window
    ' is also the owner of the windows the page opens.
    Public Sub New()
        MyBase.New(New DevicePagePhone("C39MEDIA", "Media Phone", productType:="iPhone3,1", version:="4.3.3"), New DialogAnswerer(AddressOf Answer))
        mPhone.Window.OwnsWindows = True
        ' The phone's library holds one song at the start.
        Dim pod As IPod = IPod.Instance(mPhone.Device, True)
        pod.Tracks.Add(New NewTrack With {.FilePath = Song("first.mp3", "First", "Band"), .Title = "First", .Artist = "Band", .Length = 1000, .MediaType = MediaType.Audio})
        pod.ParseiTunesDb()
        Assert.True(pod.MoveiTunesToMobileSuc)

        mPage = New iPodManage(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        PumpUntil(Function() Titles().Contains("First"))
    End Sub

    ' The texts of the message boxes the page showed.
    Private Shared ReadOnly sMessages As New List(Of String)

    Private Shared Function Answer(ByVal f As Form) As DialogResult
        If TypeOf f Is EditMusicForm Then Return DialogResult.None
        ' A message box's text (Mono's message box keeps it in msgbox_text).
        Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If text IsNot Nothing Then sMessages.Add(CStr(text.GetValue(f)))
        Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK OrElse b.DialogResult = DialogResult.Yes)
        Return If(yes IsNot Nothing, yes.DialogResult, DialogResult.OK)
    End Function

    ' A short MPEG audio file (silent frames) with its title and artist tagged.
    Private Function Song(ByVal name As String, ByVal title As String, ByVal artist As String) As String
        Dim file As String = Path.Combine(mPhone.Root, name)
        Directory.CreateDirectory(mPhone.Root)
        Using stream As FileStream = IO.File.Create(file)
            Dim frame(416) As Byte
            frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H64
            For i As Integer = 1 To 40
                stream.Write(frame, 0, frame.Length)
            Next
        End Using
        Dim tags As New Welmero.CoreFoundation.Mp3Info(file, False)
        tags.Title = title
        tags.Artist = artist
        tags.Save()
        Return file
    End Function

    Private Shared Function Box(ByVal form As Form, ByVal name As String) As tbTextBox
        Return CType(form.Controls.Find(name, True)(0), tbTextBox)
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(Member("dgvDetail"), DataGridView)
        End Get
    End Property

    Private ReadOnly Property Tree As tbTreeView
        Get
            Return CType(Member("tvwDevice"), tbTreeView)
        End Get
    End Property

    Private Function Titles() As String()
        Return Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, Track).Title).ToArray()
    End Function

    Private Sub SelectRow(ByVal title As String)
        ' As a click on the row: it becomes the current row and the only one selected.
        For Each row As DataGridViewRow In Grid.Rows
            If CType(row.Tag, Track).Title = title Then
                Grid.CurrentCell = row.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
            End If
        Next
        For Each row As DataGridViewRow In Grid.Rows
            row.Selected = (CType(row.Tag, Track).Title = title)
        Next
    End Sub

    ' The library as it lies on the phone now (read anew into the library object the page shares,
    ' so only after the page's job is done).
    Private Function Library() As IPod
        Return IPod.Instance(mPhone.Device, True)
    End Function

    <Fact>
    Public Sub AddedSongIsInTheDeviceDatabaseAndList()
        ' The title comes from the song's tags, not from its file name.
        CallPage("AddMedia", New String() {Song("track02.mp3", "Second", "Band")}, Tree.Nodes("Music"), MediaType.Audio)
        Assert.Contains("Second", Titles())
        ' A ringtone (.m4r) goes into the ringtones.
        Dim bell As String = Path.Combine(mPhone.Root, "bell.m4r")
        File.WriteAllBytes(bell, New Byte(1023) {})
        Tree.SelectedNode = Tree.Nodes("Ringtones")
        CallPage("AddMedia", New String() {bell}, Tree.Nodes("Ringtones"), MediaType.Ringtone)
        Assert.Contains("bell", Titles())
        ' An .m4a without its picture is named in the page's report, not dropped.
        Dim tone As String = Path.Combine(mPhone.Root, "tone.m4a")
        File.WriteAllBytes(tone, New Byte(1023) {})
        sMessages.Clear()
        CallPage("AddMedia", New String() {tone}, Tree.Nodes("Ringtones"), MediaType.Ringtone)
        Assert.Contains(sMessages, Function(m) m.Contains("tone.m4a"))

        CType(Member("btnSync"), tbButton).PerformClick()
        Dim added As Track = Library().Tracks.Cast(Of Track)().Single(Function(t) t.Title = "Second")
        Assert.True(mPhone.Device.Exists(added.FilePath))
        Assert.Equal("Band", added.Artist)
        Assert.True(mPhone.Device.Exists(Library().Tracks.Cast(Of Track)().Single(Function(t) t.MediaType = MediaType.Ringtone).FilePath))
    End Sub

    <Fact>
    Public Sub PlaylistIsMadeRenamedFilledAndRemovedOnTheDevice()
        CType(Member("btnNewPlaylist"), tbButton).PerformClick()
        Dim node As tbTreeNode = Tree.SelectedNode
        node.Controls.OfType(Of TextBox)().First().Text = "Road"
        node.EndEdit(False)
        Assert.Equal("Road", node.Text)

        Tree.SelectedNode = Tree.Nodes("Music")
        PumpUntil(Function() Titles().Contains("First"))
        SelectRow("First")
        CallPage("SubNodeClick", New ToolStripMenuItem("Road"), EventArgs.Empty)
        ' The playlist opens with its song.
        Tree.SelectedNode = Tree.Nodes("Movies")
        Tree.SelectedNode = node
        Assert.Equal({"First"}, Titles())
        CType(Member("btnSync"), tbButton).PerformClick()
        Dim road As SharePodLib.Parsers.iTunesDB.Playlist = Library().Playlists.GetPlaylistByName("Road")
        Assert.Equal("First", Assert.Single(road.Tracks).Title)

        ' Read again, the song can be taken out of it (the menu offers it) and stays out.
        CallPage("btnReload_Click", mPage, EventArgs.Empty)
        node = Tree.Nodes.Cast(Of tbTreeNode)().Single(Function(n) n.Text = "Road")
        Tree.SelectedNode = node
        SelectRow("First")
        CallPage("cmsDevice_Opening", Nothing, New System.ComponentModel.CancelEventArgs())
        Assert.True(CType(Member("tsmiRemoveFromPlaylist"), ToolStripMenuItem).Enabled)
        CallPage("SubRemoveTracks")
        Tree.SelectedNode = Tree.Nodes("Movies")
        Tree.SelectedNode = node
        Assert.Empty(Titles())
        CType(Member("btnSync"), tbButton).PerformClick()
        Assert.Empty(Library().Playlists.GetPlaylistByName("Road").Tracks)

        ' Its delete button takes it off the device.
        CType(Member("btnDeletePlaylist"), tbButton).PerformClick()
        CType(Member("btnSync"), tbButton).PerformClick()
        Assert.Null(Library().Playlists.GetPlaylistByName("Road"))
    End Sub

    <Fact>
    Public Sub DeletedTrackLeavesTheDevice()
        Dim path As String = CType(Grid.Rows(0).Tag, Track).FilePath
        SelectRow("First")
        CallPage("DeleteSelectedTracks")
        Assert.DoesNotContain("First", Titles())

        CType(Member("btnSync"), tbButton).PerformClick()
        Assert.Empty(Library().Tracks.Cast(Of Track)())
        Assert.False(mPhone.Device.Exists(path))
    End Sub

    <Fact>
    Public Sub EditedTagsReachTheDevice()
        SelectRow("First")
        Dim editor As New EditMusicForm(mPhone.Window.App, CType(Grid, tbDataGridView), CType(Member("mIPod"), IPod))
        editor.Show()
        PumpUntil(Function() editor.Controls.Find("txtTitle", True).Length > 0)
        Box(editor, "txtTitle").Text = "Renamed"
        Box(editor, "txtGenre").Text = "Jazz"
        CType(editor.Controls.Find("btnSave", True)(0), tbButton).PerformClick()
        Assert.Contains("Renamed", Titles())

        CType(Member("btnSync"), tbButton).PerformClick()
        Dim edited As Track = Library().Tracks.Cast(Of Track)().Single()
        Assert.Equal("Renamed", edited.Title)
        Assert.Equal("Jazz", edited.Genre)
    End Sub
    <Fact>
    Public Sub LyricsCorrectionNamesATrackItCouldNotRewriteByItsWholeTitle()
        ' The song's file is no longer on the phone, and its title holds a slash.
        Dim first As Track = CType(Grid.Rows(0).Tag, Track)
        first.Title = "AC/DC Live"
        File.Delete(mPhone.OnPhone(first.FilePath))
        Assert.False(mPhone.Device.Exists(first.FilePath))
        sMessages.Clear()
        CallPage("DisplayIPodContent", New List(Of Track) From {first})
        Assert.Contains(sMessages, Function(m) m.Contains("AC/DC Live"))
    End Sub

    <Fact>
    Public Sub ListsVideosRingtonesPodcastsAndVoiceMemosAndOpensTheRingtoneMaker()
        ' A film, a ringtone and a podcast in the library, a voice memo in the recordings database.
        Dim pod As IPod = Library()
        Dim clip As String = Path.Combine(mPhone.Root, "clip.m4v")
        File.WriteAllBytes(clip, New Byte(2047) {})
        pod.Tracks.Add(New NewTrack With {.FilePath = clip, .Title = "Clip", .Length = 1000, .MediaType = MediaType.Video})
        pod.Tracks.Add(New NewTrack With {.FilePath = Song("bell.mp3", "Bell", "Band"), .Title = "Bell", .Length = 1000, .MediaType = MediaType.Ringtone})
        pod.Tracks.Add(New NewTrack With {.FilePath = Song("talk.mp3", "Talk", "Band"), .Title = "Talk", .Length = 1000, .MediaType = MediaType.Podcast})
        pod.ParseiTunesDb()
        Directory.CreateDirectory(Path.Combine(mPhone.Phone, "Recordings"))
        File.WriteAllBytes(Path.Combine(mPhone.Phone, "Recordings", "memo1.m4a"), New Byte(99) {})
        Using db As New System.Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(mPhone.Phone, "Recordings", "Recordings.db"))
            db.Open()
            Using cmd As New System.Data.SQLite.SQLiteCommand("create table recents (ROWID integer primary key, ENT integer, OPT integer, type integer, date integer, duration real, path text, custom_label text);" &
                "insert into recents (ENT, OPT, type, date, duration, path, custom_label) values (1, 1, 4, 400000000, 3, '/var/mobile/Media/Recordings/memo1.m4a', '')", db)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        CallPage("btnReload_Click", mPage, EventArgs.Empty)

        Dim listed As Func(Of String, String()) = Function(node)
                                                      Tree.SelectedNode = Tree.Nodes(node)
                                                      System.Windows.Forms.Application.DoEvents()
                                                      Return Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, Track).FilePath).ToArray()
                                                  End Function
        Assert.Single(listed("Movies"))
        Assert.Single(listed("Podcasts"))
        Assert.Equal({"/Recordings/memo1.m4a"}, listed("VoiceMemo"))
        Assert.Single(listed("Ringtones"))
        ' Edit on the ringtones opens the ringtone maker.
        CType(Member("btnEdit"), tbButton).PerformClick()
        Assert.Contains("RingMakerForm", mAnswer.Kinds)
    End Sub

    <Fact>
    Public Sub FileWithoutATrackSentToASystem5PhoneShowsItsProgress()
        ' A system 5 phone; a property list (no track of the library) is half sent.
        GetType(iPhoneDevice).GetField("mProductVersion", Flags).SetValue(mPhone.Device, "5.1.1")
        CallPage("DataTransferCopyToPhone_FileTransferCompleted", New DataTransferEventArgs("Books.plist", "/Books/Books.plist", 1000) With {.TransSize = 500, .LastTransSize = 500})
        Assert.Equal(500L, CLng(Member("curPos")))
    End Sub

    <Fact>
    Public Sub VideoConversionUnderWayCanBeAborted()
        ' A conversion half done (which may then fail and never reach 100): its abort button can
        ' be clicked, and the page is not left disabled.
        Dim clip As String = Path.Combine(mPhone.Root, "clip.avi")
        File.WriteAllBytes(clip, New Byte(1023) {})
        Dim converter As New Welmero.CoreFoundation.VideoMaster()
        converter.Actived(clip)
        mPage.ConvertProgress(converter, New Welmero.CoreFoundation.ConvertProgressArgs(Welmero.CoreFoundation.ConvertMediaType.VIDEO, clip, clip, 50, 1))
        Assert.True(CType(Member("btnAbrot"), tbButton).Enabled)
        Assert.True(mPage.Enabled)
    End Sub

    <Fact>
    Public Sub AddBooksFormStateCanBeCleared()
        CallPage("SetAddBooksForm", True)
        CallPage("SetAddBooksForm", False)
        Assert.False(CBool(Member("_addBooksForm")))
    End Sub

    <Fact>
    Public Sub BookOnlyInTheBookListShowsAsThere()
        ' The phone's book list names a book whose file is there but which the library lacks.
        Directory.CreateDirectory(Path.Combine(mPhone.Phone, "Books"))
        File.WriteAllBytes(Path.Combine(mPhone.Phone, "Books", "novel.epub"), New Byte(99) {})
        File.WriteAllText(Path.Combine(mPhone.Phone, "Books", "Books.plist"), DevicePagePhone.Plist("<key>Books</key><array><dict><key>Name</key><string>Novel</string><key>Path</key><string>novel.epub</string></dict></array>"))
        Library()
        ' Opening the Books node lists it.
        Tree.SelectedNode = Tree.Nodes("Books")
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal({"Novel"}, Titles())
        Assert.True(CBool(Grid.Rows(0).Cells(0).Value))
    End Sub
End Class
