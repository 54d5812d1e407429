' Builds the device navigation tree for the form by sorting the iPod's tracks into fixed category
' nodes, adding voice memos read from a separate database, and appending one node per ordinary
' playlist. Every node carries its track list in Tag and a display count. The selection is
' captured before the tree is cleared and restored by node name afterwards. Nodes are then hidden
' by device type and version, and OnDeviceNodesLoaded runs last, once the tree is complete.
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPodManage : Inherits tbBaseGuiForm
    ''' <summary>
    ''' Rebuilds the whole device tree; refreshIPod is passed to GetIPod only on first load, and later calls
    ''' refresh the existing object instead.
    ''' </summary>
    Private Sub tvwDeviceInitNode(ByVal refreshIPod As Boolean)
        ' The first call creates the iPod object; every later call reuses it and only refreshes
        ' it.
        If Me.mIPod Is Nothing Then
            Me.mIPod = Me.mDevice.GetIPod(refreshIPod)
        Else
            Me.mIPod.Refresh()
        End If

        ' Paired with ResumeLayout near the end, so the tree is not redrawn while dozens of nodes
        ' are added.
        Me.tvwDevice.SuspendLayout()

        ' Only the name is kept because Clear below discards the node objects; the name is matched
        ' again after the rebuild.
        Dim selectedNodeName As String = ""
        If Me.tvwDevice.SelectedNode IsNot Nothing Then
            selectedNodeName = Me.tvwDevice.SelectedNode.Name
        End If

        Me.tvwDevice.Nodes.Clear()
        ' The first argument is the node's name key, and the selection restore looks nodes up by
        ' that key.
        Dim musicTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Music", Me.Language.GetString("GUI_Content_Music"), False, False, My.Resources.TreeNode_music)
        Dim moviesTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Movies", Me.Language.GetString("GUI_Content_Movies"), False, False, My.Resources.TreeNode_vedio)
        Dim ringtoneTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Ringtones", Me.Language.GetString("GUI_Content_Ringtones"), False, False, My.Resources.TreeNode_ringtone)
        Dim ebookTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Books", Me.Language.GetString("GUI_Content_Books"), False, False, My.Resources.TreeNode_ebook)
        Dim podcastTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Podcasts", "Podcasts", False, False, My.Resources.TreeNode_Podcast)
        Dim iTunesUTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("iTunesU", "iTunes U", False, False, My.Resources.TreeNode_iTunesU)
        Dim audiobookTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("Audiobooks", Me.Language.GetString("GUI_Content_Audiobooks"), False, False, My.Resources.TreeNode_audiobook)
        Dim tvshowTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("TVShows", Me.Language.GetString("GUI_Content_TVShows"), False, False, My.Resources.TreeNode_TVShow)
        Dim musicVideoTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("MusicVideos", Me.Language.GetString("GUI_Content_MusicVideos"), False, False, GetTrackIcon())
        Dim voiceMemoTreeNode As tbTreeNode = Me.tvwDevice.Nodes.Add("VoiceMemo", Me.Language.GetString("GUI_ToolBox_Handle_VoiceMemo"), False, False, My.Resources.TreeNode_VoiceMemo)

        ' Each category's Tag becomes a List(Of Track) that the loop fills through late-bound Add
        ' calls, and whose Count later drives the badge numbers.
        musicTreeNode.Tag = New List(Of Track)
        moviesTreeNode.Tag = New List(Of Track)
        podcastTreeNode.Tag = New List(Of Track)
        iTunesUTreeNode.Tag = New List(Of Track)
        audiobookTreeNode.Tag = New List(Of Track)
        tvshowTreeNode.Tag = New List(Of Track)
        ebookTreeNode.Tag = New List(Of Track)
        ringtoneTreeNode.Tag = New List(Of Track)
        voiceMemoTreeNode.Tag = New List(Of Track)
        musicVideoTreeNode.Tag = New List(Of Track)

        ' An exception anywhere in this block is caught and ignored, so the counts below may stay
        ' unset while selection and visibility still run.
        Try
            If Me.mIPod.Tracks IsNot Nothing Then
                Dim lostTracks As New List(Of Track)

                ' Video, music video and the two raw book values are kept only if their file
                ' exists on the device through the AFC handle; otherwise they are queued in
                ' lostTracks.
                For Each item As Track In Me.mIPod.Tracks
                    Select Case item.MediaType
                        Case MediaType.Audio
                            musicTreeNode.Tag.Add(item)

                        Case MediaType.Video
                            If Me.mDevice.Exists(Me.mIPod.MobileAfcHandle, item.FilePath) Then
                                moviesTreeNode.Tag.Add(item)
                            Else
                                lostTracks.Add(item)
                            End If

                        Case MediaType.MusicVideo
                            If Me.mDevice.Exists(Me.mIPod.MobileAfcHandle, item.FilePath) Then
                                musicVideoTreeNode.Tag.Add(item)
                            Else
                                lostTracks.Add(item)
                            End If

                        Case MediaType.Audiobook
                            audiobookTreeNode.Tag.Add(item)

                        Case MediaType.Podcast, MediaType.VideoPodcast
                            podcastTreeNode.Tag.Add(item)

                        ' The raw value 2097154 is matched directly and routed to the iTunes U
                        ' node.
                        Case 2097154
                            iTunesUTreeNode.Tag.Add(item)

                        Case MediaType.TVShow
                            tvshowTreeNode.Tag.Add(item)

                        Case 4194304, 8388608
                            If Me.mDevice.Exists(Me.mIPod.MobileAfcHandle, item.FilePath) Then
                                ebookTreeNode.Tag.Add(item)
                            Else
                                lostTracks.Add(item)
                            End If

                        Case MediaType.Ringtone
                            ringtoneTreeNode.Tag.Add(item)

                    End Select
                Next

                ' Removal happens in a separate pass so the collection enumerated above is not
                ' changed during its own loop.
                For Each item As Track In lostTracks
                    Me.mIPod.Tracks.Remove(item)
                Next

                ' The memo database is reloaded on each rebuild so the node reflects the device's
                ' current recordings.
                Me.mVoiceMemosDB.Reload()
                For Each memo As VoiceMemoInfo In Me.mVoiceMemosDB.GetAll()
                    Dim fileInfo As iPhoneFileInfo = Nothing
                    Dim memoPath As String = memo.Path
                    ' Without AFC2 the media root is stripped; for example
                    ' "/var/mobile/Media/Recordings/a.m4a" becomes "/Recordings/a.m4a".
                    If Not Me.mDevice.UseAfc2 Then
                        memoPath = memoPath.Replace("/var/mobile/Media", "")
                    End If

                    ' Memos whose path is a directory, or that have no file info, are skipped
                    ' because the size below comes from fileInfo.
                    If Me.mDevice.IsDirectory(memoPath, fileInfo) OrElse fileInfo Is Nothing Then
                        Continue For
                    End If

                    Dim memoDate As String = memo.Date.ToString("yyyy-MM-dd HH:mm:ss")
                    If Me.mDevice.Jailbreaked Then
                        ' This stripping happens after the existence check, so the lookup above
                        ' used the path that still contained "/private".
                        memoPath = memoPath.Replace("/private", "")
                    End If

                    ' Duration is converted to milliseconds; for example, 2.5 becomes 2500. The
                    ' size is cast to an unsigned integer.
                    Dim memoTrack As Track = Me.mIPod.CreateVoiceMemoTrack(memoPath, memoDate, CUInt(fileInfo.st_size), CInt(memo.Duration * 1000.0F))
                    ' The memo track is tagged with the raw media type 1048577 rather than a named
                    ' member.
                    memoTrack.MediaType = CType(1048577, MediaType)
                    voiceMemoTreeNode.Tag.Add(memoTrack)
                Next

                For Each pl As SharePodLib.Parsers.iTunesDB.Playlist In Me.mIPod.Playlists
                    ' Only visible, plain user playlists get nodes; master, podcast, smart, hidden
                    ' and distinguished ones are skipped.
                    If pl.IsMaster OrElse pl.IsPodcastPlaylist OrElse pl.IsSmartPlaylist OrElse pl.IsHide OrElse pl.DistinguishedKind <> 0 Then
                        Continue For
                    End If

                    ' The key "Playlist" plus the Id (for example, Id 42 gives "Playlist42") keeps
                    ' names unique, so the selection restore can find the playlist again.
                    Dim playlistNode As New tbTreeNode("Playlist" & pl.Id, pl.Name, Me.tvwDevice.ForeColor, False, False)
                    ' The badge is blank for an empty playlist; for example, TrackCount 0 gives ""
                    ' and 7 gives "7".
                    playlistNode.NodeCountNumber = CStr(IIf(pl.TrackCount > 0, pl.TrackCount, ""))
                    playlistNode.Tag = pl.Tracks
                    playlistNode.NodeIcon = My.Resources.TreeNode_playlist
                    playlistNode.RenameEnable = True
                    playlistNode.ShowDischarge = True
                    playlistNode.ShowDischargeUseDelMode = True
                    ' Removing the handler before adding it leaves exactly one subscription on
                    ' this node.
                    RemoveHandler playlistNode.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating
                    AddHandler playlistNode.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating
                    Me.tvwDevice.Nodes.Add(playlistNode)
                Next
            End If

            ' Same rule as the playlist badges: a zero count shows an empty string instead of "0".
            musicTreeNode.NodeCountNumber = CStr(IIf(musicTreeNode.Tag.Count > 0, musicTreeNode.Tag.Count, ""))
            moviesTreeNode.NodeCountNumber = CStr(IIf(moviesTreeNode.Tag.Count > 0, moviesTreeNode.Tag.Count, ""))
            podcastTreeNode.NodeCountNumber = CStr(IIf(podcastTreeNode.Tag.Count > 0, podcastTreeNode.Tag.Count, ""))
            iTunesUTreeNode.NodeCountNumber = CStr(IIf(iTunesUTreeNode.Tag.Count > 0, iTunesUTreeNode.Tag.Count, ""))
            audiobookTreeNode.NodeCountNumber = CStr(IIf(audiobookTreeNode.Tag.Count > 0, audiobookTreeNode.Tag.Count, ""))
            tvshowTreeNode.NodeCountNumber = CStr(IIf(tvshowTreeNode.Tag.Count > 0, tvshowTreeNode.Tag.Count, ""))
            ebookTreeNode.NodeCountNumber = CStr(IIf(ebookTreeNode.Tag.Count > 0, ebookTreeNode.Tag.Count, ""))
            ringtoneTreeNode.NodeCountNumber = CStr(IIf(ringtoneTreeNode.Tag.Count > 0, ringtoneTreeNode.Tag.Count, ""))
            voiceMemoTreeNode.NodeCountNumber = CStr(IIf(voiceMemoTreeNode.Tag.Count > 0, voiceMemoTreeNode.Tag.Count, ""))
            musicVideoTreeNode.NodeCountNumber = CStr(IIf(musicVideoTreeNode.Tag.Count > 0, musicVideoTreeNode.Tag.Count, ""))
        Catch ex As Exception
        End Try

        ' If the previously selected node no longer exists, for example a deleted playlist,
        ' selection falls back to Music.
        If selectedNodeName.Length > 0 AndAlso Me.tvwDevice.Nodes(selectedNodeName) IsNot Nothing Then
            Me.tvwDevice.SelectedNode = Me.tvwDevice.Nodes(selectedNodeName)
        Else
            Me.tvwDevice.SelectedNode = musicTreeNode
        End If

        ' Visibility is adjusted after selection, and only for device types 14 and 15.
        Select Case Me.mIPod.DeviceInfo.DeviceType
            Case 14
                ringtoneTreeNode.Visible = False
                voiceMemoTreeNode.Visible = False
            Case 15
                voiceMemoTreeNode.Visible = False
        End Select

        ' Books are hidden when the device VersionNumber is below 320.
        If Me.mDevice.VersionNumber < 320 Then
            ebookTreeNode.Visible = False
        End If

        Me.tvwDevice.ResumeLayout()
        ' Raised after ResumeLayout, so handlers see the finished tree with its selection already
        ' set.
        Me.OnDeviceNodesLoaded()
    End Sub

End Class
End Namespace
