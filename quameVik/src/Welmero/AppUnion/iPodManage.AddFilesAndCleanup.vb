' Partial form logic for a media device: it builds the device context menu, handles the abort
' button, adds media files to the device, prunes its database and reports conversion progress.
' OnAddMediaFiles maps the event's media kind to a MediaType and hands the files to
' AddFilesToDevice. AddFilesToDevice queues incoming files in pendingFiles while the sync node is
' syncing, and otherwise drains that queue through AddMedia in a loop. CleanupDatabase drops
' orphan album and artist entries, removes tracks whose files are gone, deletes unreferenced
' files, then writes the database and rebuilds the tree. The abort handler sets the cancel flags
' and signals the converter.
Imports System.IO
Imports System.ComponentModel
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Set to True by the abort button handler, together with stopRequested.
    ''' </summary>
    Private cancelRequested As Boolean
    Private syncNode As Components.tbTreeNode
    Private deviceReady As Boolean
    Private stopRequested As Boolean
    ''' <summary>
    ''' May be Nothing; the abort handler checks for that before setting Cancel.
    ''' </summary>
    Private videoConverter As VideoMaster
    ''' <summary>
    ''' Holds files that arrive during a sync. It must be created before AddFilesToDevice runs,
    ''' because that method reads it without a Nothing check.
    ''' </summary>
    Private pendingFiles As List(Of String)

    Private Sub cmsDevice_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)

        Dim canRemove As Boolean
        ' Cleared first so items from an earlier opening don't pile up. A cancelled opening also
        ' leaves the count at zero, which disables the item below.
        Me.tsmiAddToPlaylist.DropDownItems.Clear()

        If Not Me.deviceReady Then
            e.Cancel = True
        Else
            canRemove = False
            ' Removing is allowed only for ordinary user playlists, found by the node's text, never
            ' for master, podcast, smart or distinguished ones.
            If Me.tvwDevice.SelectedNode.Name.StartsWith(PlaylistNodeKeyPrefix) Then
                ' The playlist is looked up by the node's display text, so the node text must
                ' equal a playlist name.
                Dim selectedPlaylist As SharePodLib.Parsers.iTunesDB.Playlist = Me.mIPod.Playlists(CStr(Me.tvwDevice.SelectedNode.Text))
                If Not selectedPlaylist.IsMaster AndAlso Not (selectedPlaylist.IsPodcastPlaylist OrElse selectedPlaylist.IsSmartPlaylist) AndAlso selectedPlaylist.Kind = DistinguishedKind.None Then
                    canRemove = True
                End If
            End If

            Me.tsmiRemoveFromPlaylist.Enabled = canRemove

            For Each play As SharePodLib.Parsers.iTunesDB.Playlist In Me.mIPod.Playlists
                ' Only playlists that pass the same filter as removal are offered, and the
                ' selected one is skipped. With playlists "A" and "B" and "A" selected, only "B"
                ' is listed.
                If play.IsMaster OrElse play.IsPodcastPlaylist OrElse play.IsSmartPlaylist Then Continue For
                If play.Kind <> DistinguishedKind.None Then Continue For
                If play.Name <> Me.tvwDevice.SelectedNode.Text Then
                    Me.tsmiAddToPlaylist.DropDownItems.Add(play.Name, Nothing, AddressOf Me.SubNodeClick)
                End If
            Next
        End If

        If Me.tsmiAddToPlaylist.DropDownItems.Count <> 0 Then
            Me.tsmiAddToPlaylist.Enabled = True
        Else
            Me.tsmiAddToPlaylist.Enabled = False
        End If

    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim totolCount As Integer = 0

        Me.cancelRequested = True
        Me.btnAbrot.Enabled = False

        Me.btnAbrot.Visible = False
        Me.stopRequested = True
        Me.mApplication.StatusLabel.Text = ""

        If Me.videoConverter IsNot Nothing Then
            Me.videoConverter.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Any other kind leaves the value at -1, which matches no case in AddFilesToDevice, so the
    ''' tree's current selection stays the target.
    ''' </summary>
    Private Sub OnAddMediaFiles(ByVal sender As Object, ByVal e As FuncMediaFilesEventArgs)

        Dim sourceType As MediaType

        sourceType = CType(-1, MediaType)
        Select Case e.MediaKind
            Case MediaKind.Ringtone
                sourceType = MediaType.Ringtone
            Case MediaKind.Video
                sourceType = MediaType.Video
            Case MediaKind.Music
                sourceType = MediaType.Audio
        End Select

        e.Result = Me.AddFilesToDevice(e.Files, sourceType)

    End Sub

    Private Function AddFilesToDevice(ByVal listFiles As List(Of String), ByVal sourceType As MediaType) As Boolean

        Dim iRet As Boolean

        If Me.mIPod Is Nothing Then
            Me.Show()
        End If

        ' While the sync node is in sync, the files are only queued and False is returned. A later
        ' pass of the loop below, or a later call, picks them up.
        If Me.syncNode.InSync Then
            Me.pendingFiles.AddRange(listFiles)
            Return False
        End If

        If Not Me.IsDeviceReady() Then
            Return False
        End If

        ' A busy form shows a message and rejects the files without queueing them.
        If Me.mIsBusy Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End If

        ' Works on a copy so that the Clear at the end of each pass never empties the caller's
        ' list.
        Dim lissFiles As New List(Of String)
        lissFiles.AddRange(listFiles)

        ' Each pass merges the queue into the working list. For example, 3 new files plus 2 queued
        ' ones give a single AddMedia call with 5 paths.
        Do
            If Me.pendingFiles.Count > 0 Then
                lissFiles.AddRange(Me.pendingFiles)
                Me.pendingFiles.Clear()
            End If

            If lissFiles.Count = 0 Then
                Return False
            End If

            Dim format As String = String.Empty
            Dim selected As Components.tbTreeNode = Me.tvwDevice.SelectedNode

            Select Case sourceType
                Case MediaType.Audio
                    selected = Me.tvwDevice.Nodes("")
                    format = Language.GetString("")
                Case MediaType.Ringtone
                    selected = Me.tvwDevice.Nodes("")
                    format = Language.GetString("")
                Case MediaType.Video
                    selected = Me.tvwDevice.Nodes("")
                    format = Language.GetString("")
            End Select

            ' The message template receives the file count as {0} and the device name as {1}.
            Me.mApplication.ShowMainTipForm(String.Format(format, lissFiles.Count, Me.mDevice.DeviceName))
            ' DoEvents lets the tip form paint. It also lets other events run, and those can add
            ' to pendingFiles, which the loop condition checks again.
            Application.DoEvents()

            Me.AddMedia(lissFiles.ToArray(), selected, sourceType)
            Me.RefreshNodes()
            lissFiles.Clear()
        Loop While Me.pendingFiles.Count > 0

        Return iRet

    End Function

    Private Sub CleanupDatabase(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim i As Integer
        Dim j As Integer
        Dim missingTracks As New List(Of Track)
        Dim normalTracks As New List(Of String)
        Dim folders As String()
        Dim albumListTmp As List(Of AlbumListItem)
        Dim artistListTmp As List(Of ArtistListItem)
        Dim progressIndex As Integer

        If Me.mIPod.Tracks Is Nothing Then
            Return
        End If

        ' Album and artist pruning runs only when VersionNumber is 500 or more. Orphans are
        ' gathered first and removed after the scans, so the lists aren't changed while they are
        ' being enumerated.
        If Me.mDevice.VersionNumber >= 500 Then
            albumListTmp = New List(Of AlbumListItem)
            artistListTmp = New List(Of ArtistListItem)
            progressIndex = 0

            For Each album As AlbumListItem In Me.mIPod.AlbumList
                progressIndex += 1
                Me.mApplication.StatusLabel.Text = String.Format(Language.GetString(""), progressIndex, Me.mIPod.AlbumList.Count)
                Application.DoEvents()
                Dim albumFound As Boolean = False
                For Each track As Track In Me.mIPod.Tracks
                    ' An album survives if any track matches both its album and artist names. "X"
                    ' by "P" is dropped when every "X" track is by "Q".
                    If album.AlbumName = track.Album AndAlso album.ArtistName = track.Artist Then
                        albumFound = True
                        Exit For
                    End If
                Next
                If Not albumFound Then
                    albumListTmp.Add(album)
                End If
            Next

            progressIndex = 0
            If Me.mDevice.VersionNumber >= 500 Then
                For Each artist As ArtistListItem In Me.mIPod.ArtistList
                    progressIndex += 1
                    Me.mApplication.StatusLabel.Text = String.Format(Language.GetString(""), progressIndex, Me.mIPod.ArtistList.Count)
                    Application.DoEvents()
                    Dim artistFound As Boolean = False
                    For Each track As Track In Me.mIPod.Tracks
                        If artist.ArtistName = track.Artist Then
                            artistFound = True
                            Exit For
                        End If
                    Next
                    If Not artistFound Then
                        artistListTmp.Add(artist)
                    End If
                Next
            End If

            For Each album As AlbumListItem In albumListTmp
                Me.mIPod.AlbumList.Remove(album)
            Next

            For Each artist As ArtistListItem In artistListTmp
                Me.mIPod.ArtistList.Remove(artist)
            Next
        End If

        i = 0
        For Each trackInfo As Track In Me.mIPod.Tracks
            i += 1
            Me.mApplication.StatusLabel.Text = String.Format(Language.GetString(""), i, Me.mIPod.Tracks.Count)
            Application.DoEvents()
            ' A track counts as present when either path form exists. Present tracks' FilePath
            ' values become the keep-list for the file deletion below. FixLocation(True) runs on
            ' every track, whether present or missing.
            If Me.mDevice.Exists(Me.mIPod.MobileAfcHandle, trackInfo.FilePath) OrElse Me.mDevice.Exists("" & trackInfo.FilePath) Then
                normalTracks.Add(trackInfo.FilePath)
            Else
                missingTracks.Add(trackInfo)
            End If
            trackInfo.FixLocation(True)
        Next

        folders = Me.mDevice.GetDirectories(Me.mIPod.MobileAfcHandle, Me.mDevice.iPath.iTunesControlMusicFolder)
        j = 0
        For Each folder As String In folders
            j += 1
            Me.mApplication.StatusLabel.Text = String.Format(Language.GetString(""), j, folders.Length + 1)
            Application.DoEvents()
            Dim strDeviceFolder As String = Me.mDevice.iPath.iTunesControlMusicFolder & "" & folder
            For Each folderfile As String In Me.mDevice.GetFiles(Me.mIPod.MobileAfcHandle, strDeviceFolder)
                Dim strDeviceFile As String = strDeviceFolder & "" & folderfile
                ' Contains is an exact string comparison, so a file survives only if its built
                ' path is character-for-character equal to a present track's FilePath.
                If Not normalTracks.Contains(strDeviceFile) Then
                    Me.mDevice.DeleteFile(Me.mIPod.MobileAfcHandle, strDeviceFile)
                End If
            Next
        Next

        ' The ringtones folder is counted as the final step. With 3 music folders, progress reads
        ' 1 to 3 of 4, then 4 of 4 here.
        j += 1
        Me.mApplication.StatusLabel.Text = String.Format(Language.GetString(""), j, folders.Length + 1)
        Application.DoEvents()

        ' Ringtone files get the same rule: anything not referenced by a present track is deleted.
        For Each folderfile As String In Me.mDevice.GetFiles(Me.mIPod.MobileAfcHandle, Me.mDevice.iPath.RingtonesFolder)
            Dim strDeviceFileRingtones As String = Me.mDevice.iPath.RingtonesFolder & "\" & folderfile
            If Not normalTracks.Contains(strDeviceFileRingtones) Then
                Me.mDevice.DeleteFile(Me.mIPod.MobileAfcHandle, strDeviceFileRingtones)
            End If
        Next

        Me.mApplication.StatusLabel.Text = ""
        Application.DoEvents()

        ' Missing tracks are removed only after every scan has finished, so the Tracks enumeration
        ' above is never disturbed.
        For Each trackInfo As Track In missingTracks
            Me.mIPod.Tracks.Remove(trackInfo)
            Application.DoEvents()
        Next

        Me.mIPod.ArtworkDB.CheckExist()
        ' Artwork is checked before the database is written. The tree is reinitialised only if the
        ' device is still ready afterwards.
        Me.mIPod.WriteToDB(True)

        If Me.IsDeviceReady() Then
            Me.tvwDeviceInitNode(True)
        End If

    End Sub

    Private Sub OnConvertProgress(ByVal sender As Object, ByVal e As ConvertProgressArgs)
        ' The sender must be a RingMaster, or the cast fails. e.Progress must lie within the
        ' progress bar's Minimum to Maximum range, or setting Value throws.
        Me.lblCurrentFile.Text = String.Format(Language.GetString(""), Path.GetFileNameWithoutExtension(CType(sender, RingMaster).FileMp3))
        Me.pbarShowProgress.Value = e.Progress
    End Sub

End Class
End Namespace
