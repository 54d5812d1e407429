' Loads tracks from the connected device's media database into the device tree and the detail
' grid, and reloads that database. CreateTreeNode builds one tree node per media type and stores
' the tracks from LoadTrack in the node's Tag, with their count in NodeNumber. ShowTrack later
' rebuilds the grid from that stored list. ReloadDB creates the iPod wrapper and hooks its sync
' events on first use and only refreshes it afterwards. ReloadUI redraws the grid, and the
' background worker handlers run ReloadDB off the UI thread before calling ReloadUI.
Imports System.ComponentModel

Imports Welmero.CoreFoundation
Imports Welmero.Components

Imports quameVik.Android
Imports SharePodLib.Parsers
Imports SharePodLib.DataTypes

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits quameVik.frmDeviceBase

#Region "UI"
    Protected Sub ShowTrack(ByVal objList As Object)
        dgvDetail.SuspendLayout()

        SwitchView()

        ' The grid is disabled only for the eBook view when the book app is not installed, so its
        ' rows can be seen but not changed.
        dgvDetail.Enabled = Not (mInstalled_iBook = False AndAlso mSelectMediaType = SharePodLib.Parsers.iTunesDB.MediaType.eBook)

        dgvDetail.Rows.Clear()

        ' Every inserted row starts unchecked because this flag is never set to True here.
        Dim blnChecked As Boolean = False
        Dim blnIsAudio As Boolean = False
        If mSelectMediaType = SharePodLib.Parsers.iTunesDB.MediaType.Audio OrElse mSelectMediaType = SharePodLib.Parsers.iTunesDB.MediaType.Music Then
            blnIsAudio = True
        End If

        For Each trackItem As SharePodLib.Parsers.iTunesDB.Track In objList
            ' Clears any selection left from an earlier view, so the grid and the track objects
            ' agree.
            trackItem.Checked = False
            InsertTrack(trackItem, blnChecked, blnIsAudio)
        Next

        ' Keeps the count shown on the tree node equal to the number of rows actually inserted.
        If Me.tvwDevice.SelectedNode.NodeNumber <> Me.dgvDetail.RowCount Then
            Me.tvwDevice.SelectedNode.NodeNumber = Me.dgvDetail.RowCount
        End If

        ' Books can exist on the device without being in the node's track list. Each BookManager
        ' track whose FilePath is absent from objList and whose file still exists on the device
        ' gets its own row.
        If mSelectMediaType = SharePodLib.Parsers.iTunesDB.MediaType.eBook Then
            For Each trackItem As SharePodLib.Parsers.iTunesDB.Track In Me.mIPod.BookManager.Tracks
                Dim bolFind As Boolean = False
                For Each objExist As SharePodLib.Parsers.iTunesDB.Track In objList
                    If objExist.FilePath = trackItem.FilePath Then
                        bolFind = True
                        Exit For
                    End If
                Next
                If Not bolFind AndAlso Me.mDevice.Exists(Me.mIPod.MobileAfcHandle, GetPodFullName(trackItem)) Then
                    ' Cells whose value is zero or empty get an empty string instead of "0" or
                    ' "00:00".
                    Dim intIndex As Integer = dgvDetail.Rows.Add(New Object() {False,
                                                     trackItem.Title,
                                                     blnChecked,
                                                     blnIsAudio,
                                                     CStr(IIf(trackItem.Length.Seconds > 0, Welmero.CoreFoundation.Common.FormatTime(trackItem.Length), "")),
                                                     GetPodFullName(trackItem),
                                                     trackItem.Album,
                                                     IIf(trackItem.FileSize.ByteCount > 0, Welmero.CoreFoundation.Utility.FormatFileSize(trackItem.FileSize.ByteCount), ""),
                                                     trackItem.FilePath,
                                                     trackItem.HasArtwork,
                                                     IIf(trackItem.HasLyrics, LyricsState.HasLyrics, LyricsState.NoLyrics),
                                                     IIf(trackItem.Year > 0, trackItem.Year, ""),
                                                     String.Empty,
                                                     IIf(trackItem.PlayCount > 0, GetPlayCount(trackItem), ""),
                                                     String.Empty})
                    ' The row keeps a reference to its track, so later actions can reach it from
                    ' the grid row.
                    dgvDetail.Rows(intIndex).Tag = trackItem
                End If
            Next

            ' The count is read again because extra book rows may have been added after the first
            ' update.
            Dim intTotalRowCount As Integer = CInt(Val(tvwDevice.SelectedNode.NodeNumber))
            If dgvDetail.Rows.Count <> intTotalRowCount Then
                tvwDevice.SelectedNode.NodeNumber = dgvDetail.Rows.Count
            End If
        End If

        dgvDetail.ResumeLayout()
        ' Column sizes are recomputed after the rows change.
        ResizeDetail()
    End Sub

    Protected Function CreateTreeNode(ByVal type As SharePodLib.Parsers.iTunesDB.MediaType) As tbTreeNode
        Dim strNodeName As String = ""
        Dim strNodeText As String = ""
        Dim objImage As Image = Nothing

        ' Add Main Nodes
        Select Case type
            ' Only the Audio and Ringtone nodes get an icon. A media type not listed here produces
            ' a node with an empty name and text.
            Case iTunesDB.MediaType.Audio
                strNodeName = "Audio"
                strNodeText = Language.GetString("phrase_node_text_audio")
                objImage = My.Resources.tvw_media_type_9
                '-----------//
            Case iTunesDB.MediaType.Audiobook
                strNodeName = "Audiobook"
                strNodeText = "Audiobooks"
            ' VideoPodcast shares the Podcast node, matching the extra Podcast case in LoadTrack.
            Case iTunesDB.MediaType.Podcast, iTunesDB.MediaType.VideoPodcast
                strNodeName = "Podcast"
                strNodeText = Language.GetString("phrase_node_text_podcast")
            Case iTunesDB.MediaType.Video
                strNodeName = "Video"
                strNodeText = "Videos"
            Case iTunesDB.MediaType.Movie
                strNodeName = "Movie"
                strNodeText = Language.GetString("phrase_node_text_movie")
            Case iTunesDB.MediaType.MusicVideo
                strNodeName = "MusicVideo"
                strNodeText = Language.GetString("phrase_node_text_musicvideo")
            Case iTunesDB.MediaType.TVShow
                strNodeName = "TvShow"
                strNodeText = Language.GetString("phrase_node_text_tvshow")
            Case iTunesDB.MediaType.Ringtone
                strNodeName = "Ringtone"
                strNodeText = Language.GetString("phrase_node_text_ringtone")
                objImage = My.Resources.tvw_ringtone_2
            Case iTunesDB.MediaType.VoiceMemo
                strNodeName = "VoiceMemo"
                strNodeText = Language.GetString("phrase_node_text_voicememo")
            Case iTunesDB.MediaType.iTunesU
                strNodeName = "iTunesU"
                strNodeText = Language.GetString("phrase_node_text_itunesu")
            Case iTunesDB.MediaType.eBook
                strNodeName = "eBook"
                strNodeText = Language.GetString("phrase_node_text_ebook")
        End Select

        Dim tvwNodeMedia As New tbTreeNode(strNodeName, strNodeText)
        ' The node holds its own track list, which ReloadUI later passes to ShowTrack when this
        ' node is selected.
        tvwNodeMedia.Tag = LoadTrack(type)
        tvwNodeMedia.NodeNumber = CInt(tvwNodeMedia.Tag.Count)

        If objImage IsNot Nothing Then
            tvwNodeMedia.NodeIcon = objImage
            tvwNodeMedia.NodeIconState = ImageState.Hover
        End If
        Return tvwNodeMedia
    End Function

    ''' <summary>
    ''' Returns an empty list when the database has no track collection or when reading it throws,
    ''' so callers always get a list.
    ''' </summary>
    Protected Overridable Function LoadTrack(ByVal type As SharePodLib.Parsers.iTunesDB.MediaType) As List(Of iTunesDB.Track)
        Dim objTrackList As New List(Of iTunesDB.Track)
        Try
            If Me.mIPod.Tracks Is Nothing Then Return objTrackList
            For Each trackItem As SharePodLib.Parsers.iTunesDB.Track In Me.mIPod.Tracks.Items
                ' A track is kept when its media type equals the requested one and is not zero.
                ' Voice memos are never collected here.
                If trackItem.MediaType And CInt(type = trackItem.MediaType) AndAlso type <> iTunesDB.MediaType.VoiceMemo Then
                    objTrackList.Add(trackItem)
                ElseIf type = iTunesDB.MediaType.Podcast AndAlso trackItem.MediaType = iTunesDB.MediaType.VideoPodcast Then
                    objTrackList.Add(trackItem)
                ElseIf type = iTunesDB.MediaType.eBook AndAlso trackItem.MediaType = iTunesDB.MediaType.PdfBook Then
                    objTrackList.Add(trackItem)
                End If
            Next
        Catch ex As Exception
        End Try
        Return objTrackList
    End Function

    ''' <summary>
    ''' Runs only while the device is connected, and any error is swallowed so the form keeps
    ''' running.
    ''' </summary>
    Protected Overridable Sub ReloadDetail()
        Try
            If Me.mIPod.IsConnected Then
                Me.LoadDetail(False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Function ReloadDB(ByVal blnRefresh As Boolean) As Boolean
        ' Returns False without touching the database when no device is present or it is
        ' disconnected.
        If mDevice Is Nothing Then Return False
        If Not mDevice.IsConnected Then Return False
        ' The first call creates the wrapper, passing blnRefresh, and subscribes the sync events.
        ' Later calls only refresh, so the handlers are attached once.
        If mIPod Is Nothing Then
            mVoiceMemoDB = New VoiceMemosDB(Me.mDevice)
            mIPod = SharePodLib.IPod.Instance(mDevice, blnRefresh)
            AddHandler Me.mIPod.SyncBegin, AddressOf SyncBegin
            AddHandler Me.mIPod.SyncComplete, AddressOf SyncComplete
            AddHandler Me.mIPod.SyncProcess, AddressOf SyncProcess
            Return True
        Else
            mIPod.Refresh()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Layout work always runs, but rows are rebuilt from the selected node's stored list only when
    ''' blnRefresh is True.
    ''' </summary>
    Protected Sub ReloadUI(ByVal blnRefresh As Boolean)
        ResizeDetail()
        UnMergeCell()
        If blnRefresh = False Then Return
        If tvwDevice.SelectedNode IsNot Nothing Then
            ShowTrack(tvwDevice.SelectedNode.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Runs synchronously on the calling thread, unlike the background worker path.
    ''' </summary>
    Protected Sub Reload(ByVal blnRefresh As Boolean)
        ReloadDB(blnRefresh)
        Me.ReloadUI(blnRefresh)
    End Sub

    Private Sub bkwReloadDB_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' If ReloadDB throws, the error is swallowed and e.Result stays Nothing.
            e.Result = ReloadDB(False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bkwReloadDB_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.pnlLoading.SendToBack()
        pnlLoading.Visible = False
        ' A Nothing result converts to False, so the grid is not touched after a failed load.
        ' ReloadUI(False) only adjusts the layout and does not rebuild the rows.
        If e.Result Then
            ReloadUI(False)
        End If
    End Sub
#End Region

End Class
End Namespace
