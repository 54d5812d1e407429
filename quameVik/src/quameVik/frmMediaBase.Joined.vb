Imports System.IO
Imports System.Runtime.CompilerServices
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' The members frmMediaBase's pieces call and none of them holds: the list's set-up, the
''' progress and lock state of the page, the import/export/play commands and the names one
''' piece gives what another piece holds.
''' </summary>
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

    Private mLastSaveDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
    Private mPlayFile As String
    Private WithEvents mBackSync As New BackSyncNotice(Me)

    ''' <summary>The media view (of the program's window) this page is shown in, when it is embedded in one.</summary>
    Protected Property InnerMediaView As Control

    ''' <summary>The layout that holds the tool bar (row 0), the list (row 1) and the progress (row 2).</summary>
    Protected ReadOnly Property ctrlParent As TableLayoutPanel
        Get
            Return pnlRight
        End Get
    End Property

    ''' <summary>The panel shown while the library loads.</summary>
    Protected ReadOnly Property mLoadingDetail As Control
        Get
            Return pnlLoading
        End Get
    End Property

    ''' <summary>The page's own label writer (SetLabelText) under the name the converter pieces use.</summary>
    Private ReadOnly Property ShareMediaInfo As frmMediaBase
        Get
            Return Me
        End Get
    End Property

    ''' <summary>Whether this page is the one shown (a hidden page takes no dropped files).</summary>
    Protected ReadOnly Property SelectTabPage As Boolean
        Get
            Return Me.Visible AndAlso Not Me.IsDisposed
        End Get
    End Property

#Region "Set-up"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
    End Sub

    ''' <summary>Creates the state the pieces share, the list of the page and joins the tree's selection.</summary>
    Private Sub InitMediaList()
        mDictKey = New Dictionary(Of String, String)
        mDictNewTrack = New Dictionary(Of Long, Boolean)
        mListSyncThread = New List(Of System.Threading.Thread)
        mCapacityLock = New Object
        mLockObj = New Object
        mQueueImportFiles = New Queue(Of KeyValuePair(Of String, MediaType))
        mFreeCapacity = -1
        mCanShowStgMsgBox = True

        SetDataGridViewProperty()

        RemoveHandler tvwDevice.SelectedIndexChanged, AddressOf mView_SelectedIndexChanged
        AddHandler tvwDevice.SelectedIndexChanged, AddressOf mView_SelectedIndexChanged
        RemoveHandler bgwReload.DoWork, AddressOf bkwReloadDB_DoWork
        AddHandler bgwReload.DoWork, AddressOf bkwReloadDB_DoWork
        RemoveHandler bgwReload.RunWorkerCompleted, AddressOf bkwReloadDB_RunWorkerCompleted
        AddHandler bgwReload.RunWorkerCompleted, AddressOf bkwReloadDB_RunWorkerCompleted
        RemoveHandler bgwCheckFilesExist.DoWork, AddressOf LoadMedia_DoWork
        AddHandler bgwCheckFilesExist.DoWork, AddressOf LoadMedia_DoWork
        RemoveHandler bgwCheckFilesExist.RunWorkerCompleted, AddressOf LoadMedia_RunWorkerCompleted
        AddHandler bgwCheckFilesExist.RunWorkerCompleted, AddressOf LoadMedia_RunWorkerCompleted
        RemoveHandler mBackSync.OK, AddressOf frmBackSync_OK
        AddHandler mBackSync.OK, AddressOf frmBackSync_OK
        RemoveHandler mBackSync.Cancel, AddressOf frmBackSync_Cancel
        AddHandler mBackSync.Cancel, AddressOf frmBackSync_Cancel
        bgwReload.WorkerSupportsCancellation = True
        bgwCheckFilesExist.WorkerSupportsCancellation = True
    End Sub

    ''' <summary>Shows the tracks of the chosen node again (after reading the library anew when blnRefresh).</summary>
    Protected Sub LoadDetail(ByVal blnRefresh As Boolean)
        If blnRefresh Then
            ReloadDB(True)
        End If
        If tvwDevice.SelectedNode IsNot Nothing AndAlso tvwDevice.SelectedNode.Tag IsNot Nothing Then
            ShowTrack(tvwDevice.SelectedNode.Tag)
        End If
        StartCheckFilesExist()
    End Sub

    ''' <summary>Shows the tracks of the chosen node again.</summary>
    Protected Sub RefreshDetail()
        ReloadUI(True)
    End Sub

    ''' <summary>Lets the first visible text column take the width the others leave.</summary>
    Protected Sub ResizeDetail()
        If dgvDetail Is Nothing OrElse dgvDetail.Columns.Count = 0 Then Return
        Dim fill As DataGridViewColumn = Nothing
        For Each col As DataGridViewColumn In dgvDetail.Columns
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            If fill Is Nothing AndAlso col.Visible AndAlso TypeOf col Is DataGridViewTextBoxColumn Then
                fill = col
            End If
        Next
        If fill IsNot Nothing Then
            fill.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
    End Sub

    ''' <summary>Gives each row its own cells back (shows every column of the rows again).</summary>
    Protected Sub UnMergeCell()
        If dgvDetail Is Nothing Then Return
        For Each row As DataGridViewRow In dgvDetail.Rows
            For Each cell As DataGridViewCell In row.Cells
                cell.Style.BackColor = Color.Empty
            Next
        Next
        dgvDetail.Invalidate()
    End Sub

    ''' <summary>Reads the library again and shows it (the reload button).</summary>
    Protected Sub ReloadData(ByVal blnRefresh As Boolean)
        Reload(blnRefresh)
        StartCheckFilesExist()
    End Sub

    ''' <summary>Stops the reading of the library and the check of the files.</summary>
    Protected Sub StopRefresh()
        If bgwReload.IsBusy Then bgwReload.CancelAsync()
        If bgwCheckFilesExist.IsBusy Then bgwCheckFilesExist.CancelAsync()
    End Sub

    ''' <summary>Shows or hides the tree of kinds (the category button).</summary>
    Private Sub ShowWindow()
        tvwDevice.Visible = Not tvwDevice.Visible
    End Sub

#End Region

#Region "State of the page"

    Private Sub SetTotalProgress(ByVal strText As String, ByVal lngCurrent As Long, ByVal lngTotal As Long, ByVal action As ProgressAction)
        ShowProgress(strText, lngCurrent, lngTotal, action)
    End Sub

    Private Sub PushMediaTransfer(ByVal strText As String, ByVal lngCurrent As Long, ByVal lngTotal As Long, ByVal action As ProgressAction)
        ShowProgress(strText, lngCurrent, lngTotal, action)
    End Sub

    Private Sub PodScape_ReadProgress(ByVal strText As String, ByVal lngCurrent As Long, ByVal lngTotal As Long, ByVal action As ProgressAction)
        ShowProgress(strText, lngCurrent, lngTotal, action)
    End Sub

    ''' <summary>Counts a copied block into the transfer's progress; a cancel of the page stops the copy.</summary>
    Private Sub ProcessTransferNotificationEventHandler(ByVal e As DataTransferEventArgs)
        mTranslateSize += e.LastTransSize
        ShowProgress(Path.GetFileName(e.FileOnPC), mTranslateSize, mTotalSize, ProgressAction.Transfer)
        e.Cancel = mCancel
    End Sub

    Private Sub OnDataTransfer(ByVal e As DataTransferEventArgs)
        ProcessTransferNotificationEventHandler(e)
    End Sub

    ''' <summary>Keeps the tree and the tool bar from being used while a job runs.</summary>
    Protected Sub LockWindow(ByVal blnLock As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf LockWindow), blnLock)
            Return
        End If
        EnableTreeView(Not blnLock)
        EnableToolbar(Not blnLock)
    End Sub

    ''' <summary>Shows the busy picture and the stop button while a job runs.</summary>
    Protected Sub SetWorking(ByVal blnWorking As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetWorking), blnWorking)
            Return
        End If
        picLoading.Visible = blnWorking
        btnAbrot.Enabled = blnWorking
        mCanEnabled = Not blnWorking
    End Sub

    Protected Sub EnableToolbar(ByVal blnEnable As Boolean)
        pnlTop.Enabled = blnEnable
    End Sub

    Protected Sub EnableTreeView(ByVal blnEnable As Boolean)
        tvwDevice.Enabled = blnEnable
    End Sub

    Protected Sub EnabledControl(ByVal blnEnable As Boolean)
        EnableToolbar(blnEnable)
        EnableTreeView(blnEnable)
        dgvDetail.Enabled = blnEnable
    End Sub

    Private Sub SetButtonsEnabled(ByVal blnEnable As Boolean)
        UpdateControlStatus(blnEnable)
    End Sub

    Private Sub SetMenuEnabled(ByVal blnEnable As Boolean)
        For Each item As ToolStripItem In cmsOperate.Items
            item.Enabled = blnEnable
        Next
    End Sub

    ''' <summary>Writes a line on the progress label (the timer mtrShowInfo clears it).</summary>
    Protected Sub ShowMessageInfo(ByVal strText As String)
        SetLabelTextString(lblCurrentFile, strText)
    End Sub

    Private Sub mtrShowInfo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtrShowInfo.Tick
        mtrShowInfo.Stop()
        SetPanel(False)
    End Sub

    ''' <summary>Sets a label's text from any thread.</summary>
    Protected Sub SetLabelTextString(ByVal lbl As Control, ByVal strText As String)
        If lbl.InvokeRequired Then
            lbl.Invoke(New Action(Of Control, String)(AddressOf SetLabelTextString), lbl, strText)
        Else
            lbl.Text = strText
        End If
    End Sub

    ''' <summary>Tells that the sync has ended (or is still running) on the progress label.</summary>
    Private Sub ShowSyncInfo(ByVal blnFinished As Boolean)
        picLoading.Visible = Not blnFinished
        If blnFinished Then
            ShowMessageInfo(Language.GetString("IDS_COMPLETE"))
        End If
    End Sub

    Private Sub ShowErrorMessage(ByVal strMessage As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ShowErrorMessage), strMessage)
            Return
        End If
        tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), strMessage, Language.GetString("STR_INFORMATION"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub ShowExistsTracks(ByVal strMessage As String, ByVal listFile As List(Of String), ByVal strAppend As String)
        ShowNotDoneInfo(strMessage, listFile, strAppend)
    End Sub

    ''' <summary>Marks the rows whose files are gone from the device (after the check of the files).</summary>
    Private Sub ShowMediaItems()
        ShowLostFiles()
    End Sub

    ''' <summary>While files are being added the tool bar is off and the busy picture on.</summary>
    Private Sub ImportMedia(ByVal blnDone As Boolean)
        EnableToolbar(blnDone)
        SetWorking(Not blnDone)
    End Sub

#End Region

#Region "Capacity"

    ''' <summary>The free space shown is no longer true (after a sync): it is read again when next asked.</summary>
    Protected Sub ClearCapacity()
        mRefreshCapacity = True
        mFreeCapacity = -1
    End Sub

    Protected Sub RefreshCapacity()
        ResetCapacity()
        ShowMediaCapacity()
    End Sub

    ''' <summary>Shows the device's free space on the page's label.</summary>
    Protected Sub ShowMediaCapacity()
        If mFreeCapacity < 0 Then Return
        SetLabelText(String.Format(Language.GetString("lngFreeCapacity"), Utility.FormatFileSize(mFreeCapacity)), MediaKey.Temp)
    End Sub

#End Region

#Region "Sync events of the library"

    Private Sub SyncBegin(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf SyncBegin), sender, e)
            Return
        End If
        mCurrentTrackIndex = 0
        SetPanel(True)
        SetWorking(True)
    End Sub

    ''' <summary>The sync has written the device: the page ends its sync state and tells it (mBackSync).</summary>
    Private Sub SyncComplete(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf SyncComplete), sender, e)
            Return
        End If
        SyncEnd(sender, e)
    End Sub

    Private Sub SyncProcess(ByVal sender As Object, ByVal e As SyncMediaEventArgs)
        PodScape_ConvertProgress(sender, e)
    End Sub

    Private Sub mIPod_SyncMedia_Error(ByVal sender As Object, ByVal e As SyncMediaEventArgs)
        If e.Current IsNot Nothing Then
            Common.Log("Sync failed: " & e.Current.FilePath)
            ShowMessageInfo(e.Current.Title)
        End If
    End Sub

#End Region

#Region "Commands"

    Private Sub AddFiles()
        AddMediaFiles()
    End Sub

    Private Sub ImportFiles()
        AddMediaFiles()
    End Sub

    ''' <summary>Adds the given files (of this computer) to the device as tracks of the type.</summary>
    Private Sub ImportFiless(ByVal strFiles() As String, ByVal node As tbTreeNode, ByVal type As MediaType)
        SyncToDevice(New MediaEventArgs(strFiles, node, type))
    End Sub

    Private Sub OnSyncFilePath(ByVal args As MediaEventArgs)
        If args.Files Is Nothing OrElse args.Files.Length = 0 Then Return
        If Not CheckSupport() Then Return
        SyncToDevice(args)
    End Sub

    Private Sub Export()
        dtvDown()
    End Sub

    Private Sub ExportFiles()
        dtvDown()
    End Sub

    Private Sub EditSelected()
        msEdit()
    End Sub

    ''' <summary>The edit button of a song's row: its information is edited.</summary>
    Private Sub CreateGenius()
        msEdit()
    End Sub

    ''' <summary>Writes what an edit changed to the device.</summary>
    Private Sub SelectDevice()
        Sync()
    End Sub

    ''' <summary>Syncs again; with blnWait it returns only when the library has written the device.</summary>
    Protected Function Sync(ByVal blnWait As Boolean) As Boolean
        Dim blnResult As Boolean = Sync()
        If blnResult AndAlso blnWait Then
            mIPod.CheckInSync()
        End If
        Return blnResult
    End Function

    ''' <summary>Writes the tracks just added to the device's database.</summary>
    Private Sub UpdateDatabaseName()
        Sync()
    End Sub

    Private Function DeleteItemsPrepare() As Boolean
        If mIPod Is Nothing OrElse tvwDevice.SelectedNode Is Nothing Then Return False
        Return CheckSupport()
    End Function

    ''' <summary>Plays the chosen track: copies it from the device and hands it to the program's player.</summary>
    Private Sub PlayMedia()
        If dgvDetail.SelectedRows.Count = 0 OrElse tbPlugins.Player Is Nothing Then Return
        Dim track As Track = TryCast(dgvDetail.SelectedRows(0).Tag, Track)
        If track Is Nothing Then Return
        Dim strFile As String = Path.Combine(Folder.TempFolder, Path.GetFileName(track.FilePath))
        If Not File.Exists(strFile) AndAlso Not mDevice.DownFromPhoneByAFC(track.FilePath, strFile) Then Return
        Dim list As Welmero.Components.Playlist = tbPlugins.Player.AddUserPlaylist(Me.Name)
        list.Urls.Clear()
        list.Urls.Add(strFile)
        tbPlugins.Player.SetUserPlaylist(list)
        tbPlugins.Player.Play(0)
        mPlayFile = strFile
    End Sub

    ''' <summary>Stops the player when it plays a track this page handed it.</summary>
    Private Sub StopPlay()
        If String.IsNullOrEmpty(mPlayFile) OrElse tbPlugins.Player Is Nothing Then Return
        tbPlugins.Player.Stop()
        mPlayFile = Nothing
    End Sub

#End Region

#Region "Tracks and files"

    Private Function GetPhoneFilePath(ByVal track As Track) As String
        Return track.FilePath
    End Function

    Private Function GetPodFullName(ByVal track As Track) As String
        Return track.FilePath
    End Function

    Private Function GetSecondTitle(ByVal track As Track) As String
        If String.IsNullOrEmpty(track.Title) Then
            Return Path.GetFileNameWithoutExtension(track.FilePath)
        End If
        Return track.Title
    End Function

    Private Function GetPlayCount(ByVal track As Track) As Integer
        Return track.PlayCount
    End Function

    Private Function GetDirectorySize(ByVal strPath As String) As Long
        Return GetTotalBytes(strPath)
    End Function

    Private Function GetNoDuplicationFileName(ByVal strFile As String) As String
        Return RenameFile(strFile)
    End Function

    ''' <summary>Files that must be converted first wait until the others are added.</summary>
    Private Function IsNeedWaitImport(ByVal strFile As String, ByVal type As MediaType) As Boolean
        Return CheckNeedConvert(strFile, type)
    End Function

    Private Function ConvertToRingtone(ByVal strFile As String) As String
        Return ConvertMedia(strFile)
    End Function

    ''' <summary>A book: its kind comes from its extension.</summary>
    Private Function CreateAutoTrack(ByVal strFile As String) As NewTrack
        Dim track As NewTrack = InitNormaleFile(strFile)
        Select Case Path.GetExtension(strFile).ToLower()
            Case ".pdf"
                track.MediaType = MediaType.PDFBook
            Case ".epub"
                track.MediaType = MediaType.Book
            Case Else
                track.MediaType = MediaType.MediaNone
        End Select
        Return track
    End Function

    ''' <summary>A new track of the type from a file: MP3 tags for songs, the file's tags and video values for the rest.</summary>
    Private Function CreateNewTrack(ByVal strFile As String, ByVal type As MediaType) As NewTrack
        Dim track As NewTrack
        If Path.GetExtension(strFile).ToLower() = ".mp3" Then
            track = InitNewTrack(strFile)
            track.MediaType = type
        Else
            track = InitRTF(strFile, type)
        End If
        Return track
    End Function

    Private Function CreateSpecialTrack(ByVal strFile As String) As NewTrack
        Return InitNormaleFile(strFile)
    End Function

    ''' <summary>Fills in what the tags of a file lack: a video's length, size and picture.</summary>
    Private Sub FillDetialData(ByVal track As NewTrack)
        DoInfoUpdate(track)
    End Sub

    ''' <summary>A video the device can't play as it is (not MPEG-4 / QuickTime) is converted first.</summary>
    Private Function ShouldConvertTo3G2(ByVal strFile As String, ByVal type As MediaType) As Boolean
        Select Case Path.GetExtension(strFile).ToLower()
            Case ".mp4", ".m4v", ".mov", ".3gp", ".3g2"
                Return False
        End Select
        Return True
    End Function

    ''' <summary>The file types the open dialog offers for the kind shown.</summary>
    Private Function GetMediaFileFilter() As String
        Select Case mSelectMediaType
            Case MediaType.Audio, MediaType.Podcast, MediaType.AudioBook
                Return "Audio (*.mp3;*.m4a;*.m4b;*.aac;*.wav)|*.mp3;*.m4a;*.m4b;*.aac;*.wav"
            Case MediaType.Ringtone
                Return "Ringtone (*.m4r;*.mp3;*.m4a)|*.m4r;*.mp3;*.m4a"
            Case MediaType.eBook, MediaType.PDFBook
                Return "Books (*.epub;*.pdf)|*.epub;*.pdf"
            Case MediaType.Video, MediaType.MusicVideo, MediaType.TVShow, MediaType.iTunesU
                Return "Video (*.mp4;*.m4v;*.mov;*.avi;*.wmv;*.mkv;*.rmvb)|*.mp4;*.m4v;*.mov;*.avi;*.wmv;*.mkv;*.rmvb"
        End Select
        Return "*.*|*.*"
    End Function

#End Region

End Class

''' <summary>
''' The notice that a media sync has ended: OK when the user takes note (the page is used
''' again), Cancel when it is closed otherwise.
''' </summary>
Public Class BackSyncNotice
    Private ReadOnly mOwner As frmMediaBase

    Public Event OK As EventHandler
    Public Event Cancel As EventHandler

    Public Sub New(ByVal owner As frmMediaBase)
        mOwner = owner
    End Sub

    Public Sub Show()
        Dim result As DialogResult = tbMessageBox.Show(mOwner, mOwner.Language.GetString("IDS_COMPLETE"), mOwner.Language.GetString("STR_INFORMATION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        If result = DialogResult.OK Then
            RaiseEvent OK(Me, EventArgs.Empty)
        Else
            RaiseEvent Cancel(Me, EventArgs.Empty)
        End If
    End Sub
End Class

''' <summary>What the media pieces read of a cell button event under the other version's name.</summary>
Public Module CellButtonEventArgsMediaExtensions
    ''' <summary>The button of the cell the event is about.</summary>
    <Extension()>
    Public Function Style(ByVal e As CellButtonEventArgs) As CellButtonStyle
        Return CType(e.CellButton, CellButtonStyle)
    End Function
End Module

Partial Public Class MediaEventArgs
    Public Sub New()
    End Sub

    Public Sub New(ByVal files As String(), ByVal node As tbTreeNode, ByVal type As SharePodLib.Parsers.iTunesDB.MediaType)
        Me.Files = files
        Me.Node = node
        Me.Type = type
    End Sub

    ''' <summary>The files (the name the sync pieces use).</summary>
    Public ReadOnly Property StringDatas As String()
        Get
            Return Me.Files
        End Get
    End Property
End Class

End Namespace
