' Adds local media files to the connected device's track database and refreshes the device tree
' and detail grid. AddMedia runs on the UI thread and resolves the target node's track list. It
' then passes each file to AddMediaFile, which builds a NewTrack by media type, checks it against
' mFreeCapacity, adds it to mIPod.Tracks and updates playlist and grid. Files that
' IsNeedWaitImport flags go into mQueueImportFiles and are added after the direct ones.
' AddMediaFiles is the dialog entry that hands chosen files to SyncToDevice.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib.Exceptions
Imports SharePodLib.Commands
Imports Microsoft.Win32
Imports quameVik.Util
Imports Welmero.Components

Namespace quameVik

Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Add media"

    Private mblnAddingMedia As Boolean

#Region "MediaFile"

    ''' <summary>
    ''' True while AddMedia is emptying mQueueImportFiles; a call that finds it True leaves the
    ''' queue alone.
    ''' </summary>
    Private mblnImportingWaitFiles As Boolean

    ''' <summary>
    ''' Callable from any thread and returns at once for an empty array; node.Tag must not be
    ''' Nothing, since it is enumerated before the Try.
    ''' </summary>
    Protected Sub AddMedia(ByVal strFiles() As String, ByVal node As tbTreeNode, ByVal type As MediaType)
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the caller waits until the marshalled call finishes.
            Me.Invoke(New AddMediaOKHandler(AddressOf AddMedia), New Object() {strFiles, node, type})
            Return
        End If

        'Check Available
        If strFiles.Length = 0 Then
            Return
        End If

        Dim listTrack As New List(Of Track)
        Dim listNewTrack As New List(Of Track)
        Dim typePlaylist As MediaType = type
        Dim nodePlaylist As tbTreeNode = node
        Dim listSkipTracks As New List(Of String)
        Dim listExistTracks As New List(Of String)
        Dim hasTrack As Boolean = False

        ' Voice memos are stored as audio under the tree node keyed "VoiceMemos"; nodePlaylist and
        ' typePlaylist keep the original target so AddMediaFile can also file each track into that
        ' playlist.
        If type = MediaType.MediaVoiceMemos Then
            type = MediaType.MediaAudio
            node = CType(tvwDevice.Nodes.Item("VoiceMemos"), tbTreeNode)
        End If

        'Get TrackList
        If TypeOf node.Tag Is List(Of Track) Then
            listTrack = CType(node.Tag, List(Of Track))
        Else
            For Each trackItem As Track In CType(node.Tag, IEnumerable)
                listTrack.Add(trackItem)
            Next
        End If

        ImportMedia(False)
        Try
            mblnImportingWaitFiles = False
            tvwDevice.Enabled = False
            mblnAddingMedia = True
            Dim intCount As Integer = 0
            For Each strFile As String In strFiles
                intCount += 1
                ' Lets the form repaint and handle input, such as setting mCancel, between files.
                Application.DoEvents()
                ' A False from AddMediaFile (ringtone conversion produced no file, or not enough
                ' space) abandons the rest of the batch, but the cleanup after End Try still runs.
                If IsNeedWaitImport(strFile, type) Then
                    mQueueImportFiles.Enqueue(New KeyValuePair(Of String, MediaType)(strFile, type))
                ElseIf Not AddMediaFile(strFile, type, nodePlaylist, typePlaylist, listNewTrack, listTrack, listExistTracks) Then
                    Exit Try
                End If
            Next

            If Not mblnImportingWaitFiles Then
                mblnImportingWaitFiles = True
                mblnNoShowConverMessage = False
                ' Queued files are handled after all direct ones; mCancel is checked after each
                ' item, so a cancel stops after the current file and leaves the remainder queued.
                Do While mQueueImportFiles.Count > 0
                    hasTrack = True
                    Dim item As KeyValuePair(Of String, MediaType) = mQueueImportFiles.Dequeue()
                    If Not AddMediaFile(item.Key, item.Value, nodePlaylist, typePlaylist, listNewTrack, listTrack, listExistTracks) Then
                        Exit Try
                    End If
                    If mCancel Then
                        Exit Do
                    End If
                Loop
                mblnImportingWaitFiles = False
            End If

            SetLabelText(Nothing, MediaKey.None)

            ' The voice-memo playlist node shows the grid's row count, while node shows its full
            ' list count.
            If typePlaylist = MediaType.MediaVoiceMemos Then
                nodePlaylist.NodeNumber = dgvDetail.RowCount
            End If
            ' For example, 10 tracks plus 3 newly added, non-modified ones gives 13.
            node.NodeNumber = listTrack.Count
        Catch ex As Exception
            Debug.Print(ex.ToString())
            ' The owner is the form itself when it has no parent, otherwise mApplication.
            tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), ex.Message, Language.GetString("STR_INFORMATION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        tvwDevice.Enabled = True
        Try
            ' Scrolls to the last row so new tracks are visible; setting this property can throw,
            ' so errors are only printed.
            If dgvDetail.RowCount > 0 Then
                Me.dgvDetail.FirstDisplayedScrollingRowIndex = dgvDetail.RowCount - 1
            End If
        Catch ex As Exception
            Debug.Print(ex.ToString())
        End Try

        ' Reports every file rejected with TrackAlreadyExistsException, with their count.
        If listExistTracks.Count > 0 Then
            Dim strMsg As String = String.Format(Language.GetString(""), listExistTracks.Count)
            ShowExistsTracks(strMsg, listExistTracks, "")
        End If

        If listSkipTracks.Count > 0 Then
            ShowExistsTracks(Language.GetString("ExistsTracks"), listSkipTracks, "")
        End If
        listSkipTracks.Clear()
        listSkipTracks = Nothing

        ' If the list is empty and nothing was added, the panel and buttons are reset. If no
        ' queued file was processed, or something was added, the database name is updated.
        ' Otherwise queued files were processed but none added, and the import step is restarted.
        If listNewTrack.Count <= 0 AndAlso listTrack.Count <= 0 Then
            SetPanel(False)
            UpdateButtonStatus(True)
        ElseIf Not hasTrack OrElse listNewTrack.Count > 0 Then
            UpdateDatabaseName()
        Else
            SetPanel(False)
            ImportMedia(True)
        End If

        ' Cleared so the next batch does not start cancelled.
        mCancel = False
    End Sub

    ''' <summary>
    ''' Returns False only to stop the batch; a duplicate goes into listExistTracks, and any other
    ''' exception is swallowed with True returned.
    ''' </summary>
    Private Function AddMediaFile(ByVal strFile As String, ByVal type As MediaType, ByVal nodePlaylist As tbTreeNode, ByVal typePlaylist As MediaType, ByVal listNewTrack As List(Of Track), ByVal listTrack As List(Of Track), ByVal listExistTracks As List(Of String)) As Boolean
        Dim blnResult As Boolean = True
        Dim infoTrack As NewTrack = Nothing
        Dim trackAdded As Track = Nothing
        Try
            Select Case type
                Case MediaType.MediaBook
                    ' CreateAutoTrack picks the type; the requested type stays when it reports
                    ' MediaNone.
                    infoTrack = CreateAutoTrack(strFile)
                    If infoTrack.MediaType <> MediaType.MediaNone Then
                        type = infoTrack.MediaType
                    End If

                Case MediaType.MediaRingtone
                    Dim strExt As String = Path.GetExtension(strFile).ToLower()
                    Dim strRingtone As String = strFile
                    If strExt = "" OrElse strExt = "" Then
                        ' Files with these extensions are converted first, and the track is built
                        ' from the converted file.
                        strRingtone = ConvertToRingtone(strFile)
                        If Not File.Exists(strRingtone) Then
                            tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), String.Format("", Language.GetString(""), "", strFile), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            blnResult = False
                            Exit Try
                        End If
                        infoTrack = CreateNewTrack(strRingtone, type)
                    Else
                        infoTrack = CreateNewTrack(strFile, type)
                    End If

                Case Else
                    If Path.GetExtension(strFile).ToLower() = "" Then
                        infoTrack = CreateSpecialTrack(strFile)
                    Else
                        ' Podcasts with these endings are reclassified as video podcasts before
                        ' the track is created.
                        If type = MediaType.MediaPodcast AndAlso (strFile.EndsWith("", StringComparison.OrdinalIgnoreCase) OrElse strFile.EndsWith("", StringComparison.OrdinalIgnoreCase)) Then
                            type = MediaType.MediaVideoPodcast
                        End If
                        infoTrack = CreateNewTrack(strFile, type)
                    End If
            End Select

            ' A value of -1 turns the space check off. With 500 MB free, a 600 MB file fails and
            ' sets mRefreshCapacity; a 200 MB file leaves 300 MB.
            If Me.mFreeCapacity <> -1 AndAlso Not infoTrack.Cancel Then
                Dim info As New FileInfo(infoTrack.FilePath)
                If Me.mFreeCapacity - info.Length < 0 Then
                    Me.mRefreshCapacity = True
                    tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    blnResult = False
                    Exit Try
                End If
                Me.mFreeCapacity = Me.mFreeCapacity - info.Length
            End If

            ' A cancelled track still returns True, so the batch goes on, and its size is not
            ' taken off mFreeCapacity.
            If infoTrack.Cancel Then
                Exit Try
            End If

            ' SetDefaultTrackInfo reads this MediaType, so it must be set first.
            infoTrack.MediaType = type
            SetDefaultTrackInfo(infoTrack)
            mIPod.CheckInSync()
            trackAdded = mIPod.Tracks.Add(infoTrack)
            listNewTrack.Add(trackAdded)
            ' Modified tracks go only into listNewTrack; new ones also join listTrack and are
            ' recorded in mDictNewTrack under their DBId.
            If Not trackAdded.IsModify Then
                listTrack.Add(trackAdded)
                mDictNewTrack(trackAdded.DBId) = False
            End If

            ' Voice memos go into the playlist named by the node text; a grid row is inserted only
            ' when the track was not already in it, and the general insert below is skipped.
            If typePlaylist = MediaType.MediaVoiceMemos Then
                Dim playlist As iTunesDB.Playlist = mIPod.Playlists.GetPlaylistByName(nodePlaylist.Text)
                If playlist Is Nothing Then
                    Exit Try
                End If
                If Not playlist.ContainsTrack(trackAdded) Then
                    playlist.AddTrack(trackAdded)
                    InsertTrack(trackAdded, False, mSelectMediaType = MediaType.MediaAudio Or mSelectMediaType = MediaType.MediaVoiceMemos)
                End If
                If trackAdded.IsModify Then
                    trackAdded.Operation = OperationType.None
                End If
                Exit Try
            End If

            ' The third argument is True when the selected view is audio or voice memos.
            If trackAdded.Operation = OperationType.Add Then
                InsertTrack(trackAdded, False, mSelectMediaType = MediaType.MediaAudio Or mSelectMediaType = MediaType.MediaVoiceMemos)
            End If
        Catch ex As TrackAlreadyExistsException
            listExistTracks.Add(strFile)
        Catch ex As Exception
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' For the six listed types only, an empty Artist or Album gets a localized default; other
    ''' fields and types are left alone.
    ''' </summary>
    Private Sub SetDefaultTrackInfo(ByVal infoTrack As NewTrack)
        If infoTrack.MediaType = MediaType.MediaPodcast OrElse _
           infoTrack.MediaType = MediaType.MediaVideoPodcast OrElse _
           infoTrack.MediaType = MediaType.MediaAudiobook OrElse _
           infoTrack.MediaType = MediaType.MediaMusicVideo OrElse _
           infoTrack.MediaType = MediaType.MediaTVShow OrElse _
           infoTrack.MediaType = MediaType.MediaITunesUVideo Then
            If String.IsNullOrEmpty(infoTrack.Artist) Then
                infoTrack.Artist = Language.GetString("")
            End If
            If String.IsNullOrEmpty(infoTrack.Album) Then
                infoTrack.Album = Language.GetString("")
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Files picked in a multi-select dialog go to SyncToDevice with the selected node and media
    ''' type; errors are ignored.
    ''' </summary>
    Private Sub AddMediaFiles()
        If Not CheckSupport() Then
            Return
        End If

        Try
            Dim dlgOpen As New OpenFileDialog()
            dlgOpen.Filter = GetMediaFileFilter()
            dlgOpen.Multiselect = True
            dlgOpen.CheckFileExists = True
            If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SyncToDevice(New MediaEventArgs(dlgOpen.FileNames, Me.tvwDevice.SelectedNode, mSelectMediaType))
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class

End Namespace
