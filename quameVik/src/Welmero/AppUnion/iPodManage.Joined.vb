Imports System.IO
Imports System.Threading
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

    ' Controls the pieces use and the designer does not make.
    Friend WithEvents btnPlay As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnDeletePlaylist As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tsmiPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReload As System.Windows.Forms.ToolStripMenuItem

    ' The pieces' callbacks for work handed back to the window's thread.
    Private Delegate Sub AddItemsToListViewHandler(ByVal targetListView As ListView, ByVal itemList As List(Of ListViewItem), ByVal isReDown As Boolean)
    Private Delegate Sub SetMessagesHandler(ByVal text As String)
    Private Delegate Sub ChangePartHandler(ByVal isSyncing As Boolean)
    Private Delegate Sub ShowOperateProgressHandler(ByVal file As String, ByVal current As Long, ByVal total As Long, ByVal [option] As ProgressAction)
    Private Delegate Sub UpdateButtonStatusHandler(ByVal blnEnable As Boolean)
    Private Delegate Sub AddMediaHandler(ByVal Files As String(), ByVal nodeSelected As tbTreeNode, ByVal iMediaType As MediaType)

    ''' <summary>Keys the page gives its tree nodes.</summary>
    Private Class Constants
        Public Class Nodes
            Public Const iPodManage As String = "iPodManage"
        End Class
    End Class

    ''' <summary>Where the page keeps helper scripts it downloads.</summary>
    Private Class Settings
        Public Shared ReadOnly Property ScriptDirectory() As String
            Get
                Return Path.Combine(Folder.Plugins, "scripts") & Path.DirectorySeparatorChar
            End Get
        End Property
    End Class

    ''' <summary>The page's log.</summary>
    Private Class tbLog
        Public Shared Sub WriteLine(ByVal text As String)
            Common.Log(text)
        End Sub
    End Class

    Private Const PlaylistNodeKeyPrefix As String = "Playlist"

    ''' <summary>The device's media folder as a full path (files named from the media folder are found under it).</summary>
    Private ReadOnly Property FILE_FOLDER() As String
        Get
            Return _Text_PhoneErrorFilePath
        End Get
    End Property
    Private Const VirtualDirectoryPrefix As String = "Playlist"

    Private _pluginDownloadManager As PluginDownloadManager
    Private _lstWaitAddFiles As List(Of String)
    Private _Text_Downloading_File_ As String = ""
    Private _Text_PhoneErrorFilePath As String
    Private mDownloadedSize As Long

    ''' <summary>
    ''' The media page of a connected device, a tab of the device page: application is the main
    ''' window, device the phone whose music, videos, ringtones, books, podcasts, voice memos and
    ''' playlists it shows (its iTunes_Control database).
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        InitializeComponent()

        mApplication = application
        mDevice = device
        pendingFiles = New List(Of String)
        mFileList = New List(Of String)
        mPathList = New List(Of String)
        _Text_PhoneErrorFilePath = device.iPath.UserMediaFolder.TrimEnd("/"c)
        mVoiceMemosDB = New VoiceMemosDB(device)
        minSpliterLocation = 150

        ' The controls none of the designer files makes.
        Me.btnPlay = NewToolButton("btnPlay")
        Me.btnImport = NewToolButton("btnImport")
        Me.btnDeletePlaylist = NewToolButton("btnDeletePlaylist")
        Me.btnPlay.Visible = False : Me.btnImport.Visible = False
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New Size(160, 23)
        Me.txtSearch.Dock = DockStyle.Right
        Me.lblTitle = New Label()
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Visible = False
        Me.pnlTop.Controls.Add(Me.btnDeletePlaylist)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.btnDeletePlaylist.Location = New Point(Me.btnExport.Right + 4, Me.btnExport.Top)
        Me.tsmiPlay = New ToolStripMenuItem()
        Me.tsmiSync = New ToolStripMenuItem()
        Me.tsmiCheck = New ToolStripMenuItem()
        Me.tsmiReload = New ToolStripMenuItem()
        Me.tsmiPlay.Visible = False
        Me.munOperate.Items.AddRange(New ToolStripItem() {Me.tsmiSync, Me.tsmiCheck, Me.tsmiReload})
    End Sub

    Private Function NewToolButton(ByVal name As String) As Welmero.Components.tbButton
        Dim b As New Welmero.Components.tbButton()
        b.Name = name
        b.Size = New Size(72, 26)
        b.BackColor = Color.Transparent
        Return b
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' InitControls (the grid of tracks) and SetInterface run first.
        MyBase.OnLoad(e)

        ' The buttons and menus none of the pieces hands on.
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnReload.Click, AddressOf btnReload_Click
        AddHandler tsmiReload.Click, AddressOf btnReload_Click
        AddHandler btnCheck.Click, AddressOf btnCheck_Click
        AddHandler tsmiCheck.Click, AddressOf tsmiCheck_Click
        AddHandler btnExport.Click, AddressOf btnExport_Click
        AddHandler tsmiExport.Click, AddressOf btnExport_Click
        AddHandler btnNewPlaylist.Click, AddressOf btnNewPlaylist_Click
        AddHandler btnDeletePlaylist.Click, AddressOf ctxtmenuRemPlaylist_Click
        AddHandler tsmiDelPlaylist.Click, AddressOf ctxtmenuRemPlaylist_Click
        AddHandler btnSync.Click, AddressOf btnSync_Click
        AddHandler tsmiSync.Click, AddressOf tsmiSync_Click
        AddHandler btnAbrot.Click, AddressOf btnAbrot_Click
        AddHandler tsmiAdd.Click, AddressOf btnAdd_Click
        AddHandler tsmiDelete.Click, AddressOf tsmiDelete_Click
        AddHandler tsmiSelectAll.Click, AddressOf tsmiSelectAll_Click
        AddHandler tsmiSelectNone.Click, AddressOf tsmiUnseletAll_Click
        AddHandler tsmiProperty.Click, AddressOf tsmiProperty_Click
        AddHandler munOperate.Opening, AddressOf cmsDevice_Opening
        AddHandler tvwDevice.DischargeButtonClick, AddressOf tvwDevice_DischargeButtonClick
        AddHandler Spliter1.MouseDown, AddressOf Spliter2_MouseDown
        AddHandler Spliter2.MouseDown, AddressOf Spliter2_MouseDown
        AddHandler Spliter1.MouseMove, AddressOf SpliterMouseMove
        AddHandler Spliter2.MouseMove, AddressOf SpliterMouseMove
        AddHandler Spliter2.MouseUp, AddressOf SpliterMouseUp
        AddHandler bgwCheckFilesExist.DoWork, AddressOf bgwCheckFilesExist_DoWork
        AddHandler bgwCheckFilesExist.RunWorkerCompleted, AddressOf bgwCheckFilesExist_RunWorkerCompleted
        AddHandler dgvDetail.DragEnter, AddressOf ipodFiles_DragEnter
        AddHandler dgvDetail.DragDrop, AddressOf iPodManage_DragDrop
        AddHandler mDevice.AddMediaFiles, AddressOf OnAddMediaFiles
        bgwCheckFilesExist.WorkerSupportsCancellation = True

        tvwDeviceInitNode(True)
        syncNode = tvwDevice.Nodes("Music")
        objSyncSign = syncNode
        deviceReady = True
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        RemoveHandler mDevice.AddMediaFiles, AddressOf OnAddMediaFiles
        MyBase.OnFormClosed(e)
    End Sub

#Region "The grid of tracks"
    ''' <summary>The grid of the tracks of the node chosen, one row a track (row Tag: the track).</summary>
    Private Sub BindDetailTitles()
        Me.dgvDetail = New Welmero.Components.tbDataGridView()
        With Me.dgvDetail
            .Name = "dgvDetail"
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = True
            .AllowDrop = True
            .BackgroundColor = Color.White
            .ContextMenuStrip = Me.munOperate
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        Dim exist As New DataGridViewCheckBoxColumn()
        exist.Name = "IsExist"
        exist.Width = 24
        exist.FillWeight = 12
        Me.dgvDetail.Columns.Add(exist)
        For Each name As String In New String() {"Title", "Duration", "Size", "Artist", "Album", "Artwork", "Lyrics", "Genre", "Year", "firstAlbumtrack", "PlayCount", "lngMediaKind"}
            Dim column As New tbDataGridViewTextBoxColumn()
            column.Name = name
            column.HeaderText = name
            Me.dgvDetail.Columns.Add(column)
        Next
        AddHandler Me.dgvDetail.CellFormatting, AddressOf dgvDetail_CellFormatting
        Me.dgvDetail.Columns("Artwork").Visible = False
        Me.dgvDetail.Columns("firstAlbumtrack").Visible = False
        Me.dgvDetail.Columns("lngMediaKind").Visible = False
        Me.pnl_Container.Controls.Add(Me.dgvDetail)
        Me.dgvDetail.BringToFront()
    End Sub

    ''' <summary>The lyrics cell holds a LyricsState: a mark when the song has lyrics, else nothing.</summary>
    Private Sub dgvDetail_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        If e.ColumnIndex < 0 OrElse Me.dgvDetail.Columns(e.ColumnIndex).Name <> "Lyrics" OrElse Not TypeOf e.Value Is LyricsState Then Return
        e.Value = If(CType(e.Value, LyricsState) = LyricsState.Null, "", ChrW(&H2713))
        e.FormattingApplied = True
    End Sub

    Private Sub SetColumnTitles()
        For Each column As DataGridViewColumn In Me.dgvDetail.Columns
            If column.Name <> "IsExist" Then column.HeaderText = Language.GetString(column.Name)
        Next
        Me.tsmiAdd.Text = Language.GetString("Add")
        Me.tsmiDelete.Text = Language.GetString("Delete")
    End Sub

    ''' <summary>The page's caption.</summary>
    Private Sub InitICE(ByVal textKey As String)
        Me.Text = Language.GetString(textKey)
    End Sub

    ''' <summary>Before the grid is filled: it keeps still and shows it is busy.</summary>
    Private Sub BeginFillGrid()
        Me.dgvDetail.Visible = True
        Me.pnliBooks.Visible = False
        Me.UseWaitCursor = True
    End Sub

    ''' <summary>After the grid is filled: its count and the buttons the kind allows.</summary>
    Private Sub EndFillGrid()
        Me.UseWaitCursor = False
        Me.UpdateCurrent()
        Me.MeunEnabled()
    End Sub

    Private Sub ShowSelectionMenu(ByVal row As DataGridViewRow)
        Me.munOperate.Show(Me.dgvDetail, Me.dgvDetail.PointToClient(Control.MousePosition))
    End Sub

    Private Sub tsmiProperty_Click(ByVal sender As Object, ByVal e As EventArgs)
        EditInfo()
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExportToPC()
    End Sub

    Private Sub btnNewPlaylist_Click(ByVal sender As Object, ByVal e As EventArgs)
        SubAddPlaylist()
    End Sub

    Private Sub Spliter2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            SpliterMouseDownLocation = e.Location
            SpliterMoving = True
        End If
    End Sub

    ''' <summary>The file filter of the export dialog, by the kind shown.</summary>
    Private Function GetFileFilter() As String
        Select Case mMediaType
            Case MediaType.Video, MediaType.MusicVideo, MediaType.TVShow, MediaType.iTunesUVideo
                Return Language.GetString("Videos") & "|*.mp4;*.m4v;*.mov|" & Language.GetString("All files") & "|*.*"
            Case MediaType.Ringtone
                Return Language.GetString("Ringtones") & "|*.m4r|" & Language.GetString("All files") & "|*.*"
            Case MediaType.PDFBooks
                Return Language.GetString("Books") & "|*.epub;*.pdf|" & Language.GetString("All files") & "|*.*"
            Case Else
                Return Language.GetString("Music") & "|*.mp3;*.m4a;*.aac;*.wav|" & Language.GetString("All files") & "|*.*"
        End Select
    End Function

    ''' <summary>The file filter of the add dialog, by the kind shown.</summary>
    Private Function GetMediaFilter() As String
        Select Case mMediaType
            Case MediaType.Video, MediaType.MusicVideo, MediaType.TVShow, MediaType.iTunesUVideo
                Return Language.GetString("Videos") & "|*.mp4;*.m4v;*.mov;*.avi;*.wmv;*.mpg;*.flv"
            Case MediaType.Ringtone
                Return Language.GetString("Ringtones") & "|*.m4r;*.mp3;*.m4a"
            Case MediaType.PDFBooks
                Return Language.GetString("Books") & "|*.epub;*.pdf"
            Case MediaType.Audiobook
                Return Language.GetString("Audiobooks") & "|*.m4b;*.mp3"
            Case MediaType.Podcast
                Return Language.GetString("Podcasts") & "|*.mp3;*.m4a;*.m4v;*.mp4"
            Case Else
                Return Language.GetString("Music") & "|*.mp3;*.wma;*.m4a;*.m4b"
        End Select
    End Function

    Private Function GetTrackIcon() As Image
        Return My.Resources.TreeNode_MusicVideo
    End Function
#End Region

#Region "Tree"
    ''' <summary>Whether the node holds a list of tracks (a category or a playlist).</summary>
    Private Function IsPlaylistNode(ByVal node As tbTreeNode) As Boolean
        Return node IsNot Nothing AndAlso TypeOf node.Tag Is List(Of Track)
    End Function

    ''' <summary>The kind of media the selected node lists.</summary>
    Private Function GetMediaType() As MediaType
        Dim node As tbTreeNode = Me.tvwDevice.SelectedNode
        If node Is Nothing Then Return MediaType.Audio
        If node.Name.StartsWith(PlaylistNodeKeyPrefix) Then Return MediaType.Playlist
        Select Case node.Name
            Case "Movies"
                Return MediaType.Video
            Case "Ringtones"
                Return MediaType.Ringtone
            Case "Books"
                Return MediaType.PDFBooks
            Case "Podcasts"
                Return MediaType.Podcast
            Case "iTunesU"
                Return MediaType.iTunesUVideo
            Case "Audiobooks"
                Return MediaType.Audiobook
            Case "TVShows"
                Return MediaType.TVShow
            Case "MusicVideos"
                Return MediaType.MusicVideo
            Case "VoiceMemo"
                Return MediaType.VoiceMemo
            Case Else
                Return MediaType.Audio
        End Select
    End Function

    Private Function GetTreeNodeName(ByVal node As tbTreeNode) As Object
        Return node.Text
    End Function

    ''' <summary>A new node is made ready for its name: its label is edited at once.</summary>
    Private Sub GetNodeHighLight(ByVal node As tbTreeNode)
        If node Is Nothing Then Return
        node.EnsureVisible()
        node.StartEdit()
    End Sub

    Private Sub SelectTreeNode(ByVal tag As Object)
        For Each node As tbTreeNode In Me.tvwDevice.Nodes
            If node.Tag Is tag Then
                Me.tvwDevice.SelectedNode = node
                LoadTracks(tag)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>The tree is filled: the selected node's tracks are shown.</summary>
    Private Sub OnDeviceNodesLoaded()
        Dim node As tbTreeNode = Me.tvwDevice.SelectedNode
        If node IsNot Nothing AndAlso IsPlaylistNode(node) Then
            mMediaType = GetMediaType()
            LoadTracks(node.Tag)
        End If
        Me.UpdateButtonStatus(True)
    End Sub

    ''' <summary>The counts of the nodes and the grid of the selected node, as the library holds them now.</summary>
    Private Sub RefreshNodes()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf RefreshNodes))
            Return
        End If
        For Each node As tbTreeNode In Me.tvwDevice.Nodes
            Dim tracks As List(Of Track) = TryCast(node.Tag, List(Of Track))
            If tracks IsNot Nothing Then node.NodeCountNumber = CStr(IIf(tracks.Count > 0, tracks.Count, ""))
        Next
        If Me.tvwDevice.SelectedNode IsNot Nothing AndAlso IsPlaylistNode(Me.tvwDevice.SelectedNode) Then
            LoadTracks(Me.tvwDevice.SelectedNode.Tag)
        End If
    End Sub

    Private Sub RefreshData()
        RefreshNodes()
    End Sub

    Private Sub RefreshDeviceData()
        tvwDeviceInitNode(True)
    End Sub

    Private Sub RefreshDeviceStatus()
        RefreshNodes()
        Me.mApplication.SetStatusText(String.Format(Language.GetString("{0} tracks on the device"), Me.mIPod.Tracks.Count))
    End Sub

    Private Sub LoadMusicData(ByVal synchronizing As Boolean)
        Dim music As tbTreeNode = Me.tvwDevice.Nodes("Music")
        If music Is Nothing Then Return
        If Me.tvwDevice.SelectedNode IsNot music Then Me.tvwDevice.SelectedNode = music
        LoadTracks(music.Tag)
        Me.UpdateButtonStatus(Not synchronizing)
    End Sub

    ''' <summary>Whether another program syncs the device's library now (its sync lock is taken, not by this page).</summary>
    Private Function IsDatabaseSynchronizing(ByVal device As iPhoneDevice) As Boolean
        Return Not device.IsSyncing AndAlso device.Exists("/com.apple.itunes.lock_sync")
    End Function

    Private Function IsSoloPhoneToOwner() As Boolean
        Return IsDatabaseSynchronizing(mDevice)
    End Function

    Private Sub OpenDeviceView(ByVal identifier As String, ByVal refresh As Boolean)
        Me.mApplication.ShowSubForm(identifier)
        If refresh Then tvwDeviceInitNode(True)
    End Sub
#End Region

#Region "Checks"
    Private Function IsDeviceReady() As Boolean
        Return mDevice IsNot Nothing AndAlso mDevice.IsConnected AndAlso mIPod IsNot Nothing
    End Function

    ''' <summary>The library may be written: the device is there, nothing else syncs it, the page is not busy.</summary>
    Private Function CheckBeforeSync() As Boolean
        If Not IsDeviceReady() Then Return False
        If mIsBusy Then
            Echo(Language.GetString("Please wait until the current job is done."))
            Return False
        End If
        If IsDatabaseSynchronizing(mDevice) Then
            Echo(Language.GetString("Another program syncs the device now."))
            Return False
        End If
        Return CheckWritable()
    End Function

    ''' <summary>Whether the library holds changes not yet on the device.</summary>
    Private Function PrepareSync() As Boolean
        Return mIPod.AddTracks.Count > 0 OrElse mIPod.DelTracks.Count > 0 OrElse mIPod.ModTracks.Count > 0 OrElse
            mIPod.AddPlaylists.Count > 0 OrElse mIPod.ModPlaylists.Count > 0
    End Function

    ''' <summary>After a sync that brought new tracks the device's sync record is dropped, so it files them anew.</summary>
    Private Function SyncApplicationsIfNecessary() As Boolean
        Return mIPod.AddTracks.Count > 0 OrElse mIPod.DelTracks.Count > 0
    End Function

    ''' <summary>Whether a file suits the kind shown (by its extension).</summary>
    Private Function CheckMediaTypeSupport(ByVal file As String) As Boolean
        Dim ext As String = Path.GetExtension(file).ToLower()
        Select Case mMediaType
            Case MediaType.Audio, MediaType.Playlist
                Return ext = ".mp3" OrElse ext = ".wma" OrElse ext = ".m4a" OrElse ext = ".m4b" OrElse ext = ".wav" OrElse ext = ".aac"
            Case MediaType.Ringtone
                Return ext = ".m4r" OrElse ext = ".mp3" OrElse ext = ".m4a" OrElse ext = ".jpg"
            Case MediaType.PDFBooks
                Return ext = ".epub" OrElse ext = ".pdf"
            Case MediaType.Audiobook
                Return ext = ".m4b" OrElse ext = ".mp3"
            Case MediaType.Podcast
                Return ext = ".mp3" OrElse ext = ".m4a" OrElse ext = ".m4v" OrElse ext = ".mp4"
            Case MediaType.VoiceMemo
                Return False
            Case Else
                Return ext = ".mp4" OrElse ext = ".mov" OrElse ext = ".m4v" OrElse ext = ".avi" OrElse ext = ".wmv" OrElse ext = ".mpg" OrElse ext = ".flv"
        End Select
    End Function

    ''' <summary>The files to add: those not refused (keys), and not already in the library.</summary>
    Private Function RemoveRepeatNotSupportfile(ByVal files As String(), ByVal keys As List(Of String), ByVal type As MediaType) As String()
        Dim result As New List(Of String)
        For Each file As String In files
            If keys.Contains(file) OrElse result.Contains(file) Then Continue For
            result.Add(file)
        Next
        Return result.ToArray()
    End Function

    ''' <summary>The picture of the same name beside a file (a ringtone's cover).</summary>
    Private Function FindJpgFileName(ByVal file As String) As String
        Dim jpg As String = Path.ChangeExtension(file, ".jpg")
        Return If(System.IO.File.Exists(jpg), jpg, "")
    End Function

    ''' <summary>Whether a video must be made fit for the device before it goes there (it is not MPEG-4 / QuickTime).</summary>
    Private Function IsDirectMobileVideo(ByVal file As String) As Boolean
        Dim ext As String = Path.GetExtension(file).ToLower()
        If ext = ".mp4" OrElse ext = ".m4v" OrElse ext = ".mov" OrElse ext = ".mp3" OrElse ext = ".m4a" OrElse ext = ".m4b" Then Return False
        If m_videoMHT Is Nothing Then m_videoMHT = New VideoMaster()
        m_videoMHT.Actived(file)
        m_videoMHT.OutputFile = Path.Combine(Folder.Mp4Folder, String.Format("video_{0}.mp4", Path.GetFileNameWithoutExtension(file)))
        Return True
    End Function
#End Region

#Region "New tracks"
    ''' <summary>A book for the device's book library.</summary>
    Private Function GetBookNewTrack(ByVal file As String) As NewTrack
        Dim nt As New NewTrack()
        nt.FilePath = file
        nt.Title = Path.GetFileNameWithoutExtension(file)
        nt.MediaType = MediaType.Books
        nt.IsVideo = False
        Return nt
    End Function

    ''' <summary>A ringtone: its tags and length from the file.</summary>
    Private Function GetRingToneNewTrack(ByVal file As String) As NewTrack
        Dim nt As NewTrack = CreateNewTrack(file)
        nt.MediaType = MediaType.Ringtone
        Return nt
    End Function

    Private Sub ShowProgressTip(ByVal file As String)
        Me.lblCurrentFile.Text = String.Format(Language.GetString("Converting {0}"), Path.GetFileName(file))
        Me.pnlShowProgress.Visible = True
        Application.DoEvents()
    End Sub

    ''' <summary>Songs the program downloaded (its download folder) go into the device's music.</summary>
    Private Sub AddMusicDownloadToLibrary()
        Dim folder As String = CoreFoundation.Folder.DownloadFolder
        If Not Directory.Exists(folder) Then Return
        Dim files As New List(Of String)
        For Each file As String In Directory.GetFiles(folder)
            Dim ext As String = Path.GetExtension(file).ToLower()
            If ext = ".mp3" OrElse ext = ".m4a" Then files.Add(file)
        Next
        If files.Count > 0 Then AddMedia(files.ToArray(), Me.tvwDevice.Nodes("Music"), MediaType.Audio)
    End Sub
#End Region

#Region "Messages and progress"
    Private Sub Echo(ByVal text As String)
        Echo(text, Nothing, "")
    End Sub

    ''' <summary>A message of the page, with the files it names (at most ten) and a note.</summary>
    Private Sub Echo(ByVal text As String, ByVal files As List(Of String), ByVal note As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, List(Of String), String)(AddressOf Echo), text, files, note)
            Return
        End If
        Dim message As String = text
        If files IsNot Nothing Then
            For i As Integer = 0 To Math.Min(files.Count, 10) - 1
                message &= vbCrLf & Path.GetFileName(files(i))
            Next
            If files.Count > 10 Then message &= vbCrLf & "..."
        End If
        If Not String.IsNullOrEmpty(note) Then message &= vbCrLf & note
        If files Is Nothing OrElse files.Count = 0 Then
            Me.mApplication.ShowMainTipForm(message)
        Else
            MessageBox.Show(message, Language.GetString("Media"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub SetForm(ByVal text As String)
        SetMessages(text)
    End Sub

    Private Sub WriteErrorFile(ByVal text As String)
        Common.Log("iPodManage: " & text)
    End Sub

    Private Sub crashLog(ByVal text As String)
        Common.LogException(text)
    End Sub

    Private Sub ShowSyncResult(ByVal succeeded As Boolean)
        Echo(Language.GetString(If(succeeded, "The device's library is up to date.", "The device's library could not be written.")))
        RefreshNodes()
    End Sub

    Private Function CalculateTitle(ByVal tracks As List(Of Track)) As String
        Dim titles As New List(Of String)
        For Each t As Track In tracks
            titles.Add(t.Title)
            If titles.Count = 5 Then Exit For
        Next
        Return String.Join(", ", titles.ToArray()) & If(tracks.Count > 5, "...", "")
    End Function

    ''' <summary>Bytes of an export received.</summary>
    Private Sub DownFromIPhoneEventHandler(ByVal args As DataTransferEventArgs)
        mDownloadedSize += args.BytesCopied
        ShowOperateProgress(Path.GetFileName(args.FileOnPC), mDownloadedSize, _TotalSize, ProgressAction.Transfer)
        args.Cancel = _IsNeedCancel
    End Sub

    ''' <summary>Bytes of the queued files sent by _Upload.</summary>
    Private Sub UploadFile_DataTransfer(ByVal args As DataTransferEventArgs)
        _uploadtmpbyte += args.BytesCopied
        ShowOperateProgress(Path.GetFileName(args.FileOnPC), _uploadtmpbyte, _uploadbyte, ProgressAction.Transfer)
        args.Cancel = IsCancel
    End Sub

    ''' <summary>Bytes of the tracks sent by _Upload.</summary>
    Private Sub UploadTrack_DataTransfer(ByVal args As DataTransferEventArgs)
        _uploadtmpbyte += args.BytesCopied
        Dim title As String = If(uploadTrack IsNot Nothing, uploadTrack.Title, Path.GetFileName(args.FileOnPC))
        ShowOperateProgress(title, _uploadtmpbyte, _uploadbyte, ProgressAction.Transfer)
        args.Cancel = IsCancel
    End Sub

    ''' <summary>Bytes of the songs DisplayIPodContent writes back.</summary>
    Private Sub OnDataTransfer(ByVal args As DataTransferEventArgs)
        _sumTransferSize += args.BytesCopied
        ShowOperateProgress(m_TransFile, _sumTransferSize, _sumTotalSyncSize, ProgressAction.Transfer)
        args.Cancel = m_bCancel
    End Sub

    Private Sub OnDecodeProgress(ByVal sender As Object, ByVal e As ConvertProgressArgs)
        lblCurrentFile.Text = String.Format(Language.GetString("Decoding {0}"), Path.GetFileNameWithoutExtension(CType(sender, RingMaster).FileMp3))
        pbarShowProgress.Value = e.ProgressValue
        Application.DoEvents()
    End Sub

    Private Sub OnPluginDownloading(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadHandler(AddressOf OnPluginDownloading), sender, e)
            Return
        End If
        lblCurrentFile.Text = Language.GetString("Downloading the video plugin")
        lblTransSize.Text = String.Format("{0} / {1}", Utility.FormatFileSize(e.ReceiveSize), Utility.FormatFileSize(e.ResourceSize))
        pbarShowProgress.Value = e.Progress
        pnlShowProgress.Visible = True
    End Sub

    ''' <summary>The video plugin is downloaded: it is unpacked, and the files that waited for it are added.</summary>
    Private Sub OnPluginDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadCompletedHandler(AddressOf OnPluginDownloaded), sender, e)
            Return
        End If
        RemoveHandler _pluginDownloadManager.DownloadItemCallBack, AddressOf OnPluginDownloading
        RemoveHandler _pluginDownloadManager.DownloadItemCompleted, AddressOf OnPluginDownloaded
        pnlShowProgress.Visible = False
        Dim zip As String = Path.Combine(Folder.Plugins, "videoplugin.zip")
        If System.IO.File.Exists(zip) Then Utility.unzip(zip, Folder.Plugins)
        If _lstWaitAddFiles IsNot Nothing AndAlso _lstWaitAddFiles.Count > 0 Then
            Dim files As String() = _lstWaitAddFiles.ToArray()
            _lstWaitAddFiles.Clear()
            AddMedia(files, Me.tvwDevice.SelectedNode, mMediaType)
        End If
    End Sub
#End Region

#Region "Sync"
    ''' <summary>Writes the library's changes (tracks, playlists, tags) to the device.</summary>
    Private Sub btnSync_Click()
        ' SyncPhysicalDevice checks the device and the page's state itself.
        SyncPhysicalDevice()
        RefreshNodes()
    End Sub

    Private Sub btnSync_Click(ByVal sender As Object, ByVal e As EventArgs)
        btnSync_Click()
    End Sub
#End Region

End Class

''' <summary>Whether a track has lyrics, as its grid cell shows it.</summary>
Public Enum LyricsState
    Null
    Label
    ''' <summary>The music list's names (BaseMusicForm): none, in the tags, in an .lrc file.</summary>
    LS_Null = Null
    LS_Embed = Label
    LS_OutLrc = 2
    ''' <summary>The other version's media pages' names (quameVik frmMediaBase, frmMusicLocal).</summary>
    NoLyrics = Null
    None = Null
    [Nothing] = Null
    Add = Null
    HasLyrics = Label
    Exist = Label
    Load = Label
    Downloaded = LS_OutLrc
End Enum

''' <summary>Names the media page gives files of the device on this computer.</summary>
Public Class CommonFile
    ''' <summary>The device's id of a file of its library: its name without extension (F03/ABCD.mp3 gives ABCD).</summary>
    Public Shared Function GetID(ByVal pathOnPhone As String) As String
        Return Path.GetFileNameWithoutExtension(pathOnPhone.Replace("\", "/").TrimEnd("/"c))
    End Function

    ''' <summary>A name for the track's file on an NTFS disk when its title can't be one; empty when the title can.</summary>
    Public Shared Function GetConvert_NTFS_Name(ByVal track As Track) As String
        Dim title As String = If(track.Title, "")
        Dim safe As String = Common.ReplaceWinIllegalName(title)
        If safe = title AndAlso title.Trim().Length > 0 AndAlso Not title.EndsWith(".") Then Return ""
        Return safe.TrimEnd("."c).Trim() & "_"
    End Function
End Class

''' <summary>Tells that the device can't be reached over the network now; OK closes it.</summary>
Public Class MessageNetworkUnavailableForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private ReadOnly mMessage As New Label()
    Private ReadOnly mOk As New Button()

    Public Sub New(ByVal application As IApplication)
        MyBase.New()
        Me.Text = Welmero.CoreFoundation.LanguageInterface.Instance().GetString("Device")
        Me.ClientSize = New Size(340, 120)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        mMessage.SetBounds(12, 12, 316, 60)
        mMessage.Text = Welmero.CoreFoundation.LanguageInterface.Instance().GetString("The device is not reachable now. Connect it again and sync once more.")
        mOk.SetBounds(248, 82, 80, 26)
        mOk.Text = "OK"
        mOk.DialogResult = DialogResult.OK
        Me.AcceptButton = mOk
        Me.Controls.Add(mMessage)
        Me.Controls.Add(mOk)
    End Sub
End Class
End Namespace
