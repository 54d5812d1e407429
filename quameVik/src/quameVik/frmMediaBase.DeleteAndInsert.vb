' Removes the selected tracks from the device view and adds track rows to the detail grid.
' DeleteItems confirms with the user, then, after mIPod.Begin, flags each selected Track for
' deletion and detaches it from the node's track list or from the VideoMusic node and its
' playlist. Along the way it adds the track's size back to mFreeCapacity and, for some media
' kinds, deletes the file or ringtone entry at once. It then recounts playlist nodes, removes the
' grid rows, refreshes capacity and calls Sync. InsertTrack builds the grid row and stores the
' Track in row.Tag, which is where DeleteItems reads each selected track from.
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Members"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Any exception is caught and logged rather than passed to the caller.
    ''' </summary>
    Private Sub DeleteItems()
        Try
            ' Nothing else runs when the preparation step returns False.
            If Not DeleteItemsPrepare() Then
                Exit Sub
            End If
            Dim strMedia As String = ""
            ' strMedia is only used in prompt text; a media type matching no case leaves it empty,
            ' so the prompts then carry no media word.
            Select Case mSelectMediaType
                Case MediaType.Audio, CType(-2, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = Language("Music")
                Case MediaType.Movie
                    strMedia = Language.GetString("Movie")
                Case CType(32, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = Language.GetString("Podcasts")
                Case CType(4194304, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = Language("MusicVideoPodcast")
                Case MediaType.Ringtone
                    strMedia = Language.GetString("Ringtones")
                Case CType(8, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = Language.GetString("iTunesU")
                Case CType(4, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = "Video Music"
                Case CType(2097154, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = "Video Music (Movie)"
                Case MediaType.TVShow
                    strMedia = Language.GetString("Tv Show")
                Case CType(1048577, SharePodLib.Parsers.iTunesDB.MediaType)
                    strMedia = Language.GetString("Alert Tone")
            End Select
            If dgvDetail.SelectedRows.Count = 0 Then
                tbMessageBox.Show(IIf(Parent Is Nothing, Me, mApplication), Language("PleaseSelect") & strMedia, Language.GetString("DeleteTrack"), MessageBoxButtons.OK, MessageBoxIcon.None)
                Exit Sub
            End If
            Dim strMessageBox As String = ""
            ' With one row the format string gets only the title; with several it also gets the
            ' row count and media label, and movies switch to their own resource string.
            If dgvDetail.SelectedRows.Count = 1 Then
                strMessageBox = String.Format(Language("AreSureToDelete"), dgvDetail.SelectedRows(0).Cells("TITLE_TRACK").Value)
            Else
                strMessageBox = String.Format(Language("AreSureToDelete"), dgvDetail.SelectedRows(0).Cells("TITLE_TRACK").Value, dgvDetail.SelectedRows.Count, strMedia)
                ' This compares translated text, so it depends on the same resource lookup
                ' returning the same string.
                If strMedia = Language.GetString("Movie") Then strMessageBox = String.Format(Language.GetString("AreSureToDeleteMovie"), dgvDetail.SelectedRows(0).Cells("TITLE_TRACK").Value, dgvDetail.SelectedRows.Count)
            End If
            ' Button2 makes Cancel the default, so pressing Enter aborts; any result other than
            ' Cancel goes on to delete.
            If tbMessageBox.Show(IIf(Parent Is Nothing, Me, mApplication), strMessageBox, Language.GetString("DeleteTrack"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If mSelectMediaType = CType(4194304, SharePodLib.Parsers.iTunesDB.MediaType) Then UpdateButtonStatus(False)
            mIPod.Begin()
            Dim objTag As Object = tvwDevice.SelectedNode.Tag
            Dim row As DataGridViewRow
            ' Rows and tracks are copied out first because removing rows from dgvDetail changes
            ' SelectedRows while it is being enumerated.
            Dim lstRows As New List(Of DataGridViewRow)
            Dim lstTracks As New List(Of Track)
            For Each row In dgvDetail.SelectedRows
                lstRows.Add(row)
                lstTracks.Add(DirectCast(row.Tag, Track))
            Next
            Dim objSelectNode As tbTreeNode = tvwDevice.SelectedNode
            Dim objVideoNode As tbTreeNode = tvwDevice.Nodes("VideoMusic")
            Dim objPlaylist As iTunesDB.Playlist = mIPod.Playlists.GetPlaylistByName(objSelectNode.Text)
            For Each objTrack As Track In lstTracks
                ' A List(Of Track) tag is the selected node's own collection; otherwise the track
                ' comes out of the VideoMusic node's list and out of the playlist named after the
                ' selected node's text.
                If TypeOf objTag Is List(Of Track) Then
                    objTag.Remove(objTrack)
                Else
                    objVideoNode.Tag.Remove(objTrack)
                    objPlaylist.RemoveTrack(objTrack)
                End If
                ' 将数据库文件也删除掉
                objTrack.Operation = OperationType.Delete
                ' A value of -1 means the free capacity is unknown, so it is left alone; with
                ' 1,000,000 free bytes, deleting a 5,000,000-byte track gives 6,000,000.
                If mFreeCapacity <> -1 Then
                    mFreeCapacity += objTrack.FileSize.ByteCount
                End If
                ' Files of these two kinds are deleted immediately, and ringtones are dropped from
                ' the ringtone database by file name; other kinds rely only on the Delete flag.
                If objTrack.MediaKind = CType(4194304, SharePodLib.Parsers.iTunesDB.MediaType) OrElse objTrack.MediaKind = CType(8388608, SharePodLib.Parsers.iTunesDB.MediaType) Then
                    mIPod.DeleteFile(mIPod.GetPathFromIPod(objTrack.FilePath))
                ElseIf objTrack.MediaKind = MediaType.Ringtone Then
                    mIPod.RingtoneDatabase.Remove(System.IO.Path.GetFileName(objTrack.FilePath))
                End If
            Next
            ' Counts only plain user playlists and skips tracks already flagged Delete, so a
            ' 10-track playlist with 3 flagged shows 7 on its "Playlist_" & Id node.
            If mSelectMediaType = MediaType.Audio OrElse objSelectNode.Name.Equals("AlbumList", StringComparison.OrdinalIgnoreCase) Then
                For Each PL As iTunesDB.Playlist In mIPod.Playlists
                    If Not PL.IsMaster AndAlso Not PL.IsPodcastPlaylist AndAlso Not PL.IsSmartPlaylist AndAlso Not PL.IsFolder AndAlso PL.DistinguishedKind = 0 Then
                        Dim intCount As Integer = 0
                        For Each PT As Track In PL.Tracks
                            If PT.Operation = OperationType.Delete Then Continue For
                            intCount += 1
                        Next
                        tvwDevice.Nodes("Playlist_" & PL.Id).NodeNumber = intCount
                    End If
                Next
                ' The VideoMusic node shows the size of its Tag list after the removals above.
                objVideoNode.NodeNumber = CInt(objVideoNode.Tag.Count)
            End If
            dgvDetail.SuspendLayout()
            For Each row In lstRows
                dgvDetail.Rows.Remove(row)
            Next
            dgvDetail.ResumeLayout()
            ' The selected node's number is set to the rows left in the grid.
            tvwDevice.SelectedNode.NodeNumber = dgvDetail.RowCount
            ShowMediaCapacity()
            Sync()
        Catch ex As Exception
            Common.Log(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Tracks with IsModify set are not added. The value array must follow the grid's column order,
    ''' and zero length, size, year or play count shows as an empty cell.
    ''' </summary>
    Protected Sub InsertTrack(ByVal track As Track, ByVal blnShow As Boolean, ByVal blnShowEdit As Boolean)
        If track.IsModify Then Return
        Dim row As tbDataGridViewRow
        Dim intRowIndex As Integer = dgvDetail.Rows.Add(New Object() {False, _
         track.Title, _
         blnShow, _
         blnShowEdit, _
         IIf(track.Length.Seconds > 0, Common.FormatTime(track.Length.Seconds), ""), _
         track.Artist, _
         track.Album, _
         IIf(track.FileSize.ByteCount > 0, Utility.FormatFileSize(track.FileSize.ByteCount), ""), _
         track.Genre, _
         track.HasArtwork, _
         IIf(track.HasLyric, LyricsState.Load, LyricsState.Add), _
         IIf(track.Year > 0, track.Year, ""), _
         String.Empty, _
         IIf(track.PlayCount > 0, track.PlayCount, ""), _
         String.Empty _
        })
        row = dgvDetail.Rows(intRowIndex)
        ' An Add operation shows progress, a missing file shows FileNoExist, and any other track
        ' keeps the cell's default status.
        If track.Operation = OperationType.Add Then
            DirectCast(row.Cells("TRANSFER"), tbDataGridViewMediaCell).tbCellStatus = CellButtonStyle.Progress
        ElseIf Not track.IsExist Then
            DirectCast(row.Cells("TRANSFER"), tbDataGridViewMediaCell).tbCellStatus = CellButtonStyle.FileNoExist
        End If
        ' DeleteItems later casts this Tag back with DirectCast, so it must hold the Track.
        row.Tag = track
    End Sub
#End Region

End Class
End Namespace
