Imports System.IO
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The music list page's constructors and what its pieces call and do not hold. The pieces come
''' from several versions and name one grid, one player, one music database, one song shown and
''' one set of callbacks differently: the constructor makes each of them once and hands it to
''' every name.
''' </summary>
Partial Public Class BaseMusicForm

#Region "names of the lists"
    ''' <summary>The page (tree node, play list) of all music (the key funcMusic makes it under).</summary>
    Public Const ALL_MUSIC_PLAY_LIST As String = "鬝0101_鬩70_31243_27468员"
    ''' <summary>The page of the songs added last.</summary>
    Public Const RECENTLY_ADDED_PLAY_LIST As String = "String_217608"
    ''' <summary>The page of the songs played last.</summary>
    Public Const RECENTLY_PLAYED_PLAY_LIST As String = "String_217734"
    ''' <summary>The ringtone page (LocalRingtoneForm; its node in the left tree is the one the downloaded page's ringtone button selects).</summary>
    Public Const RINGTONE_PLAY_LIST As String = "RING_DB"
#End Region

    Private mFunctionKey As FunctionKey
    Private mIsDevice As Boolean
    Private mCancelNavigation As Boolean
    Private mDisplaySaveBtn As Boolean
    ''' <summary>True while DelMusic removes rows from the grid.</summary>
    Private mDeletingRows As Boolean
    Private pnlBaseInfo As Panel
    Private tsmiSearch As ToolStripMenuItem

#Region "constructors"
    ''' <summary>A page of the music tree: name is its node's key, db the music database.</summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal name As String, ByVal db As MusicDB, ByVal canDrop As Boolean)
        Me.New(application, functionMappingKey, False)
        Me.Name = name
        SetMusicDB(db)
        mCanDrop = canDrop
        dgvMusic.AllowDrop = canDrop
        mPlayer.AddUserPlaylist(name)
    End Sub

    ''' <summary>A music page of another kind (the ringtones); isDevice: the songs of a device.</summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal isDevice As Boolean)
        Me.InitializeComponent()
        Me.Initialize(functionMappingKey)
        mFunctionKey = functionMappingKey
        mIsDevice = isDevice
        mApplication = application
        Me.Language = application.Language
        Me.TopLevel = False

        ' one grid under every name the pieces use
        dgvMusic = New tbDataGridView()
        dgvMusic.Dock = DockStyle.Fill
        AddHandler dgvMusic.CellFormatting, AddressOf OnStateCellFormatting
        tbPanel1 = dgvMusic
        DataGridView1 = dgvMusic
        dgvRingtone = dgvMusic
        dgView = dgvMusic
        musicGrid = dgvMusic

        ' one player
        Dim player As IPluginPlayer = CType(application.GetService(GetType(IPluginPlayer)), IPluginPlayer)
        mAPlayer = player
        mITunesPlayer = player
        mPlayer = player
        WMPPlayer = player
        _tbWmpPlayerBase = player
        _player = player
        playerPlugin = player
        mRadio = application.Radio
        mRadioPlayer = mRadio

        SetMusicDB(MusicDB.Instance())

        mDeviceManager = CType(application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        mMobileManager = mDeviceManager
        mPluginSineWeibo = CType(application.GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        tSinaBo = mPluginSineWeibo
        mBaseTip = TipsForm.Instanse()
        mTipsForm = mBaseTip
        mCMS = New ContextMenuStrip()
        albumImageTempPath = ""
        mAllowShowRightInfo = True

        ' the callbacks of the other versions raise this page's events
        mMusicDelHandler = AddressOf RaiseMusicDel
        MusicDelCallback = mMusicDelHandler
        m_AddMusicFileHandler = AddressOf RaiseMusicAddFile
        addFileHandler = m_AddMusicFileHandler
        playHandler = AddressOf RaiseWebMusicPlay
        m_GetAlbumImage = AddressOf RaiseMusicMod
        m_SelectAllHandler = AddressOf DoAllSelect
        AddHandler Me.MusicDeleteFromDisk, AddressOf RaiseMusicDel

        ' the song details (the info form) and the web details share the right panel
        pnlBaseInfo = New Panel()
        pnlBaseInfo.Dock = DockStyle.Fill
        pnlRightContainer.Controls.Add(pnlBaseInfo)
        pnlBaseInfo.BringToFront()

        AddHandler btnAllSelect.Click, AddressOf DoAllSelect
        AddHandler txtSearch.TextChangedByTimer, AddressOf DoSearch
        AddHandler txtSearch.SearchTypeClick, AddressOf txtSearch_SearchTypeClick
        AddHandler tsmiAll.Click, AddressOf ResetSearchMatch
        AddHandler tsmiTitle.Click, AddressOf tsmiDownloadName_Click
        AddHandler tmsiArtist.Click, AddressOf tmsiArtist_Click
        AddHandler tsmiAlbum.Click, AddressOf tsmiAlbum_Click
        AddHandler wbMusic.Navigating, AddressOf wbMusic_Navigating
        AddHandler btnMusicInfo.CheckedChanged, AddressOf OnDetailTabChanged
        AddHandler btnWebDetail.CheckedChanged, AddressOf OnDetailTabChanged
        AddHandler btnMakeRingtone.Click, AddressOf tsmiRingstoneMaker_Click
        AddHandler mApplication.MainTreeView.SelectedIndexChanged, AddressOf BaseMusicForm_SelectedIndexChanged
    End Sub

    Private Sub SetMusicDB(ByVal db As MusicDB)
        mMusicDB = db
        myMusicDB = db
        musicDB = db
        _db = db
        matchResultDB = db
        MainDB = db
        Me.db = db
    End Sub

    ''' <summary>The database under the name of the version that called it a business layer.</summary>
    Private ReadOnly Property mMusicBll() As MusicDB
        Get
            Return mMusicDB
        End Get
    End Property

    ''' <summary>The grid under another version's name.</summary>
    Friend ReadOnly Property dgvMain() As tbDataGridView
        Get
            Return dgvMusic
        End Get
    End Property

    Private ReadOnly Property mTipForm() As TipsForm
        Get
            Return mTipsForm
        End Get
    End Property

    ''' <summary>The song the page shows (chosen in the list).</summary>
    Private ReadOnly Property mCurrentMusic() As MusicInfo
        Get
            Return CurrentMusicInfo
        End Get
    End Property
#End Region

#Region "events under other names"
    Private Sub RaiseMusicDel(ByVal sender As Object, ByRef list As List(Of String))
        RaiseEvent MusicDel(Me, list)
    End Sub

    Private Sub RaiseMusicAddFile(ByRef list As List(Of String))
        RaiseEvent MusicAddFile(list)
    End Sub

    Private Sub RaiseWebMusicPlay(ByVal url As String, ByVal info As MusicInfo)
        RaiseEvent WebMusicPlay(url, info)
    End Sub

    Private Sub RaiseMusicMod(ByVal sender As Object, ByVal info As MusicInfo)
        RaiseEvent MusicMod(Me, info)
    End Sub
#End Region

#Region "menus and tool bar"
    ''' <summary>The grid's menu (play, delete from the list) and the grid itself.</summary>
    Private Sub InitMenu()
        InitMusicMenu()
        tsmiPlay = New ToolStripMenuItem()
        AddHandler tsmiPlay.Click, AddressOf OnMenuPlayClick
        tsmiDeleteFromList = New ToolStripMenuItem()
        AddHandler tsmiDeleteFromList.Click, AddressOf OnMenuDeleteFromListClick
        tsmiSearch = New ToolStripMenuItem()
        AddHandler tsmiSearch.Click, AddressOf txtSearch_SearchTypeClick
        AddHandler mRingMenuStrip.Opening, AddressOf OnGridMenuOpening
        dgvmenu = mRingMenuStrip
        menuGrid = mRingMenuStrip
        mContextMenu = mRingMenuStrip
        InitDataGridView(Me.Name)
    End Sub

    ' play and delete from the list come first in the grid's menu
    Private Sub OnGridMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        mRingMenuStrip.Items.Insert(0, tsmiDeleteFromList)
        mRingMenuStrip.Items.Insert(0, tsmiPlay)
    End Sub

    Private Sub OnMenuPlayClick(ByVal sender As Object, ByVal e As EventArgs)
        If dgvMusic.CurrentRow IsNot Nothing Then PlaySong(dgvMusic.CurrentRow.Index)
    End Sub

    Private Sub OnMenuDeleteFromListClick(ByVal sender As Object, ByVal e As EventArgs)
        DeleteFromPlayList_EX()
    End Sub

    Private Sub OnToolBarMainButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        mApplication.MainTreeView.SelectedNode = mApplication.MainTreeView.Nodes(Me.Name)
    End Sub

    Private Sub OnImportFilesClick(ByVal sender As Object, ByVal e As EventArgs)
        AddMusicFile(sender, e)
    End Sub

    Private Sub OnImportFolderClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent MusicFolderAdd(Me, EventArgs.Empty)
    End Sub

    Private Sub OnToolBarExtraClick(ByVal sender As Object, ByVal e As EventArgs)
        songsettingToolStripButton_Click(sender, e)
    End Sub

    ''' <summary>A tool bar item of this page was clicked: the page comes to the front.</summary>
    Private Sub OnMainToolBarItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As tbButton = TryCast(sender, tbButton)
        If item IsNot Nothing AndAlso item.BindingForm Is Me Then Me.BringToFront()
    End Sub

    Private Sub OnDetailTabChanged(ByVal sender As Object, ByVal e As EventArgs)
        pnlBaseInfo.Visible = btnMusicInfo.Checked
        wbMusic.Visible = Not btnMusicInfo.Checked
        If btnWebDetail.Checked Then WebMatchMusicInfo()
    End Sub
#End Region

#Region "the grid"
    ''' <summary>The row of a file (or Nothing).</summary>
    Private Function FindRow(ByVal filePath As String) As DataGridViewRow
        For Each row As DataGridViewRow In dgvMusic.Rows
            If String.Equals(CStr(row.Cells(Win32.MusciFieldIdx.FilePath).Value & ""), filePath, StringComparison.OrdinalIgnoreCase) Then Return row
        Next
        Return Nothing
    End Function

    ''' <summary>The play state shows on the row of the file played; the other rows are ready.</summary>
    Public Sub SetPlayStatus(ByVal strUrl As String, ByVal state As WMPPlayState)
        If InvokeRequired Then
            Invoke(New PlayStatusChangeHandler(AddressOf SetPlayStatus), strUrl, state)
            Return
        End If
        For Each row As DataGridViewRow In dgvMusic.Rows
            If row.IsNewRow Then Continue For
            Dim isThis As Boolean = String.Equals(CStr(row.Cells(Win32.MusciFieldIdx.FilePath).Value & ""), strUrl, StringComparison.OrdinalIgnoreCase)
            row.Cells(Win32.MusciFieldIdx.State).Value = If(isThis, state, WMPPlayState.wmppsReady)
        Next
    End Sub

    ''' <summary>The play state column shows a mark for the song played or paused (nothing for the others).</summary>
    Private Sub OnStateCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        If e.ColumnIndex <> Win32.MusciFieldIdx.State OrElse e.RowIndex < 0 OrElse Not TypeOf e.Value Is WMPPlayState Then Return
        Select Case CType(e.Value, WMPPlayState)
            Case WMPPlayState.wmppsPlaying
                e.Value = ">"
            Case WMPPlayState.wmppsPaused
                e.Value = "||"
            Case Else
                e.Value = ""
        End Select
        e.FormattingApplied = True
    End Sub

    ''' <summary>Selects and shows the row of the file.</summary>
    Public Sub GotoCellByPath(ByVal strPath As String)
        Dim row As DataGridViewRow = FindRow(strPath)
        If row Is Nothing Then Return
        dgvMusic.ClearSelection()
        row.Selected = True
        dgvMusic.CurrentCell = row.Cells(Win32.MusciFieldIdx.Title)
    End Sub

    ''' <summary>The row's song was double-clicked: it plays (isNew) or goes on.</summary>
    Private Sub DoubleClickRow(ByVal index As Integer, ByVal isNew As Boolean)
        If isNew Then
            PlaySong(index)
        ElseIf mPlayer.PlayState = WMPPlayState.wmppsPaused Then
            mPlayer.Play()
        End If
    End Sub

    ''' <summary>Brings this list up: its node of the music tree is selected (the page shows).</summary>
    Public Sub ShowList()
        Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(Me.Name)
        If node IsNot Nothing AndAlso mApplication.MainTreeView.SelectedNode IsNot node Then mApplication.MainTreeView.SelectedNode = node
    End Sub

    Private Function GetPlayListType() As String
        Return Me.Name
    End Function

    ''' <summary>The grid's rows of the selected files are dragged out as a file list.</summary>
    Private Sub Drag(ByVal sender As Object, ByVal e As ItemDragEventArgs)
        DataGridOfMusic_StartDrag(sender, Nothing)
    End Sub

    ''' <summary>Files dragged over the grid are taken (copied into the list).</summary>
    Private Sub dgvMusic_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>The song files dropped (and the songs in dropped folders) are added to the library.</summary>
    Private Sub dgvMusic_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim paths As String() = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If paths Is Nothing Then Return
        Dim files As New List(Of String)
        For Each item As String In paths
            If Directory.Exists(item) Then
                files.AddRange(MusicSearch.SearchMusicFiles(item))
            ElseIf MusicSearch.IsMusicFile(item) Then
                files.Add(item)
            End If
        Next
        If files.Count > 0 AndAlso addFileHandler IsNot Nothing Then addFileHandler.Invoke(files)
    End Sub

    ''' <summary>The search of one column: "Name" (title), "Artist" or "Album".</summary>
    Private Sub DisplayContent(ByVal mode As String)
        Select Case mode
            Case "Artist"
                SearchRows(False, True, False)
            Case "Album"
                SearchRows(False, False, True)
            Case Else
                SearchRows(True, False, False)
        End Select
    End Sub

    ''' <summary>Searches title, artist and album as the flags say (all three: the plain search).</summary>
    Private Shared Sub SearchRowsOf(ByVal form As BaseMusicForm, ByVal searchName As Boolean, ByVal searchSinger As Boolean, ByVal searchAlbum As Boolean)
        form.SearchRows(searchName, searchSinger, searchAlbum)
    End Sub

    Private Sub dataGridRingtone_SelectionChanged()
        dgvMusic_SelectionChanged(dgvMusic, EventArgs.Empty)
    End Sub

    Private Sub UpdateMusicItem(ByVal info As MusicInfo)
        ModMuisc(Me, info)
    End Sub

    Private Sub ProcessRefresh()
        If Me.Name = ALL_MUSIC_PLAY_LIST Then
            ReloadAllMusic(False)
        Else
            iHaveBindData = False
        End If
    End Sub

    ''' <summary>Plays the first song of the list.</summary>
    Private Sub StartButtonClick()
        If dgvMusic.Rows.Count > 0 Then PlaySong(0)
    End Sub

    Private Sub UpdateNodeCount(ByVal node As tbTreeNode, ByVal count As Integer)
        If node IsNot Nothing Then node.NodeCountNumber = CStr(IIf(count > 0, count, ""))
    End Sub

    ''' <summary>The position the player plays at (seconds).</summary>
    Private ReadOnly Property m_glb_back_mp3_playing() As Double
        Get
            Return mPlayer.CurrentPosition
        End Get
    End Property
#End Region

#Region "the song shown"
    ''' <summary>
    ''' Set once a song is chosen in the list: the song goes to the info form (with its save
    ''' button) and to every name the pieces give the song shown.
    ''' </summary>
    Private Property DisplaySaveBtn() As Boolean
        Get
            Return mDisplaySaveBtn
        End Get
        Set(ByVal value As Boolean)
            mDisplaySaveBtn = value
            If CurrentMusicInfo Is Nothing Then Return
            mInfo = CurrentMusicInfo
            mCurrentMusicInfo = CurrentMusicInfo
            shownMusicInfo = CurrentMusicInfo
            CurrentDownloadInfo = CurrentMusicInfo
            mus = CurrentMusicInfo
            If value AndAlso mBaseInfoForm IsNot Nothing Then mBaseInfoForm.SetMusicInfo(CurrentMusicInfo, False)
        End Set
    End Property

    ''' <summary>Shows the song (after a reload) in the info form, from any thread.</summary>
    Private Sub ShowFileInfo()
        If mInfo Is Nothing OrElse mBaseInfoForm Is Nothing Then Return
        If mBaseInfoForm.InvokeRequired Then
            mBaseInfoForm.Invoke(New NoArgumentHandler(AddressOf ShowFileInfo))
            Return
        End If
        mBaseInfoForm.SetMusicInfo(mInfo, True)
    End Sub

    ''' <summary>The info form saved the song's tags (changed: they differ from the file).</summary>
    Private Sub UpdateMusicInfo(ByVal info As MusicInfo, ByVal blnChanged As Boolean, ByVal showMessage As Boolean)
        If info Is Nothing OrElse Not blnChanged Then Return
        SaveMp3Info(info, True, True)
    End Sub

    ''' <summary>The cover of the song's album from the music service.</summary>
    Private Sub LoadAlbumCover()
        If mCurrentMusic Is Nothing Then Return
        Dim url As String = WebUrl.ServerHost & String.Format("/music/cover?artist={0}&album={1}", HttpUtility.UrlEncode(mCurrentMusic.Artist & ""), HttpUtility.UrlEncode(mCurrentMusic.Album & ""))
        Dim image As Image = Common.DownloadImage(url)
        If image Is Nothing Then
            ShowTipForm(Language.GetString("music.cover.notfound"))
            Return
        End If
        UseImage2AlbumImage(image, True, mCurrentMusic, True)
    End Sub

    ''' <summary>Uses an image file as the cover of the song shown.</summary>
    Private Sub UseImageFileIfExists(ByVal imagePath As String, ByVal showMessage As Boolean)
        If File.Exists(imagePath) Then UseImageFromFile(imagePath, showMessage)
    End Sub

    Private Sub UseAsAlbumImage(ByVal image As Image, ByVal showMessage As Boolean, ByVal mp3 As MusicInfo, ByVal checkAlbum As Boolean)
        UseImage2AlbumImage(image, showMessage, mp3, checkAlbum)
    End Sub

    Private Sub UseImageFile(ByVal imagePath As String, ByVal showMessage As Boolean)
        UseImageFromFile(imagePath, showMessage)
    End Sub

    Private Function IsImageEditOK(ByVal e As ImageEditEventArgs) As Boolean
        Return e IsNot Nothing AndAlso e.Result
    End Function

    Private Sub OnArtistImageEdited(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        ArtistImageEdit_Completed(sender, e)
    End Sub

    Private Sub OnAlbumImageEdited(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        AlbumImageEdit_Completed(sender, e)
    End Sub

    Private Sub UploadImageInBackground(ByVal args As Object)
        UploadMusicImage1(args)
    End Sub

    ''' <summary>The cover the detail page shows.</summary>
    Private ReadOnly Property CurrentAlbumImage() As Image
        Get
            Return GetAlbumImageForWeb()
        End Get
    End Property

    Private Sub AddAlbumArtist()
        EditAlbumImage()
    End Sub

    ''' <summary>Takes the cover off the song shown.</summary>
    Private Sub DeleteAlbum()
        If mCurrentMusic Is Nothing Then Return
        mCurrentMusic.AlbumImage.Clear()
        SaveMp3Info(mCurrentMusic, True, True)
    End Sub
#End Region

#Region "the detail page's commands"
    Private Function GetUrlParam(ByVal name As String, ByVal url As String) As String
        Return getParameter(name, url)
    End Function

    Private Function GetUrlParameter(ByVal name As String, ByVal url As String) As String
        Return getParameter(name, url)
    End Function

    Private Function DecodeUrl(ByVal url As Uri) As String
        Return HttpUtility.UrlDecode(url.ToString())
    End Function

    Private Shared Function getMatchInfo(ByVal db As MusicDB, ByVal filePath As String) As WebMatchInfo
        Return db.Get_WebMatchResult_ByFilePath(filePath)
    End Function

    Private Shared Sub navigateAlbumListPage(ByVal browser As WebBrowser, ByVal url As String)
        browser.Navigate(url)
    End Sub

    Private Shared Sub showEx(ByVal ex As Exception)
        Common.Log("BaseMusicForm " & ex.ToString())
    End Sub

    Private Shared Function encodeUrl(ByVal text As String) As String
        Return HttpUtility.UrlEncode(text & "")
    End Function

    Private Shared Function getMainWebBrowserDocument(ByVal browser As WebBrowser) As HtmlDocument
        Return browser.Document
    End Function

    Private Shared Function getElementById(ByVal doc As HtmlDocument, ByVal id As String) As HtmlElement
        Return doc.GetElementById(id)
    End Function

    Private Shared Function getProperty(ByVal element As HtmlElement, ByVal name As String) As String
        Return element.GetAttribute(name)
    End Function

    Private Shared Function getImage(ByVal url As String) As Image
        Return Common.DownloadImage(url)
    End Function

    ''' <summary>The cover the detail page found becomes the song's cover.</summary>
    Private Sub ReplaceAlbum()
        Dim image As Image = GetAlbumImageForWeb()
        If image IsNot Nothing Then UseImage2AlbumImage(image, True, mCurrentMusic, True)
    End Sub

    Private Sub UploadAlbumImage()
        LoginAndEditCover()
    End Sub

    Private Sub AlbinfoAddPicture(ByVal url As String)
        EditAlbumImage()
    End Sub

    Private Sub AddTempAlbum()
        EditAlbumImage()
    End Sub

    Private Sub AddTempArtist()
        EditArtistImage()
    End Sub

    ''' <summary>The selected songs go to the first connected device.</summary>
    Private Sub UploadMusicToDevice()
        If mDeviceManager Is Nothing OrElse mDeviceManager.ConnectedDevices.Count = 0 Then Return
        SyncToDevice(mDeviceManager.ConnectedDevices(0))
    End Sub

    ''' <summary>The detail page asks for the song's match again.</summary>
    Private Sub RefreshRegion(ByVal url As String)
        WebMatchMusicInfo()
    End Sub

    ''' <summary>A song of the detail page is downloaded (url and name in the command).</summary>
    Private Sub DownloadMusicInMainBrowser(ByVal url As String)
        Dim info As MultiThreadDownloadItemInfo = MultiThreadDownloadItemInfo.CreateDownloadItemFromString(getParameter("url", url), getParameter("name", url), mApplication)
        If info Is Nothing Then Return
        Dim manager As Object = mApplication.GetService(GetType(IMultiThreadDownload))
        If manager IsNot Nothing Then CType(manager, IMultiThreadDownload).NewTask(info)
    End Sub

    Private Sub DownloadAlbumImageInBrowser(ByVal url As String)
        DownloadWebFile(url)
    End Sub

    ''' <summary>The tags the detail page matched are written into the song's file.</summary>
    Private Sub ImportIntoLocal()
        If mCurrentMusic IsNot Nothing Then SaveMp3Info(mCurrentMusic, True, True)
    End Sub

    Private Sub UserConfirm(ByVal url As String)
        SaveWebMatchResult(url)
    End Sub

    ''' <summary>Title, artist and album the user typed on the detail page go into the song.</summary>
    Private Sub UserAddInfo(ByVal info As String, ByVal music As MusicInfo)
        Dim value As String = getParameter("title", info)
        If value.Length > 0 Then music.Title = value
        value = getParameter("artist", info)
        If value.Length > 0 Then music.Artist = value
        value = getParameter("album", info)
        If value.Length > 0 Then music.Album = value
        SaveMp3Info(music, True, True)
    End Sub

    ''' <summary>The picture the page names becomes the song's cover.</summary>
    Private Sub UsePicture(ByVal url As String)
        Dim image As Image = Common.DownloadImage(getParameter("imagepath", url))
        If image IsNot Nothing Then UseImage2AlbumImage(image, True, mCurrentMusic, True)
    End Sub

    ''' <summary>The picture is shown large.</summary>
    Private Sub zoomImageBrowserUrl(ByVal url As String)
        Dim image As Image = Common.DownloadImage(getParameter("imagepath", url))
        If image Is Nothing Then Return
        Dim viewer As New tbImageViewForm(mApplication)
        viewer.SetImage(image)
        viewer.Show()
    End Sub

    Private Sub ZoomoutImageBack()
        If wbMusic.CanGoBack Then wbMusic.GoBack()
    End Sub
#End Region

#Region "devices"
    Private Function GetDeviceIcon(ByVal device As iPhoneDevice) As Image
        Return GetPlayListImage(device)
    End Function

    ''' <summary>Ringtones go to phones only (not to iPad or iPod).</summary>
    Protected Overridable Function CheckIsSupportRingtone(ByVal productType As String) As Boolean
        Return (productType & "").StartsWith("iPhone", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The song of the row goes to every connected phone as a ringtone.</summary>
    Private Sub SetDeviceToRing(ByVal index As Integer, ByVal showMessage As Boolean)
        If mDeviceManager Is Nothing OrElse index < 0 OrElse index >= dgvMusic.Rows.Count Then Return
        dgvMusic.ClearSelection()
        dgvMusic.Rows(index).Selected = True
        For Each device As iPhoneDevice In mDeviceManager.ConnectedDevices
            If CheckIsSupportRingtone(device.ProductType) Then SyncToDevice(device)
        Next
    End Sub

    Private Function GetRingtoneSaveFolder() As String
        Return Folder.RingtoneFolder
    End Function
#End Region

    Private Delegate Sub ShowFullMessageHandler(ByVal message As String)
    Private Delegate Sub ShowTipFormHandler(ByVal text As String)
    Private Delegate Sub HMessageInvokeForm(ByVal value As Boolean)

End Class

''' <summary>The column names of the music grid the delete-from-disk code reads.</summary>
Public Class MusicBaseInfoModel
    Public Const SourceFilePath As String = "FilePath"
    Public Const RealDel As String = "IsMonitorFile"
End Class

''' <summary>Names of list kinds and the format of the serial column.</summary>
Public Class ClassSimpleName
    ''' <summary>The page of local files (lists files by path).</summary>
    Public Const EnumLocalFile As String = "EnumLocalFile"
    Public Const Id As String = "000000000"
End Class

Public Class Win32
    ''' <summary>The columns of the music grid, in the order AddMuiscInfoList fills them.</summary>
    Public Enum MusciFieldIdx
        State = 0
        Title = 1
        Duration = 2
        Artist = 3
        Album = 4
        IsSongLyricsState = 5
        IsBaseInfo = 6
        LrcPath = 7
        Generic = 8
        PlayCount = 9
        MusicID = 10
        IsMonitorFile = 11
        SerialNumber = 12
        FilePath = 13
    End Enum
End Class

''' <summary>Conversions of grid values.</summary>
Public Class ConvertHelper
    Public Shared Function ToBool(ByVal value As Object) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
        Dim result As Boolean
        If TypeOf value Is Boolean Then Return CBool(value)
        If Boolean.TryParse(value.ToString(), result) Then Return result
        Return Val(value.ToString()) <> 0
    End Function
End Class

''' <summary>File names.</summary>
Public Module 文件管理
    Public Function GetFileNameNoExt(ByVal path As String) As String
        Return System.IO.Path.GetFileNameWithoutExtension(path & "")
    End Function
End Module
End Namespace
