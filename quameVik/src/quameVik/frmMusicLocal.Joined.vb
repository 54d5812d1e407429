Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What the local music list's pieces (several versions of one page) call and none holds: its
''' constructors, the one grid, player, library manager and device music page they each name in
''' their own way, the toolbar and status helpers, and the player's handlers.
''' </summary>
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    Private mPlayer As IPluginPlayer
    Private mManage As MusicManage
    ''' <summary>The device music page's node of the local songs (shows the library being synced).</summary>
    Private m_LocalNode As tbTreeNode
    ''' <summary>Songs the running scan took in, handed to the grid a few at a time.</summary>
    Private _tempMusicInfoList As New List(Of MusicInfo)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        CreateMusicGrid()
        mMusicDB = MusicDB.Instance()
        mgr = MusicManage.Instance()
        mMusicDelHandler = AddressOf RaiseMusicDel
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        Me.New()
        mApplication = application
        mDevice = device
    End Sub

    ''' <summary>The list's one grid: each piece names it in its own way.</summary>
    Private Sub CreateMusicGrid()
        Dim grid As New tbDataGridViewEx()
        grid.Dock = DockStyle.Fill
        dgvMusicLocal = grid
        dgViewMusic = grid
        dgvList = grid
        dgvMusic = grid
    End Sub

    ''' <summary>The program's player: each piece names it in its own way.</summary>
    Private Property m_Player As IPluginPlayer
        Get
            Return mPlayer
        End Get
        Set(ByVal value As IPluginPlayer)
            mPlayer = value
            _playerWindows = value
            m_mplsPlayer = value
            mLocalMusicPlayer = value
            iPlayer = value
        End Set
    End Property

    ''' <summary>The library's manager: each piece names it in its own way.</summary>
    Private Property mgr As MusicManage
        Get
            Return mManage
        End Get
        Set(ByVal value As MusicManage)
            mManage = value
            mMusicManage = value
        End Set
    End Property

    ''' <summary>The abort button's flag (mStopLoad) under the name the scan's progress reads it.</summary>
    Private Property m_blnCancel As Boolean
        Get
            Return mStopLoad
        End Get
        Set(ByVal value As Boolean)
            mStopLoad = value
        End Set
    End Property

    ''' <summary>The menu of the add button (import files or a folder).</summary>
    Private ReadOnly Property cmsAddMusic As tbContextMenuStrip
        Get
            Return cmsImport
        End Get
    End Property

    ''' <summary>The loading panel's text.</summary>
    Private ReadOnly Property lblLoadingText As Label
        Get
            Return lblLoading
        End Get
    End Property

    ''' <summary>The list's layout: the grid and, below it, the message row.</summary>
    Private ReadOnly Property pnlRight As TableLayoutPanel
        Get
            Return tlpMusic
        End Get
    End Property

    ''' <summary>The device's music page the list hands songs and the album image to.</summary>
    Public Sub SetMusicForm(ByVal form As frmMusic)
        mLocalMusiclist = form
        mFrmMusic = form
        m_LocalNode = Nothing
        If form IsNot Nothing Then
            m_LocalNode = form.tvwDevice.Nodes("Local" & SharePodLib.Parsers.iTunesDB.MediaType.Audio.ToString())
        End If
    End Sub

    Private Sub RaiseMusicDel(ByVal sender As Object, ByRef list As List(Of String))
        RaiseEvent MusicDel(sender, list)
    End Sub

#Region "Toolbar and status"

    Private Sub SetLoadingStatus(ByVal show As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanHandler(AddressOf SetLoadingStatus), show)
            Return
        End If
        pnlLoading.Visible = show
        If show Then pnlLoading.BringToFront()
    End Sub

    ''' <summary>Joins the toolbar's, menus' and loader's events to the list's handlers.</summary>
    Private Sub InitToolbar()
        RemoveHandler btnAddMusic.Click, AddressOf btnAddMusic_Click
        AddHandler btnAddMusic.Click, AddressOf btnAddMusic_Click
        RemoveHandler tsmiImportFiles.Click, AddressOf btnAddFile_Click
        AddHandler tsmiImportFiles.Click, AddressOf btnAddFile_Click
        RemoveHandler tsmiImportFolder.Click, AddressOf btnAddFolder_Click
        AddHandler tsmiImportFolder.Click, AddressOf btnAddFolder_Click
        RemoveHandler btnImportMusic.Click, AddressOf btnAddFile_Click
        AddHandler btnImportMusic.Click, AddressOf btnAddFile_Click
        RemoveHandler btnImportMusicFolders.Click, AddressOf btnAddFolder_Click
        AddHandler btnImportMusicFolders.Click, AddressOf btnAddFolder_Click
        RemoveHandler btnRefresh.Click, AddressOf btnRefresh_Click
        AddHandler btnRefresh.Click, AddressOf btnRefresh_Click
        RemoveHandler btnImportTo.Click, AddressOf tsmiSyncToDevice_Click
        AddHandler btnImportTo.Click, AddressOf tsmiSyncToDevice_Click
        RemoveHandler btnRingMaker.Click, AddressOf tsmiRingstoneMaker_Click
        AddHandler btnRingMaker.Click, AddressOf tsmiRingstoneMaker_Click
        RemoveHandler btnAbrot.Click, AddressOf btnAbrot_Click
        AddHandler btnAbrot.Click, AddressOf btnAbrot_Click
        RemoveHandler lblGetRingtones.Click, AddressOf lblGetRingtones_Click
        AddHandler lblGetRingtones.Click, AddressOf lblGetRingtones_Click
        RemoveHandler tsmiAll.Click, AddressOf tsmiAll_Click
        AddHandler tsmiAll.Click, AddressOf tsmiAll_Click
        RemoveHandler tsmiTitle.Click, AddressOf tsmiTitle_Click
        AddHandler tsmiTitle.Click, AddressOf tsmiTitle_Click
        RemoveHandler tsmiArtist.Click, AddressOf tsmiArtist_Click
        AddHandler tsmiArtist.Click, AddressOf tsmiArtist_Click
        RemoveHandler tsmiAlbum.Click, AddressOf tsmiAlbum_Click
        AddHandler tsmiAlbum.Click, AddressOf tsmiAlbum_Click
        RemoveHandler txtSearch.TextChangedByTimer, AddressOf SearchByCheckedType
        AddHandler txtSearch.TextChangedByTimer, AddressOf SearchByCheckedType
        RemoveHandler txtSearch.ClearClick, AddressOf SearchByCheckedType
        AddHandler txtSearch.ClearClick, AddressOf SearchByCheckedType
        RemoveHandler pnlTop.Resize, AddressOf OnButtonsResize
        AddHandler pnlTop.Resize, AddressOf OnButtonsResize
        RemoveHandler bgwLoad.DoWork, AddressOf bgwLoad_DoWork
        AddHandler bgwLoad.DoWork, AddressOf bgwLoad_DoWork
        RemoveHandler bgwLoad.RunWorkerCompleted, AddressOf bgwLoad_RunWorkerCompleted
        AddHandler bgwLoad.RunWorkerCompleted, AddressOf bgwLoad_RunWorkerCompleted
    End Sub

    ''' <summary>The abort button shows while a scan of the library runs.</summary>
    Private Sub SetProgressStatus(ByVal running As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanHandler(AddressOf SetProgressStatus), running)
            Return
        End If
        btnAbrot.Visible = running
    End Sub

    Private Sub SetAnalysisStatus(ByVal running As Boolean)
        SetProgressStatus(running)
    End Sub

    ''' <summary>Songs are being taken into the list (the page tells whoever follows ImportFilesing).</summary>
    Private Sub SetImportStatus(ByVal importing As Boolean)
        _musicImporting = If(importing, 1, 0)
        If importing Then RaiseEvent ImportFilesing(Me, EventArgs.Empty)
    End Sub

    Private Sub SetStatusText(ByVal text As String)
        ProecessLabel(text)
    End Sub

    Private Sub ShowStatusText(ByVal text As String)
        ProecessLabel(text)
    End Sub

    ''' <summary>The list's count, length and size, shown on the device music page.</summary>
    Private Sub ChangeTitleMusicCount()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadingHandler(AddressOf ChangeTitleMusicCount))
            Return
        End If
        RefreshInformation()
    End Sub

    Private Delegate Sub ThreadingHandler()

    ''' <summary>The rows' numbers after rows went: 1, 2, 3 ... in grid order.</summary>
    Private Sub ReNumberIndex()
        If Not dgvMusic.Columns.Contains("Index") Then Return
        For i As Integer = 0 To dgvMusic.Rows.Count - 1
            dgvMusic.Rows(i).Cells("Index").Value = i + 1
        Next
    End Sub

    ''' <summary>Lyrics were found for a song of the list: the bar shows lyrics.</summary>
    Private Sub CheckHaveCollect(ByVal hasLyrics As Boolean)
        If hasLyrics AndAlso Not tbPlayer.tbShowLRC Then
            tbPlayer.tbShowLRC = True
        End If
    End Sub

#End Region

#Region "Loading"

    ''' <summary>Takes the library's manager and fills the list from the library.</summary>
    Private Sub InitMusicLibray()
        InitMusicManage()
        StartLoad()
    End Sub

    ''' <summary>The library could not be read: its watched folders are scanned again.</summary>
    Private Sub DoSync()
        If mgr Is Nothing Then mgr = MusicManage.Instance()
        mgr.RefreshMusic()
    End Sub

    Private Sub LoadMusicList()
        StartLoad()
    End Sub

    ''' <summary>After a scan: the list's search is applied again, to the new rows too.</summary>
    Private Sub RefreshMusicList()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadingHandler(AddressOf RefreshMusicList))
            Return
        End If
        SearchByCheckedType(Me, EventArgs.Empty)
    End Sub

    Private Sub AnalyseProgressHandler(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        MusicAnalysis_CurrentHadler(sender, e)
    End Sub

    Private Sub MusicAddFolders(ByVal folders As List(Of String))
        AddFolder(folders)
    End Sub

    Private Sub DeleteSelectedMusic()
        DeleteMusic()
    End Sub

    Private Sub pnlNoMusic_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        dgvMusic_DragEnter(sender, e)
    End Sub

    Private Sub pnlNoMusic_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        dgvMusic_DragDrop(sender, e)
    End Sub

    ''' <summary>The grid's drop: the files are added to the list.</summary>
    Private Sub OnGridDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        dgvMusic_DragDrop(sender, e)
    End Sub

    ''' <summary>The grid's drag-over: the selected songs are dragged out.</summary>
    Private Sub OnGridDragOver(ByVal sender As Object, ByVal e As DragEventArgs)
        dgvMusic_DragOver(sender, e)
    End Sub

    ''' <summary>The grid's tip over a cell button.</summary>
    Private Sub OnGridCellButtonMouseStay(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        dgvMusic_CellButtonMouseStay(sender, e)
    End Sub

#End Region

#Region "Delete"

    ''' <summary>The delete runs: the loading panel shows (its text is the step).</summary>
    Private Sub SetDeleteBusy(ByVal busy As Boolean)
        SetLoadingStatus(busy)
    End Sub

    Private Sub SetLoadingText(ByVal text As String)
        SetLbText(lblLoading, text)
    End Sub

    ''' <summary>The list's count after the delete.</summary>
    Private Sub UpdateMusicCount()
        ChangeTitleMusicCount()
    End Sub

    ''' <summary>After a delete (or its cancel): delete is offered while the list holds songs.</summary>
    Private Sub UpdateDeleteButton()
        btnDelete.Enabled = dgvMusic.Rows.Count > 0
    End Sub

    ''' <summary>The end of a caught failure: the error state is cleared.</summary>
    Private Shared Sub ClearErrorState()
        Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
    End Sub

    ''' <summary>The delete handler's call of the list's delete.</summary>
    Private Shared Sub CallDeleteMusic(ByVal form As frmMusicLocal)
        form.DeleteMusic()
    End Sub

    ''' <summary>The edit menu's call of the song editor.</summary>
    Private Shared Sub CallEditMusicInfo(ByVal form As frmMusicLocal)
        form.EditMusicInfo()
    End Sub

    ''' <summary>The library's watched folders are scanned again.</summary>
    Private Shared Sub RefreshLibrary(ByVal manage As MusicManage)
        manage.RefreshMusic()
    End Sub

    Private Sub EditMusicInfo()
        ShowMusicInfo()
    End Sub

    ''' <summary>The path of a deleted song as the status shows it (an escaped address decoded).</summary>
    Private Function DecodeFilePath(ByVal filePath As String) As String
        Return Uri.UnescapeDataString(If(filePath, ""))
    End Function

#End Region

#Region "Player"

    Private Function GetIcon(ByVal device As iPhoneDevice) As Image
        Return GetProductImage(device)
    End Function

    Private Sub ActivateRow(ByVal index As Integer, ByVal isNew As Boolean)
        lvDynamicReadFile_ItemActivate(index, isNew)
    End Sub

    ''' <summary>Plays the row's song: from its start when it is new, else the current one goes on.</summary>
    Private Sub SelectPlayer(ByVal index As Integer, ByVal play As Boolean)
        lvDynamicReadFile_ItemActivate(index, play)
    End Sub

    ''' <summary>A cell's value as text (empty for none).</summary>
    Private Function CStrEx(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        Return CStr(value)
    End Function

    Private Function BTypeCast2Text(ByVal value As Object) As String
        Return CStrEx(value)
    End Function

    Private Sub PlayPrevious(ByVal player As IPluginPlayer)
        player.Previous()
    End Sub

    Private Sub StopPlayer(ByVal player As IPluginPlayer)
        player.Stop()
    End Sub

    ''' <summary>Plays the song from the list's play list (it is added when the list lacks it).</summary>
    Private Sub PlayMusic(ByVal player As IPluginPlayer, ByVal info As MusicInfo)
        Dim list As Playlist = player.GetUserPlaylist(Me.Name)
        If list Is Nothing Then list = player.AddUserPlaylist(Me.Name)
        If Not list.Contains(info.FilePath) Then list.Add(info.FilePath)
        player.CurrentUserPlaylist = list
        player.PlaySource = PlaySource.PlayList
        player.Play(list.GetIndex(info.FilePath))
    End Sub

    ''' <summary>A ringtone of the list that plays stops.</summary>
    Private Sub StopCurrentRingtone()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadingHandler(AddressOf StopCurrentRingtone))
            Return
        End If
        If IsOwnPlaylist() AndAlso m_Player.PlayState = WMPPlayState.wmppsPlaying Then
            m_Player.Stop()
        End If
    End Sub

    ''' <summary>Whether the player plays the list's own play list (the page follows only that).</summary>
    Private Function IsOwnPlaylist() As Boolean
        Return m_Player IsNot Nothing AndAlso m_Player.CurrentUserPlaylist IsNot Nothing AndAlso m_Player.CurrentUserPlaylist.Name = Me.Name
    End Function

    ''' <summary>
    ''' A song of the list is about to play: the player is given its song (the row's, else read
    ''' from the file), which the bar then shows.
    ''' </summary>
    Private Sub WMPPlayer_PlayStartBefore(ByVal sender As Object, ByVal e As MediaUrlEventArgs)
        If Not IsOwnPlaylist() OrElse Not File.Exists(e.PlayUrl) Then Return
        Dim info As MusicInfo = Nothing
        For Each row As DataGridViewRow In dgvMusic.Rows
            Dim rowInfo As MusicInfo = GetMusicInfoOfRow(row)
            If rowInfo IsNot Nothing AndAlso String.Equals(rowInfo.FilePath, e.PlayUrl, StringComparison.OrdinalIgnoreCase) Then
                info = rowInfo
                Exit For
            End If
        Next
        m_Player.CurrentMp3Info = If(info, New MusicInfo(e.PlayUrl))
    End Sub

    Private Sub Player_CurrentMediaChange(ByVal sender As Object, ByVal e As MediaChangedEventArgs)
        If Not IsOwnPlaylist() Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(Of MediaChangedEventArgs)(AddressOf Player_CurrentMediaChange), sender, e)
            Return
        End If
        LocalMusicPlayEndEvent(sender, e)
    End Sub

    Private Sub playerTimer_Tick(ByVal sender As Object, ByVal e As MediaPlayPositionChangedEventArgs)
        If Not IsOwnPlaylist() Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(Of MediaPlayPositionChangedEventArgs)(AddressOf playerTimer_Tick), sender, e)
            Return
        End If
        LocalMusicPlayerStatechange(sender, e)
    End Sub

    Private Sub WMPPlayer_PlayStateChange(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)
        If Not IsOwnPlaylist() Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(Of MediaPlayStateChangedEventArgs)(AddressOf WMPPlayer_PlayStateChange), sender, e)
            Return
        End If
        LocalMusicMediaStatechange(sender, e)
    End Sub

#End Region

#Region "Songs and device"

    ''' <summary>The song's tags are read again before its cover is replaced.</summary>
    Private Sub GetMusicImageAndSync(ByVal info As MusicInfo)
        info.Reload()
    End Sub

    ''' <summary>The edited song's cover (with its tags) is saved; with changeAlbum, for its whole album.</summary>
    Private Sub SetAlbum(ByVal img As Image, ByVal showMessage As Boolean, ByVal info As MusicInfo, ByVal changeAlbum As Boolean)
        UpdateFileInfo_Pic(img, showMessage, info, changeAlbum)
    End Sub

    ''' <summary>The edited song's tags go to the library and, when asked, to its row.</summary>
    Private Sub UpdateMusicRow(ByVal info As MusicInfo, ByVal updateRow As Boolean)
        mMusicDB.Update_MusicInfo_Mp3Info(info)
        If updateRow Then ModMuisc(Me, info)
    End Sub

    ''' <summary>Songs go to the phones whose music library the program writes (iPhone, iPad, iPod).</summary>
    Protected Overridable Function AllowSyncToDevice(ByVal productType As String) As Boolean
        If String.IsNullOrEmpty(productType) Then Return False
        Return productType.StartsWith("iPhone", StringComparison.OrdinalIgnoreCase) OrElse _
            productType.StartsWith("iPad", StringComparison.OrdinalIgnoreCase) OrElse _
            productType.StartsWith("iPod", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>A ringtone counts on its node while its file is there.</summary>
    Private Function CheckRingtone(ByVal music As MusicInfo) As Boolean
        Return music.MediaKind = Media_Kind.Ringtone AndAlso music.FileExist
    End Function

#End Region

End Class

''' <summary>The local music list's rows and its node on the device music page.</summary>
Public Module MusicLocalRows

    ''' <summary>The song a row of the list shows (its Tag), or Nothing.</summary>
    Public Function GetMusicInfoOfRow(ByVal row As DataGridViewRow) As MusicInfo
        Return TryCast(row.Tag, MusicInfo)
    End Function

    ''' <summary>The node shows whether the local library is being synced.</summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetLocalNodeInSync(ByVal node As tbTreeNode, ByVal inSync As Boolean)
        node.InSync = inSync
    End Sub

End Module

''' <summary>Checks of file paths the lists take.</summary>
Public Class clsFilePath

    ''' <summary>Whether the text is a usable path of a local file: not empty, rooted, with no character a path can't hold.</summary>
    Public Shared Function IsValidLocalPath(ByVal filePath As String) As Boolean
        If String.IsNullOrEmpty(filePath) Then Return False
        If filePath.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then Return False
        Return Path.IsPathRooted(filePath)
    End Function

End Class

End Namespace
