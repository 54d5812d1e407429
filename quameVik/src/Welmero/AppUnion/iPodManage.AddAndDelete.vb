' Adds media files picked by the user to the connected device's track database, deletes the tracks
' selected in the detail grid, and picks an unused name for a new playlist. AddMediaFile collects
' paths from a file dialog and passes them to AddMedia with the selected tree node and media type.
' AddMedia filters the paths, builds a track for each, adds it to mIPod.Tracks and the node's
' track list, then refreshes the grid and count badges. Tree node Tag values holding List(Of
' Track) are the state that adding, deleting and the grid share. The add and delete entry points
' return early unless the device is ready and mIsBusy is false.
Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' When true, AddMediaFile and DeleteSelectedTracks return at once without touching the device
    ''' or the UI.
    ''' </summary>
    Private mIsBusy As Boolean

    Private Sub AddMediaFile()
        If Not Me.IsDeviceReady Then
            Exit Sub
        End If
        If Me.mIsBusy Then
            Exit Sub
        End If
        Try
            ' Multiselect makes FileNames hold every chosen path, and CheckFileExists keeps the
            ' dialog from returning names of files that do not exist.
            Dim ofdPic As New OpenFileDialog
            ofdPic.Filter = Me.GetMediaFilter()
            ofdPic.Multiselect = True
            ofdPic.FileName = ""
            ofdPic.CheckFileExists = True
            Dim result As DialogResult = ofdPic.ShowDialog()
            If (result = DialogResult.OK) Then
                Me.AddMedia(ofdPic.FileNames, Me.tvwDevice.SelectedNode, Me.mMediaType)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddMedia(ByVal Files As String(), ByVal nodeSelected As Components.tbTreeNode, ByVal iMediaType As SharePodLib.Parsers.iTunesDB.MediaType)
        ' Off the UI thread, the method runs itself again through Invoke with the same three
        ' arguments, because it reads and writes the tree, grid and status label.
        If Me.InvokeRequired Then
            Dim objParams() As Object = {Files, nodeSelected, iMediaType}
            Me.Invoke(New AddMediaHandler(AddressOf AddMedia), objParams)
            Return
        End If
        ' addType and addNode keep the caller's values because the next lines may rewrite both: a
        ' playlist target adds the files as music into the Music node's list, and the new tracks
        ' are appended afterwards to the playlist named by the original node's text.
        Dim addType As SharePodLib.Parsers.iTunesDB.MediaType = iMediaType
        Dim addNode As Components.tbTreeNode = nodeSelected
        Dim NoSupportPatch As New List(Of String)
        Dim Keys As New List(Of String)
        Dim ExistFiles As New List(Of String)
        If (iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.PLAYLIST) Then
            iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.MUSIC
            nodeSelected = Me.tvwDevice.Nodes("Music")
        End If
        ' Buttons stay disabled while files are added; they are re-enabled further down even when
        ' the main block throws, since its Catch ends it quietly.
        Me.UpdateButtonStatus(False)
        Dim strExtension As String
        Try
            Dim path As String
            For Each path In Files
                If Not Me.CheckMediaTypeSupport(path) Then
                    Keys.Add(path)
                End If
            Next
            ' Paths that fail CheckMediaTypeSupport go to RemoveRepeatNotSupportfile with addType,
            ' and the array it returns replaces Files for the rest of the method.
            Files = Me.RemoveRepeatNotSupportfile(Files, Keys, addType)
            Dim QueuedFiles As New List(Of String)
            Dim file As String
            ' For ringtones, an .mp3 or .m4a that has a matching .jpg queues the .jpg path in place
            ' of the audio file, and one without it is reported as unsupported; an .m4r goes as it
            ' is. Other extensions are dropped without a report.
            For Each file In Files
                If (iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.RINGTONE) Then
                    strExtension = IO.Path.GetExtension(file).ToLower()
                    Select Case strExtension
                        Case ".mp3", ".m4a"
                            Dim jpgFilePath As String = Me.FindJpgFileName(file)
                            If ((jpgFilePath.Length > 0) AndAlso IO.File.Exists(jpgFilePath)) Then
                                QueuedFiles.Add(jpgFilePath)
                            Else
                                NoSupportPatch.Add(file)
                            End If
                            Exit Select
                        Case ".jpg", ".m4r"
                            QueuedFiles.Add(file)
                            Exit Select
                    End Select
                Else
                    QueuedFiles.Add(file)
                End If
            Next
            ' The node's Tag must be the List(Of Track) shown for that node; new non-podcast
            ' tracks are appended to it so its count and grid pick them up.
            Dim onfiles As List(Of SharePodLib.Parsers.iTunesDB.Track) = nodeSelected.Tag
            Dim AddFiles As New List(Of SharePodLib.Parsers.iTunesDB.Track)
            Dim iProgBar As Integer = 0
            Dim nt As SharePodLib.NewTrack = Nothing
            Dim queuedFile As String
            For Each queuedFile In QueuedFiles
                ' Each file has its own Try so one failure does not stop the rest;
                ' TrackAlreadyExistsException records the path for the duplicate report, and any
                ' other exception drops that file without a report.
                Try
                    iProgBar = (iProgBar + 1)
                    ' The second String.Format gets the running index and the queued total, so the
                    ' third of five files passes 3 and 5.
                    Me.mApplication.StatusLabel.Text = String.Concat(String.Format(Language.GetString("tuSO9k3MfopvUyBCa0a"), IO.Path.GetFileName(queuedFile)), String.Format("HLf5ZiwHWuB8g2WgCtUE8uC0lu/LRZQzF0PbTQ6UM6ddn7m5JxRbBnAzzj60NUYSe3WxKMVNmRgUMfmX4j3dsPsPxGhr2CoTSs17F76C4brxA17WFtyFUfiJaCuLd97jUI00lJFN+/yVKMoFiHwwc24ZS3gdE6oLWGg43tA3pjc=", iProgBar, QueuedFiles.Count))
                    ' DoEvents lets the label repaint and the UI respond while this loop runs on
                    ' the UI thread.
                    Application.DoEvents()
                    ' Book type wins over the extension; otherwise an .m4r file always gets a
                    ' ringtone track, and everything else goes through MakeNewTrack.
                    If (iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.BOOK) Then
                        nt = Me.GetBookNewTrack(queuedFile)
                    ElseIf (IO.Path.GetExtension(queuedFile).ToLower() = ".m4r") Then
                        nt = Me.GetRingToneNewTrack(queuedFile)
                    Else
                        ' For a podcast add, a path ending in .m4b or .aa, in any letter case,
                        ' switches the type to VIDEOPODCAST before the track is built.
                        If ((iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.PODCAST) AndAlso (queuedFile.EndsWith(".M4b", System.StringComparison.OrdinalIgnoreCase) OrElse queuedFile.EndsWith(".Aa", System.StringComparison.OrdinalIgnoreCase))) Then
                            iMediaType = SharePodLib.Parsers.iTunesDB.MediaType.VIDEOPODCAST
                        End If
                        nt = Me.MakeNewTrack(queuedFile, iMediaType)
                        ' Only tracks from MakeNewTrack are checked for Cancel; a cancelled one is
                        ' skipped and never added.
                        If nt.Cancel Then
                            Continue For
                        End If
                    End If
                    ' Whatever type the builder set is replaced by the loop's current iMediaType.
                    nt.MediaType = iMediaType
                    ' For these six types an empty artist or album is filled with a localized
                    ' placeholder before the track is stored.
                    If ((nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.PODCAST) OrElse (nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.VIDEOPODCAST) OrElse (nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.AUDIOBOOK) OrElse (nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.MUSICVIDEO) OrElse (nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.TVSHOW) OrElse (nt.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.ITUNESU)) Then
                        If String.IsNullOrEmpty(nt.Artist) Then
                            nt.Artist = Language.GetString("Unknown")
                        End If
                        If String.IsNullOrEmpty(nt.Album) Then
                            nt.Album = Language.GetString("tuSO9k3MfopvUyBCa7I")
                        End If
                    End If
                    ' Tracks.Add returns the stored Track; it always joins AddFiles for the
                    ' playlist step, but joins the node list only when it is not a podcast.
                    Dim item As SharePodLib.Parsers.iTunesDB.Track = Me.mIPod.Tracks.Add(nt)
                    AddFiles.Add(item)
                    If Not item.IsPodcast Then
                        onfiles.Add(item)
                    End If
                Catch ex As SharePodLib.Exceptions.TrackAlreadyExistsException
                    ExistFiles.Add(queuedFile)
                Catch ex As Exception
                End Try
            Next
            Me.mApplication.StatusLabel.Text = ""
            ' The badge shows the list's count, or blank when it is empty, so zero tracks gives ""
            ' and seven gives "7".
            nodeSelected.NodeCountNumber = CStr(IIf((onfiles.Count > 0), onfiles.Count, ""))
            ' The grid is reloaded only if the node used for the add is still selected, since
            ' DoEvents in the loop lets the user change the selection.
            If (Me.tvwDevice.SelectedNode Is addNode) Then
                If (addType <> SharePodLib.Parsers.iTunesDB.MediaType.PLAYLIST) Then
                    Me.LoadTracks(onfiles)
                Else
                    Dim playlistByName As SharePodLib.Parsers.iTunesDB.Playlist = Me.mIPod.Playlists.GetPlaylistByName(CStr(addNode.Text))
                    If (Not playlistByName Is Nothing) Then
                        Dim Track As SharePodLib.Parsers.iTunesDB.Track
                        For Each Track In AddFiles
                            playlistByName.AddTrack(Track)
                        Next
                        Me.LoadTracks(playlistByName.Tracks)
                        ' The playlist is queued as modified only when it is not already in
                        ' AddPlaylists or ModPlaylists, so it is listed at most once.
                        If ((Not Me.mIPod.AddPlaylists.Contains(playlistByName)) AndAlso (Not Me.mIPod.ModPlaylists.Contains(playlistByName))) Then
                            Me.mIPod.ModPlaylists.Add(playlistByName)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' Scrolls the grid so its last row is visible; a failure here is logged instead of
            ' being dropped.
            If (Me.dgvDetail.RowCount > 0) Then
                Me.dgvDetail.FirstDisplayedScrollingRowIndex = (Me.dgvDetail.RowCount - 1)
            End If
        Catch ex As Exception
            CoreFoundation.Common.Log(ex.ToString)
        End Try
        Me.UpdateButtonStatus(True)
        ' Duplicates and unsupported files are each reported in a separate message, after the
        ' buttons are enabled again.
        If (ExistFiles.Count > 0) Then
            Dim errorMessage As String = String.Format(Me.Language.GetString("ImportMagicErrorFiles"), ExistFiles.Count)
            Me.Echo(errorMessage, ExistFiles, "")
        End If
        If (NoSupportPatch.Count > 0) Then
            Me.Echo(Me.Language.GetString("tuSO9k3MfopvUyBCaJc"), NoSupportPatch, "")
        End If
        NoSupportPatch.Clear()
        NoSupportPatch = Nothing
    End Sub

    Private Sub DeleteSelectedTracks()
        If Not Me.IsDeviceReady() Then
            Exit Sub
        End If
        If Me.mIsBusy Then
            Exit Sub
        End If
        If (Me.dgvDetail.SelectedRows.Count = 0) Then
            Exit Sub
        End If
        ' Cancel is the default button, and the prompt names the selected node.
        If (MessageBox.Show(String.Format(Me.Language.GetString("DeleteTracksConfirm"), Me.tvwDevice.SelectedNode.Text), Me.Language.GetString("DeleteTracksTitle"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.Cancel) Then
            Exit Sub
        End If
        ' A node whose Tag is a track list loses the deleted tracks from that list; otherwise they
        ' are removed from the Music node's list.
        Dim selectedTag As Object = Me.tvwDevice.SelectedNode.Tag
        Dim deleteRows As New List(Of DataGridViewRow)
        Dim deleteTracks As New List(Of SharePodLib.Parsers.iTunesDB.Track)
        Dim row As DataGridViewRow
        ' Rows and tracks are copied out first, because removing grid rows later changes
        ' SelectedRows.
        For Each row In Me.dgvDetail.SelectedRows
            deleteRows.Add(row)
            deleteTracks.Add(CType(row.Tag, SharePodLib.Parsers.iTunesDB.Track))
        Next
        Dim musicNode As Components.tbTreeNode = Me.tvwDevice.Nodes("Music")
        Dim musicTracks As List(Of SharePodLib.Parsers.iTunesDB.Track) = CType(musicNode.Tag, List(Of SharePodLib.Parsers.iTunesDB.Track))
        Dim track As SharePodLib.Parsers.iTunesDB.Track
        For Each track In deleteTracks
            If TypeOf selectedTag Is List(Of SharePodLib.Parsers.iTunesDB.Track) Then
                selectedTag.Remove(track)
            Else
                musicTracks.Remove(track)
            End If
            If Me.mIPod.Tracks.Contains(track) Then
                Me.mIPod.Tracks.Remove(track)
            End If
            ' Books, PDF books and ringtones are also removed from their plist, keyed by the file
            ' name of the track's path.
            If ((track.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.BOOK) OrElse (track.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.PDFBOOK)) Then
                Me.mIPod.BookPlist.Remove(IO.Path.GetFileName(track.FilePath))
            ElseIf (track.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.RINGTONE) Then
                Me.mIPod.RingtonePlist.Remove(IO.Path.GetFileName(track.FilePath))
            End If
        Next
        ' In the music view, every ordinary playlist (not master, podcast, smart or a
        ' distinguished kind) gets its badge reset from TrackCount, on the node keyed "Playlist"
        ' plus its Id.
        If (Me.mMediaType = SharePodLib.Parsers.iTunesDB.MediaType.MUSIC) Then
            Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist
            For Each playlist In Me.mIPod.Playlists
                If playlist.IsMaster Then
                    Continue For
                End If
                If (playlist.IsPodcastPlaylist OrElse playlist.IsSmartPlaylist) Then
                    Continue For
                End If
                If (playlist.Kind <> SharePodLib.Parsers.iTunesDB.DistinguishedKind.None) Then
                    Continue For
                End If
                Me.tvwDevice.Nodes("Playlist" & CStr(playlist.Id)).NodeCountNumber = CStr(IIf((playlist.TrackCount > 0), playlist.TrackCount, ""))
            Next
        End If
        ' Layout is suspended so removing many rows does not relayout the grid each time.
        Me.dgvDetail.SuspendLayout()
        Dim deleteRow As DataGridViewRow
        For Each deleteRow In deleteRows
            Me.dgvDetail.Rows.Remove(deleteRow)
        Next
        Me.dgvDetail.ResumeLayout()
        ' Badges come from the Music list's count and the rows left in the grid, blank when zero.
        musicNode.NodeCountNumber = CStr(IIf((musicTracks.Count > 0), musicTracks.Count, ""))
        Me.tvwDevice.SelectedNode.NodeCountNumber = CStr(IIf((Me.dgvDetail.RowCount > 0), Me.dgvDetail.RowCount, ""))
        Me.RefreshDeviceStatus()
    End Sub

    ''' <summary>
    ''' Returns the localized base name, or the base name plus a number, that no non-master playlist
    ''' uses; each clash bumps the number and rescans every playlist, so with the base and "base 2"
    ''' taken it returns "base 3".
    ''' </summary>
    Private Function GetNewPlaylistName() As String
        Dim index As Integer
        Dim newName As String
        Dim baseName As String = Language.GetString("NewPlaylistName")
        newName = baseName
        index = 1
        Dim found As Boolean = True
        Do While found
            found = False
            Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist
            For Each playlist In Me.mIPod.Playlists
                If (Not playlist.IsMaster) AndAlso (playlist.Name = newName) Then
                    index = index + 1
                    newName = baseName & " " & CStr(index)
                    found = True
                    Exit For
                End If
            Next
        Loop
        Return newName
    End Function

End Class
End Namespace
