' Runs maintenance on a connected device's media library from the media form. One path takes the
' selected tracks that have lyrics, downloads each file to a temporary folder, re-saves its tag
' through Mp3Info and copies it back, measuring progress against a shared byte total and
' collecting the titles that failed. The abort handler sets the shared mCancel flag, which that
' loop polls. Another path drops album and artist entries that no track uses, marks tracks whose
' files are gone for deletion, deletes device music and ringtone files that no track points to,
' then saves artwork and syncs. The rest checks for the e-book app, switches the controls to
' match, and restarts a background file check.
Imports Welmero.Components
Imports System.ComponentModel
Imports System.IO
Imports Welmero.Device
Imports SharePodLib.Parsers
Imports Welmero.CoreFoundation
Imports quameVik.Core
Imports SharePodLib.Parsers.iTunesDB

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Button Event"

    ''' <summary>
    ''' Collects only the selected rows whose Tag track has lyrics and whose file exists on the
    ''' device; each row's Tag must hold a Track.
    ''' </summary>
    Private Sub btnCorrectionMusicLRC_Click(ByVal c As System.Object, ByVal e As System.EventArgs) Handles tsmiCorrectionMusicLRC.Click
        Dim listTracks As List(Of Track)
        listTracks = New List(Of Track)
        For Each r As DataGridViewRow In dgvDetail.SelectedRows
            Dim track As Track = r.Tag
            If track.HasLyrics AndAlso mDevice.ExistsByAFC(track.FilePath) Then
                listTracks.Add(track)
            End If
            Application.DoEvents()
        Next
        CorrectionMusicLRC(listTracks)
    End Sub

    Private Sub btnCease_Click(ByVal c As System.Object, ByVal e As System.EventArgs) Handles btnAbrot.Click
        ' CorrectionMusicLRC reads this flag only after each download, so an upload already
        ' running still finishes before the loop stops.
        mCancel = True
        SetPanel(False)
    End Sub
#End Region

#Region "Correction Music LRC"

    Private Sub btnCorrectionMusic_Click(ByVal c As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim tracks As List(Of String)
        Dim files() As String
        Dim listAlbums As List(Of AlbumListItem)
        Dim listArtists As List(Of ArtistListItem)
        Dim iCount As Integer
        Dim iCount2 As Integer
        Dim iCount3 As Integer

        ' With no track list there is nothing to compare against, so the buttons stay as they are
        ' and no sync starts.
        If mIPod.Tracks Is Nothing Then
            Return
        End If
        UpdateButtonStatus(False)
        mIPod.StartSync()

        ' Albums and artists are pruned only on devices reporting version 500 or higher. An album
        ' is kept if any track matches both its album name and its artist. An artist is kept if
        ' any track matches the artist name alone.
        If mDevice.VersionNumber >= 500 Then
            listAlbums = New List(Of AlbumListItem)
            listArtists = New List(Of ArtistListItem)
            iCount3 = 0
            For Each al As AlbumListItem In mIPod.AlbumList
                iCount3 = iCount3 + 1
                SetLabelText(String.Format(Language.GetString("SAS8xaY_AzYcSISKjV2A"), iCount3, mIPod.AlbumList.Count), MediaKey.None)
                Application.DoEvents()
                Dim exist As Boolean = False
                For Each t As Track In mIPod.Tracks.Items
                    If al.AlbumName = t.Album AndAlso al.ArtistName = t.Artist Then
                        exist = True
                        Exit For
                    End If
                Next
                If Not exist Then listAlbums.Add(al)
            Next

            iCount3 = 0
            If mDevice.VersionNumber >= 500 Then
                For Each al2 As ArtistListItem In mIPod.ArtistList
                    iCount3 = iCount3 + 1
                    SetLabelText(String.Format(Language.GetString("SAS8xaY_JgpgNAuYJgNG"), iCount3, mIPod.ArtistList.Count), MediaKey.None)
                    Application.DoEvents()
                    Dim exist As Boolean = False
                    For Each t As Track In mIPod.Tracks.Items
                        If al2.ArtistName = t.Artist Then
                            exist = True
                            Exit For
                        End If
                    Next
                    If Not exist Then listArtists.Add(al2)
                Next
            End If

            ' Removal is done in separate passes after the scans so the lists are not changed
            ' while they are being enumerated.
            For Each al3 As AlbumListItem In listAlbums
                mIPod.AlbumList.Remove(al3)
            Next

            For Each ar As ArtistListItem In listArtists
                mIPod.ArtistList.Remove(ar)
            Next
        End If

        ' Holds the device paths of tracks whose files still exist; it becomes the keep-list for
        ' the file cleanup below.
        tracks = New List(Of String)
        iCount = 0
        For Each item As Track In mIPod.Tracks.Items
            iCount = iCount + 1
            SetLabelText(String.Format(Language.GetString("SAS8xaY_EE9VudzYACZ3"), iCount, mIPod.Tracks.Count), MediaKey.None)
            Application.DoEvents()
            If (mDevice.ExistsByAFC(item.FilePath)) Then
                tracks.Add(item.FilePath)
            Else
                ' Tracks without a file are marked for deletion, and every track is flagged dirty
                ' so the following sync writes it out.
                item.Operation = OperationType.Delete
            End If
            item.IsDirty = True
        Next

        files = mDevice.GetFilesByAFC(mDevice.iPath.iTunesControlMusicFolder)
        iCount2 = 0

        For Each file As String In files
            iCount2 = iCount2 + 1
            ' The total is files.Length + 1 because the ringtones pass is counted as one more
            ' step. With 20 music subfolders, the label runs 1/21 to 20/21 and the ringtones step
            ' shows 21/21.
            SetLabelText(String.Format(Language.GetString("SAS8xaY_5DnnsBfsQ27h"), iCount2, files.Length + 1), MediaKey.None)
            Application.DoEvents()
            Dim path1 As String = String.Concat(mDevice.iPath.iTunesControlMusicFolder, _
                "SAS8xaY_To5hWbHmH1IU", file)
            Dim files2() As String = mDevice.GetFilesByAFC(path1)
            For Each file2 As String In files2
                Dim path2 As String = String.Concat(path1, "/", file2)
                ' A file survives only if its composed path equals a track's FilePath exactly as a
                ' string; every other file in the subfolder is deleted.
                If tracks.Contains(path2) Then
                Else
                    mDevice.DeleteFileByAFC(path2)
                End If
            Next
        Next

        iCount2 = iCount2 + 1
        SetLabelText(String.Format(Language.GetString("CheckRingtones"), iCount2, files.Length + 1), MediaKey.None)
        Application.DoEvents()
        Dim files3() As String = mDevice.GetFilesByAFC(mDevice.iPath.RingtonesFolder)
        For Each file3 As String In files3
            Dim path3 As String = String.Concat(mDevice.iPath.RingtonesFolder, "/", file3)
            ' Ringtone files are checked against the same music track paths, so any ringtone whose
            ' path is not among those tracks is deleted.
            If Not tracks.Contains(path3) Then
                mDevice.DeleteFileByAFC(path3)
            End If
        Next
        SetLabelText(String.Empty, MediaKey.None)
        Application.DoEvents()

        mIPod.ArtworkDB.Save()
        ' The second call, Sync(True), runs only when the first Sync() returns True.
        If Sync() Then
            Sync(True)
        End If
        UpdateButtonStatus(True)
    End Sub

#End Region

    Private Sub CorrectionMusicLRC(ByVal listTrack As List(Of Track))
        mCancel = False
        mIsCorrectionMusicLRC = True
        mTotalSize = 0
        mTranslateSize = 0
        SetPanel(True)
        For Each track As Track In listTrack
            ' Each track adds twice its byte count to the progress total. For example, tracks of 3
            ' MB and 5 MB give a total of 16 MB.
            mTotalSize = mTotalSize + track.FileSize.ByteCount * 2
        Next
        Dim tracksError = New List(Of String)
        ' An exception on one track reports that track and the loop goes on with the next; the
        ' panel and buttons are still restored below.
            For Each track As Track In listTrack
                ' The title is set before the Try so that a failure at any step reports the right
                ' track.
                mCorrectionMusic = track.Title
                Try
                PushMediaTransfer(String.Empty, 0, 0, ProgressAction.Transfer)
                Dim localFolderPath As String = Welmero.CoreFoundation.Folder.TempFolder & "SAS8xaY_To5hWbHmH1IU"
                Dim localFilePath As String = localFolderPath & Path.GetFileName(track.FilePath)
                Folder.CheckFolder(localFolderPath)
                ' The download passes no progress callback; only the later upload reports progress
                ' through OnDataTransfer.
                mDevice.DownFromPhoneByAFC(track.FilePath, localFilePath, Nothing, Nothing)
                If mCancel Then Exit For
                ' If no local copy exists after the download, the track is reported and skipped
                ' without an upload.
                If File.Exists(localFilePath) Then
                    ' The local copy's tag is loaded and saved back, and that rewritten file
                    ' replaces the original at the same device path.
                    Dim id3Info As New Mp3Info(localFilePath)
                    id3Info.Save()
                Else
                    tracksError.Add(mCorrectionMusic)
                    Continue For
                End If
                If Not mDevice.CopyToPhoneByAFC(localFilePath, track.FilePath, AddressOf OnDataTransfer, Nothing) Then tracksError.Add(mCorrectionMusic)
                Catch ex As Exception
                    tracksError.Add(mCorrectionMusic)
                End Try
            Next
        SetPanel(False)
        SetButtonsEnabled(True)
        SetMenuEnabled(True)
        If tracksError.Count > 0 Then
            Dim name As String = ""
            For Each t As String In tracksError
                name = name & "SAS8xaY_4/YEwJLpxWw" & t
            Next

            ' The message box is owned by the form itself when it has no Parent, and by
            ' mApplication otherwise; the failed titles are appended to the message.
            MessageBox.Show(CType(IIf(Me.Parent Is Nothing, Me, mApplication), IWin32Window), String.Concat(Language.GetString("deviceUpdate_7"), name), Language.GetString("298"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        mDevice.DeleteFileByAFC("SAS8xaY_lo4BOZIFHsnqNB2j6g8I")
        mDevice.StartSync()
        mDevice.EndSync()
        ' The flag is cleared only at the end, after cleanup and the sync calls.
        mIsCorrectionMusicLRC = False
    End Sub

    Public Function CheckEBooksExist() As Boolean
        Dim checked As Boolean = False
        Dim node As tbTreeNode
        ' The lookup relies on a node with this key; if it is missing, node is Nothing and setting
        ' Loading fails.
        node = tvwDevice.Nodes("SAS8xaY_CBYVJQBzwpHGXq")
        node.Loading = True
        ' Lets the node show its loading state before the blocking install check runs.
        Application.DoEvents()
        ' The cast requires mIPod.Device to be an iPhoneDevice; any other type raises an exception
        ' here.
        checked = iPhoneDeviceHelper.CheckiBooksInstalled(CType(mIPod.Device, iPhoneDevice))
        node.Loading = False
        Return (checked)
    End Function

    Protected Overridable Sub SwitchEbooksState(ByVal isEBooksExist As Boolean)
        If isEBooksExist Then
            dgvDetail.Visible = True
            mIsCheckiBooks = True
            btnImport.Enabled = True
            btnCheck.Enabled = True
            btnDelete.Enabled = True
            ' Import and delete stay disabled while the selected media type equals this value,
            ' even when the e-book app is present; check stays enabled.
            Dim enable As Boolean = mSelectMediaType <> CType(&H100001, MediaType)
            btnImport.Enabled = enable
            btnDelete.Enabled = enable
            tsmiImport.Enabled = enable
            tsmiDelete.Enabled = enable
        Else
            dgvDetail.Visible = False
            mIsCheckiBooks = False
            ' Assumes a node is selected; the selected node's count is reset to 0 while the app is
            ' missing.
            tvwDevice.SelectedNode.NodeNumber = 0
            btnImport.Enabled = False
            btnDelete.Enabled = False
            btnDelete.Enabled = False
            btnCheck.Enabled = btnDelete.Enabled
            tsmiImport.Enabled = btnImport.Enabled
            tsmiDelete.Enabled = btnDelete.Enabled
        End If
    End Sub

    Private Sub StartCheckFilesExist()
        If bgwCheckFilesExist.IsBusy Then
            ' CancelAsync only requests a stop. DoEvents gives the worker one chance to finish; if
            ' it is still busy afterwards, no new run starts on this call.
            bgwCheckFilesExist.CancelAsync()
            Application.DoEvents()
        End If
        If Not bgwCheckFilesExist.IsBusy Then
            bgwCheckFilesExist.RunWorkerAsync()
        End If
    End Sub

End Class
End Namespace
