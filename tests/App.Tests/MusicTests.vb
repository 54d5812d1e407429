Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Threading
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

' The music page, the player and the lyrics over small MP3 files made here: each test does one
' job through the program's own classes.
Public Class MusicTests
    Implements IDisposable

    Private ReadOnly mRoot As String = Path.Combine(Path.GetTempPath(), "music-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mOldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private ReadOnly mApp As New MainWindowStandIn()
    Private ReadOnly mForms As New List(Of Form)

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase Or BindingFlags.FlattenHierarchy

    ' The main window as the music page sees it: its tree, language, player and music library.
    Private Class MainWindowStandIn
        Inherits RealProxy
        Implements IRemotingTypeInfo
        Public ReadOnly Tree As New tbTreeView()
        Public ReadOnly Lang As New LanguageInterface(Folder.LangFolder, CultureInfo.GetCultureInfo("zh-CN"))
        Public Player As PluginPlayer
        Public Manager As PluginMusicManager
        Public Sub New()
            MyBase.New(GetType(IApplication))
        End Sub
        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName
        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(IApplication))
        End Function
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.Name = "get_MainTreeView" OrElse m.Name = "get_tbPluginTreeView" Then
                result = Tree
            ElseIf m.Name = "get_Language" Then
                result = Lang
            ElseIf m.Name = "get_SelectedNode" Then
                result = Tree.SelectedNode
            ElseIf m.Name = "get_StatusLabel" Then
                result = New Label()
            ElseIf m.Name = "GetService" AndAlso GetType(IPluginPlayer).IsAssignableFrom(CType(c.Args(0), Type)) Then
                result = Player
            ElseIf m.Name = "GetService" AndAlso CType(c.Args(0), Type).IsAssignableFrom(GetType(PluginMusicManager)) Then
                result = Manager
            ElseIf m.Name = "GetService" AndAlso CType(c.Args(0), Type) Is GetType(PluginLyrics) Then
                result = New PluginLyrics(App)
            ElseIf m.ReturnType Is GetType(tbButton) Then
                result = New tbButton()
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

    Public Sub New()
        Directory.CreateDirectory(mRoot)
        ' The settings file and the music library go under XDG_DATA_HOME: a temp folder here.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(mRoot, "data"))
        MusicDB.Instance().Dispose()
        mApp.Player = New PluginPlayer(mApp.App)
        mApp.Manager = New PluginMusicManager(mApp.App)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mApp.Player.Stop()
        For Each f As Form In mForms
            f.Close()
            f.Dispose()
        Next
        MusicDB.Instance().Dispose()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mOldData)
        Try
            Directory.Delete(mRoot, True)
        Catch ex As IOException
        End Try
    End Sub

    ' An MP3 of silent MPEG-1 layer III frames (128 kbit/s, 44.1 kHz, 417 bytes, 1152 samples
    ' each) with its title, artist and album written into its tags.
    Private Function MakeMp3(ByVal name As String, ByVal frames As Integer, ByVal title As String, ByVal artist As String, ByVal album As String) As String
        Return MakeMp3In(mRoot, name, frames, title, artist, album)
    End Function

    Friend Shared Function MakeMp3In(ByVal folder As String, ByVal name As String, ByVal frames As Integer, ByVal title As String, ByVal artist As String, ByVal album As String) As String
        Dim file As String = Path.Combine(folder, name)
        Using s As New FileStream(file, FileMode.Create)
            For i As Integer = 1 To frames
                Dim frame(416) As Byte
                frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H0
                s.Write(frame, 0, frame.Length)
            Next
        End Using
        Using f As TagLib.File = TagLib.File.Create(file)
            f.Tag.Title = title
            f.Tag.Performers = New String() {artist}
            f.Tag.Album = album
            f.Save()
        End Using
        Return file
    End Function

    Friend Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(target)
            ' a WithEvents field is a property
            Dim p As PropertyInfo = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(target, Nothing)
            t = t.BaseType
        End While
        Return Nothing
    End Function

    ' The all-music page as funcMusic makes it, shown (it lists songs only while visible).
    Private Function MusicPage() As BaseMusicForm
        If mApp.Tree.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST) Is Nothing Then mApp.Tree.Nodes.Add(BaseMusicForm.ALL_MUSIC_PLAY_LIST, "all")
        Dim page As New BaseMusicForm(mApp.App, CType(10000, FunctionKey), BaseMusicForm.ALL_MUSIC_PLAY_LIST, MusicDB.Instance(), True)
        Dim host As New Form()
        Utility.AddForm2Panel(page, host)
        host.Show()
        mApp.Tree.SelectedNode = mApp.Tree.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        mForms.Add(host)
        Return page
    End Function

    Friend Shared Function Grid(ByVal page As BaseMusicForm) As DataGridView
        Return CType(Member(page, "dgvMusic"), DataGridView)
    End Function

    Friend Shared Function Column(ByVal page As BaseMusicForm, ByVal name As String) As List(Of String)
        Return Grid(page).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).Value & "")).ToList()
    End Function

    ' The folder is taken into the library (watched) and scanned; the all-music page shows it.
    Private Function ImportAndList() As BaseMusicForm
        mApp.Manager.FirstImportMusic(New List(Of FolderInfo) From {New FolderInfo("Test", mRoot)})
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do While mApp.Manager.SubThreadRunning() AndAlso DateTime.Now < until
            Thread.Sleep(50)
        Loop
        Dim page As BaseMusicForm = MusicPage()
        page.ReloadAllMusic(False)
        Return page
    End Function

    Private Shared Sub Invoke(ByVal page As BaseMusicForm, ByVal method As String, ByVal ParamArray args As Object())
        GetType(BaseMusicForm).GetMethod(method, Flags).Invoke(page, args)
    End Sub

    <Fact>
    Public Sub WatchedFolderIsScannedIntoTheLibraryAndListed()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim first As String = MakeMp3("a.mp3", 20, "Song A " & tag, "Artist " & tag, "Album " & tag)
        MakeMp3("b.mp3", 20, "Song B " & tag, "Artist " & tag, "Album " & tag)

        Dim page As BaseMusicForm = ImportAndList()
        Assert.Contains("Song A " & tag, Column(page, "Title"))
        Assert.Contains("Song B " & tag, Column(page, "Title"))
        Dim row As Integer = Column(page, "FilePath").IndexOf(first)
        Assert.True(row >= 0)
        Assert.Equal("Artist " & tag, CStr(Grid(page).Rows(row).Cells("Artist").Value))
        Assert.Equal("Album " & tag, CStr(Grid(page).Rows(row).Cells("Album").Value))
        ' the page's play list follows the grid
        Assert.Contains(first, mApp.Player.GetUserPlaylist(BaseMusicForm.ALL_MUSIC_PLAY_LIST).Urls)
    End Sub

    <Fact>
    Public Sub SearchShowsTheRowsThatMatchAndSelectionCanBeInverted()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        MakeMp3("a.mp3", 10, "Alpha " & tag, "X", "Y")
        MakeMp3("b.mp3", 10, "Beta " & tag, "X", "Y")
        Dim page As BaseMusicForm = ImportAndList()

        Dim search As Object = Member(page, "txtSearch")
        search.Text = "beta " & tag
        Invoke(page, "DoSearch", page, EventArgs.Empty)
        Dim visible As List(Of String) = Grid(page).Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells("Title").Value)).ToList()
        Assert.Equal(New String() {"Beta " & tag}, visible.ToArray())

        ' select all and invert take only the rows shown
        Invoke(page, "DoAllSelect", page, EventArgs.Empty)
        Assert.Equal(1, Grid(page).SelectedRows.Count)
        Invoke(page, "DoSelectReverse", page, EventArgs.Empty)
        Assert.Equal(0, Grid(page).SelectedRows.Count)

        ' searching by singer (chosen in the search menu) matches the artist alone
        Invoke(page, "tmsiArtist_Click", page, EventArgs.Empty)
        search.Text = "x"
        Invoke(page, "DoSearch", page, EventArgs.Empty)
        Assert.Equal(2, Grid(page).Rows.Cast(Of DataGridViewRow)().Count(Function(r) r.Visible))
    End Sub

    <Fact>
    Public Sub DeleteFromDiskRemovesTheFileAndItsRecord()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim gone As String = MakeMp3("gone.mp3", 10, "Gone " & tag, "X", "Y")
        Dim page As BaseMusicForm = ImportAndList()
        ' the music tree's nodes hold their category (funcMusic.OnInitMusicTreeNode)
        mApp.Tree.SelectedNode.Tag = New CategoryInfo()
        Dim rowIndex As Integer = Column(page, "FilePath").IndexOf(gone)
        Grid(page).ClearSelection()
        Grid(page).Rows(rowIndex).Selected = True

        Invoke(page, "DeleteFromDisk_EX")

        Assert.False(IO.File.Exists(gone))
        page.ReloadAllMusic(False)
        Assert.DoesNotContain(gone, Column(page, "FilePath"))
    End Sub

    ' Choosing a song whose file is gone takes that song out; the selection moving on while its
    ' row goes takes no further song with it (one nested delete per gone song overflowed the stack).
    <Fact>
    Public Sub ChoosingASongWhoseFileIsGoneTakesOnlyThatSongOut()
        Dim files As New List(Of String)
        For i As Integer = 0 To 3
            files.Add(MakeMp3("gone" & i & ".mp3", 10, "Gone " & i, "X", "Y"))
        Next
        Dim page As BaseMusicForm = ImportAndList()
        Dim deleted As New List(Of String)
        AddHandler page.MusicDel, Sub(sender As Object, ByRef list As List(Of String))
                                      deleted.AddRange(list)
                                      page.DelMuisc(Nothing, list)
                                  End Sub
        files.ForEach(AddressOf IO.File.Delete)
        Grid(page).ClearSelection()
        ' (row 0 is the song shown since the list was made)
        Grid(page).Rows(1).Selected = True

        Assert.Equal(1, deleted.Count)
        Assert.Equal(3, Grid(page).Rows.Count)
    End Sub

    ' A folder dropped on the local music list (quameVik.frmMusicLocal) takes its songs into the
    ' library.
    <Fact>
    Public Sub FolderDroppedOnTheLocalMusicListTakesItsSongsIn()
        Dim folder As String = Path.Combine(mRoot, "dropped")
        Directory.CreateDirectory(folder)
        Dim song As String = MakeMp3In(folder, "d.mp3", 10, "Dropped", "X", "Y")
        Dim list As New quameVik.frmMusicLocal(mApp.App, Nothing)
        mForms.Add(list)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {folder})
        GetType(quameVik.frmMusicLocal).GetMethod("dgvMusic_DragDrop", Flags).Invoke(list, New Object() {list, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do While MusicManage.Instance().SubThreadRunning() AndAlso DateTime.Now < until
            Thread.Sleep(50)
        Loop
        Assert.Contains(song, MusicDB.Instance().GetAll_MusicInfo(folders:=folder).Select(Function(m) m.FilePath))
    End Sub

    <Fact>
    Public Sub PlayerTakesLengthFromTheFileAndPositionRunsWhilePlaying()
        ' 76 frames of 1152 samples at 44.1 kHz: 1.985 s
        Dim file As String = MakeMp3("len.mp3", 76, "Len", "A", "B")
        Dim list As Playlist = mApp.Player.AddUserPlaylist("len")
        list.Add(file)
        mApp.Player.CurrentUserPlaylist = list

        mApp.Player.Play(0)
        Assert.Equal(WMPPlayState.wmppsPlaying, mApp.Player.PlayState)
        Assert.Equal(76 * 1152 / 44100.0, mApp.Player.CurrentMedia.duration, 3)
        Assert.Equal("00:01", mApp.Player.CurrentMedia.durationString)
        Thread.Sleep(400)
        Dim pos As Double = mApp.Player.CurrentPosition
        Assert.InRange(pos, 0.3, 1.5)

        mApp.Player.Pause()
        Dim paused As Double = mApp.Player.CurrentPosition
        Thread.Sleep(200)
        Assert.Equal(paused, mApp.Player.CurrentPosition, 3)
        ' seek (the player bar's slider)
        mApp.Player.tbProgressValue = 1
        Assert.Equal(1.0, mApp.Player.CurrentPosition, 3)
    End Sub

    Private Function ThreeSongList(ByVal frames As Integer) As Playlist
        Dim list As Playlist = mApp.Player.AddUserPlaylist("three")
        list.Clear()
        For i As Integer = 0 To 2
            list.Add(MakeMp3("s" & i & ".mp3", frames, "S" & i, "A", "B"))
        Next
        mApp.Player.CurrentUserPlaylist = list
        Return list
    End Function

    <Fact>
    Public Sub NextAndPreviousFollowTheList()
        Dim list As Playlist = ThreeSongList(40)
        mApp.Player.PlayMode = UserPlayMode.OrderPlay
        mApp.Player.Play(0)
        mApp.Player.Next()
        Assert.Equal(1, mApp.Player.CurrentMediaIndex)
        Assert.Equal(list.Urls(1), mApp.Player.CurrentMedia.sourceURL)
        mApp.Player.Previous()
        mApp.Player.Previous()
        ' asked by the user the list wraps
        Assert.Equal(2, mApp.Player.CurrentMediaIndex)
    End Sub

    ' Plays the last song of three (a few frames long) and waits for what the player does at its end.
    Private Function IndexAfterLastEnds(ByVal mode As UserPlayMode) As Integer
        ThreeSongList(3)
        mApp.Player.PlayMode = mode
        Dim changed As Boolean = False
        Dim handler As EventHandler(Of MediaChangedEventArgs) = Sub(s, e) changed = True
        mApp.Player.Play(2)
        AddHandler mApp.Player.CurrentMediaChange, handler
        Dim until As DateTime = DateTime.Now.AddSeconds(5)
        Do While Not changed AndAlso mApp.Player.PlayState = WMPPlayState.wmppsPlaying AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(20)
        Loop
        RemoveHandler mApp.Player.CurrentMediaChange, handler
        Return If(mApp.Player.PlayState = WMPPlayState.wmppsStopped, -1, mApp.Player.CurrentMediaIndex)
    End Function

    <Fact>
    Public Sub AtTheEndThePlayModeDecides()
        Assert.Equal(-1, IndexAfterLastEnds(UserPlayMode.OrderPlay))
        Assert.Equal(0, IndexAfterLastEnds(UserPlayMode.LoopPlay))
        Assert.Equal(2, IndexAfterLastEnds(UserPlayMode.SingleCycle))
    End Sub

    <Fact>
    Public Sub TagsEditedInTheInfoFormAreSavedToTheFile()
        Dim file As String = MakeMp3("edit.mp3", 20, "Old title", "Old artist", "Old album")
        Dim page As BaseMusicForm = MusicPage()
        Dim infoForm As MusicBaseInfoForm = CType(Member(page, "mBaseInfoForm"), MusicBaseInfoForm)
        infoForm.SetMusicInfo(New MusicInfo(file))
        ' (late bound: the boxes' own Text)
        Dim box As Object = Member(infoForm, "txtTitle")
        box.Text = "New title"
        box = Member(infoForm, "txtAitist")
        box.Text = "New artist"
        box = Member(infoForm, "txtAlbum")
        box.Text = "New album"

        infoForm.SaveMp3Tag()

        Dim back As New MusicInfo(file)
        Assert.Equal("New title", back.Title)
        Assert.Equal("New artist", back.Artist)
        Assert.Equal("New album", back.Album)

        ' Songs shown one after another, with a cover and without: the picture shown for a song
        ' without one stays whole.
        Dim covered As String = MakeMp3("cover.mp3", 10, "Cover", "A", "B")
        Using f As TagLib.File = TagLib.File.Create(covered), png As New MemoryStream(), bmp As New System.Drawing.Bitmap(8, 8)
            bmp.Save(png, System.Drawing.Imaging.ImageFormat.Png)
            f.Tag.Pictures = {New TagLib.Picture(New TagLib.ByteVector(png.ToArray()))}
            f.Save()
        End Using
        For Each song As String In {covered, file, covered, file}
            infoForm.SetMusicInfo(New MusicInfo(song))
        Next
        Assert.True(CType(Member(infoForm, "pbAlbum"), PictureBox).Image.Width > 0)
    End Sub

    <Fact>
    Public Sub LrcIsParsedAndTheLineOfTheTimeIsPlayed()
        Dim lrc As String = Path.Combine(mRoot, "song.lrc")
        IO.File.WriteAllText(lrc, "[ti:Song]" & vbLf & "[ar:Singer]" & vbLf & "[00:01.00]one" & vbLf & "[00:03.50][00:07.00]two" & vbLf & "[00:05.00]three" & vbLf)
        Dim parsed As quameVik.LyricsAnalysis = quameVik.LyricsAnalysis.FromFile(lrc)
        Assert.Equal("Song", parsed.Title)
        Assert.Equal("Singer", parsed.Artist)
        Assert.Equal(New String() {"one", "two", "three", "two"}, parsed.LrcItems.Where(Function(i) Not i.IsWaiting AndAlso i.Content.Length > 0).Select(Function(i) i.Content).ToArray())
        ' an empty lyrics file has no lines
        Dim empty As String = Path.Combine(mRoot, "empty.lrc")
        IO.File.WriteAllText(empty, "")
        Assert.Empty(quameVik.LyricsAnalysis.FromFile(empty).LrcItems)

        ' the lyrics window with lyrics switched on (as the player's lyrics button stores it)
        IniSetting.SetShowLyrics(True)
        Dim lyricsForm As New frmLyrics(mApp.App)
        mForms.Add(lyricsForm)
        lyricsForm.LyricsChange(lrc, "Song", "Singer")
        lyricsForm.PositionChange(4.2)
        Dim drawing As Object = Member(lyricsForm, "Lyrics")
        Dim played As Integer = CInt(Member(drawing, "mPlayIndex"))
        Dim items As List(Of quameVik.LrcItem) = CType(Member(drawing, "mLyrics"), quameVik.LyricsAnalysis).LrcItems
        Assert.Equal("two", items(played).Content)
        lyricsForm.PositionChange(5.5)
        Assert.Equal("three", items(CInt(Member(drawing, "mPlayIndex"))).Content)
    End Sub

    <Fact>
    Public Sub TheSongEditorsNextButtonHasAnImageLikePrevious()
        Using editor As New quameVik.frmMusicInfo(mApp.App, "music")
            Assert.NotNull(CType(Member(editor, "btnPrev"), tbButton).tbBackgroundImage)
            Assert.NotNull(CType(Member(editor, "btnNext"), tbButton).tbBackgroundImage)
        End Using
    End Sub
End Class
