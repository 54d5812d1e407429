' Shows finished music downloads from a shared multi-thread downloader in a grid and lets the user
' filter, play, locate, delete and clean up those records. InitControls must run first: it gets
' the downloader from the application and hooks its delete and completion events. LoadData fills
' the grid once, through AddTasks and AddTaskRow, and each row keeps its download item in Tag.
' Downloader events then add or remove single rows, and are passed to the UI thread with Invoke
' when needed. Playback goes through plSystem with one fixed user playlist, and lyrics appear in a
' lyrics window that is created on first use.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class PageMusic

    Private m_application As IApplication
    ''' <summary>
    ''' The downloader service from the application; it supplies the grid's items and raises the
    ''' events that keep the grid in sync.
    ''' </summary>
    Private m_Download As MultiThreadDownload
    Friend WithEvents dgvTask As tbDataGridView
    ''' <summary>
    ''' Set before the first load begins, so LoadData runs only once even if events re-enter during
    ''' the DoEvents calls in AddTasks.
    ''' </summary>
    Private isLoadedData As Boolean
    Public Event DownloadAdd As DownloadAddHandler
    Public Event DownloadUpdate As DownloadUpdateHandler
    ''' <summary>
    ''' The player used by every play, pause and playlist lookup on this page.
    ''' </summary>
    Private plSystem As PluginPlayer
    ''' <summary>
    ''' Created on the first ShowLyrics call and reused after that.
    ''' </summary>
    Private rcvFrmLyrics As frmLyrics
    ''' <summary>
    ''' Holds the last MusicInfo passed to PlayMusic, kept even when the playlist lookup fails.
    ''' </summary>
    Private msmInfo As MusicInfo

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        txtSearch.SearchTipText = Me.Language.GetString("")
        btnDelete.tbText = Me.Language.GetString("page_musing_delete")
        btnOpen.tbText = Me.Language.GetString("page_musing_open_as_music_type")
        btnClearEmptyRecord.tbText = Me.Language.GetString("")
        menuOpen.Text = Me.Language.GetString("page_musing_open")
        menuGoToPath.Text = Me.Language.GetString("")
        menuPaly.Text = Me.Language.GetString("page_music_paly")
        menuDelete.Text = Me.Language.GetString("page_musing_menu_remove")

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.CanbeMove = False
        ' Language must be set before InitGridColumns, because the column headers are read from
        ' it.
        Me.Language = m_application.Language
        Me.m_Download = DirectCast(DirectCast(m_application, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload)

        ' Removing the handler before adding it keeps one subscription per event even if
        ' InitControls runs again.
        RemoveHandler m_Download.TaskDelete, AddressOf OnTaskDelete
        AddHandler m_Download.TaskDelete, AddressOf OnTaskDelete
        RemoveHandler m_Download.DownloadItemCompleted, AddressOf OnMusicDownloaded
        AddHandler m_Download.DownloadItemCompleted, AddressOf OnMusicDownloaded

        InitGridColumns(dgvTask)
        Me.pnlMain.Controls.Add(dgvTask)

    End Sub
    ''' <summary>
    ''' Loads the grid lazily, only when the checked tree selection is this page's own node.
    ''' </summary>
    Private Sub OnTreeSelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If Not DirectCast(e.Node, RadioButton).Checked Then
            Return
        End If

        If Me.m_application.MainTreeView.SelectedNode.Name = Me.Name Then
            If Not isLoadedData Then
                LoadData()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clearing the columns first stops repeated calls from doubling them. FilterRows and
    ''' DeleteSelected read cells by the name "label_name_np", so that column name must stay stable.
    ''' </summary>
    Private Sub InitGridColumns(ByVal dgv As DataGridView)
        With dgv
            dgv.SuspendLayout()
            .RowTemplate.Height = 50
            .Columns.Clear()
            ' The first two image columns hold the state icon and the type icon that AddTaskRow
            ' supplies, in that order.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "", Language.GetString(""), 60, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "", Language.GetString(""), 60, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, "label_name_np", String.Format(Language.GetString("group_item_name"), ""), 450, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, "label_file_size_np", Language.GetString("label_list_size"), 150, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, "represent_single", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet))
            Me.Controls.Add(dgv)
            dgv.ResumeLayout()
        End With
    End Sub

    Private Sub OnPlayRequest(ByVal sender As Object, ByVal e As EventArgs)
        PlaySelected()
    End Sub
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        OpenSelectedFolder()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        DeleteSelected()
    End Sub
    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChangedByTimer
        FilterRows()
    End Sub
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            FilterRows()
        End If
    End Sub
    ''' <summary>
    ''' Uses only the first selected row; with no selection it does nothing.
    ''' </summary>
    Private Sub OpenSelectedFolder()

        Dim item As MultiThreadDownloadItem
        If dgvTask.SelectedRows.Count > 0 Then
            item = DirectCast(dgvTask.SelectedRows(0).Tag, MultiThreadDownloadItem)

            CoreFoundation.Common.OpenExplorer(item.ItemInfo.FilePath)
        End If

    End Sub
    ''' <summary>
    ''' Asks for confirmation, then deletes each selected record from the downloader and its file
    ''' from disk. File deletion errors are ignored, so a missing or locked file does not stop the
    ''' loop. This method removes no rows itself; rows go away in OnTaskDelete when m_Download
    ''' raises TaskDelete.
    ''' </summary>
    Private Sub DeleteSelected()
        Dim message As String
        Dim item As MultiThreadDownloadItem

        If dgvTask.SelectedRows.Count <= 0 Then
            Return
        End If

        ' One selected row gets a message naming that item; several rows get a general message.
        message = CStr(IIf(dgvTask.SelectedRows.Count = 1, String.Format(Language.GetString("delete_group_item_confirm"), _
         dgvTask.SelectedRows(0).Cells("label_name_np").Value & ""), _
         String.Format(Language.GetString("delete_items_confirm"))))
        If MessageBox.Show(message, Language.GetString("message_caption_th"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If

        For Each row As DataGridViewRow In dgvTask.SelectedRows
            item = DirectCast(row.Tag, MultiThreadDownloadItem)

            Me.m_Download.Delete(item)

            Try
                File.Delete(item.ItemInfo.FilePath)
            Catch ex As Exception

            End Try

        Next

        ' Refreshes the tree badge after the deletions so it matches the new row count.
        Me.UpdateNodeCount()

    End Sub
#Region "播放 且 转到文件存放位置"

    ''' <summary>
    ''' Acts as a toggle. If the selected file is not the current track of the current playlist, it
    ''' starts that file. Otherwise it pauses a playing track or resumes a stopped one.
    ''' </summary>
    Private Sub PlaySelected()
        Dim item As MultiThreadDownloadItem
        Dim fileName As String

        If dgvTask.SelectedRows.Count <= 0 Then
            Return
        End If

        ' Web radio is stopped before anything else, so it does not play over local music.
        m_application.StopWebRadio()

        item = dgvTask.SelectedRows(0).Tag
        ' A missing file shows a message with its file name and stops here, so the player never
        ' gets a path that does not exist.
        If Not System.IO.File.Exists(item.ItemInfo.FilePath) Then

            fileName = Path.GetFileName(item.ItemInfo.FilePath)

            MessageBox.Show(String.Format(Language.GetString("play_music_source_lost_message"), fileName), _
             Language.GetString("message_caption_th"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        ' A lookup result below zero means the file is not in the list. A different index means it
        ' is listed but is not the current track. Either case starts fresh playback.
        If plSystem.CurrentUserPlaylist.GetIndex(item.ItemInfo.FilePath) < 0 OrElse plSystem.CurrentUserPlaylist.GetIndex(item.ItemInfo.FilePath) <> plSystem.CurrentMediaIndex Then
            Dim info As New MusicInfo(item.ItemInfo.FilePath)
            PlayMusic(item.ItemInfo.FilePath, info)
            Return
        End If

        If plSystem.PlayState = WMPPlayState.wmppsPlaying Then
            plSystem.Pause()
        Else
            plSystem.Play()
        End If

    End Sub

    ''' <summary>
    ''' Goes to the all-music view for the selected file, but only if the file is in the fixed user
    ''' playlist; otherwise it tells the user the song is not there.
    ''' </summary>
    Private Sub GoToMusicPath()
        Dim item As MultiThreadDownloadItem
        Dim list As Playlist

        If dgvTask.SelectedRows.Count <= 0 Then
            Return
        End If

        item = dgvTask.SelectedRows(0).Tag
        list = plSystem.GetUserPlaylist("835f66c0-12f6-4b6b-9285-29458e4458f9")
        If list.GetIndex(item.ItemInfo.FilePath) >= 0 Then
            Me.m_application.MainTreeView.SelectedNode = Me.m_application.MainTreeView.Nodes("")
            Me.plSystem.GoToAllMusicByPath(item.ItemInfo.FilePath)
        Else
            MessageBox.Show(Language.GetString("song_is_not_in_playlist"), Language.GetString("message_caption_th"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

    End Sub

    Private Sub menuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuOpen.Click
        OpenSelectedFolder()
    End Sub
    Private Sub menuGoToPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuGoToPath.Click
        GoToMusicPath()
    End Sub
    Private Sub menuPaly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPaly.Click
        PlaySelected()
    End Sub
    Private Sub menuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDelete.Click
        DeleteSelected()
    End Sub


    ''' <summary>
    ''' Removes records whose files no longer exist on disk, after confirmation. Lost items are
    ''' collected first and deleted in a second loop, so the Rows collection is not walked while
    ''' deletions may remove rows through OnTaskDelete.
    ''' </summary>
    Private Sub btnClearEmptyRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearEmptyRecord.Click
        Dim lostItems As List(Of MultiThreadDownloadItem)
        Dim item As MultiThreadDownloadItem

        If MessageBox.Show(Language.GetString("page_musing_empty_on_delete_item"), Language.GetString("message_caption_th"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        lostItems = New List(Of MultiThreadDownloadItem)
        For Each row As DataGridViewRow In dgvTask.Rows
            item = DirectCast(row.Tag, MultiThreadDownloadItem)
            If File.Exists(item.ItemInfo.FilePath) Then
                Continue For
            End If
            lostItems.Add(item)
        Next

        For Each lostItem As MultiThreadDownloadItem In lostItems
            Me.m_Download.Delete(lostItem)
        Next
        Me.UpdateNodeCount()

    End Sub
    ''' <summary>
    ''' Labels the play menu item the same way PlaySelected decides: "pause" only when the selected
    ''' file is the current track and is playing, "play" otherwise. With no selection the label is
    ''' left unchanged.
    ''' </summary>
    Private Sub menuMusic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuMusic.Opening
        Dim item As MultiThreadDownloadItem

        If dgvTask.SelectedRows.Count <= 0 Then
            Return
        End If

        item = DirectCast(dgvTask.SelectedRows(0).Tag, MultiThreadDownloadItem)

        If plSystem.CurrentUserPlaylist.GetIndex(item.ItemInfo.FilePath) < 0 OrElse plSystem.CurrentUserPlaylist.GetIndex(item.ItemInfo.FilePath) <> plSystem.CurrentMediaIndex Then
            menuPaly.Text = Language.GetString("play_music")
            Return
        End If

        If plSystem.PlayState = WMPPlayState.wmppsPlaying Then
            menuPaly.Text = Language.GetString("pause_music")
        Else
            menuPaly.Text = Language.GetString("play_music")
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Registers the same fixed playlist key that PlayMusic and GoToMusicPath look up.
    ''' </summary>
    Private Sub AddUserPlaylist()
        Me.plSystem.AddUserPlaylist("835f66c0-12f6-4b6b-9285-29458e4458f9")
    End Sub
    ''' <summary>
    ''' 在 播放器 中 更新 正在 进行 播放 的 音乐  
    ''' </summary>
    Private Sub PlayMusic(ByVal filePath As String, ByVal info As MusicInfo)
        ' Moves the path to the end of the fixed playlist and plays it there. If the playlist
        ' cannot be found, it returns before loading lyrics or starting playback.
        Dim list As Playlist

        msmInfo = info

        list = Me.plSystem.GetUserPlaylist("835f66c0-12f6-4b6b-9285-29458e4458f9")

        If IsNothing(list) Then
            Return
        End If

        LoadLyrics(filePath, info)

        ' Removing before adding means the path appears once, at the last index. For example, in a
        ' three-item list that already holds the path, the path ends up at index 2.
        list.Remove(filePath)
        list.Add(filePath)

        ' The fixed playlist becomes the current one, so later index checks in PlaySelected and
        ' menuMusic_Opening compare against it.
        plSystem.CurrentUserPlaylist = list

        Me.plSystem.Play(CInt(list.GetIndex(filePath)))

    End Sub
    ''' <summary>
    ''' Builds a lyrics path only when MusicID is zero or more, using the artist and file path from
    ''' the info cast to Mp3Info. Any exception, including a failed cast, is caught and skips
    ''' ShowLyrics.
    ''' </summary>
    Private Sub LoadLyrics(ByVal filePath As String, ByVal info As MusicInfo)
        Dim artists As String()
        Try
            Dim lrcPath As String = ""
            If info.MusicID >= 0 Then
                artists = New String(0) {}
                artists(0) = DirectCast(info, Mp3Info).Artist
                lrcPath = CoreFoundation.Common.GetLrcPath(artists, DirectCast(info, Mp3Info).Artist, info.MusicID, DirectCast(info, Mp3Info).FilePath)
            End If
            ShowLyrics(lrcPath, False)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' On the first call it creates the lyrics window and places it centred at the bottom of the
    ''' working area. For example, a 1920 by 1040 area and a 600 by 120 window give the position
    ''' (660, 920).
    ''' </summary>
    Private Sub ShowLyrics(ByVal lrcPath As String, Optional ByVal isClear As Boolean = False)
        If IsNothing(Me.rcvFrmLyrics) Then
            Me.rcvFrmLyrics = New frmLyrics(Me.m_application)
            Me.rcvFrmLyrics.Location = New Point(CInt((My.Computer.Screen.WorkingArea.Width - Me.rcvFrmLyrics.Width) / 2), (My.Computer.Screen.WorkingArea.Height - Me.rcvFrmLyrics.Height))
            Me.rcvFrmLyrics.Show()
        End If
        ' On a non-UI thread it calls itself again through Invoke with the same two arguments, so
        ' the window is updated only on its own thread.
        If Me.rcvFrmLyrics.InvokeRequired Then
            Dim handler As New ShowLyricsHandler(AddressOf ShowLyrics)
            Dim args As Object() = New Object(1) {}
            args(0) = lrcPath
            args(1) = isClear
            Me.rcvFrmLyrics.Invoke(handler, args)
        Else
            ' Title and artist are left blank when clearing is requested or the player has no
            ' current MP3 info.
            If IsNothing(Me.plSystem.CurrentMp3Info) OrElse isClear Then
                Me.rcvFrmLyrics.LyricsChange(lrcPath, "", "")
            Else
                Me.rcvFrmLyrics.LyricsChange(lrcPath, DirectCast(Me.plSystem.CurrentMp3Info, Mp3Info).Title, DirectCast(Me.plSystem.CurrentMp3Info, Mp3Info).Artist)

            End If
        End If

    End Sub
#Region "Code For DataGridView"

    ''' <summary>
    ''' Hides rows whose name cell does not contain the trimmed search text, ignoring case. For
    ''' example, " Song " becomes "song", which matches "My Song.mp3". Any error stops the filtering
    ''' part-way and is ignored.
    ''' </summary>
    Private Sub FilterRows()

        Try
            Dim searchText As String = Me.txtSearch.Text.Trim.ToLower()

            For Each row As DataGridViewRow In dgvTask.Rows
                If row.Cells("label_name_np").Value.ToString().ToLower().IndexOf(searchText) < 0 Then
                    row.Visible = False
                Else
                    row.Visible = True
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
    Public Sub LoadData()

        If Not isLoadedData Then
            Me.isLoadedData = True
            ' Only finished music-play items are loaded, and they are inserted from the top in
            ' list order.
            AddTasks(Me.m_Download.GetItems(CoreFoundation.ResourceClass.MUSIC, CoreFoundation.ResourceType.MUSIC_PLAY, CoreFoundation.TaskState.TASK_STATE_FINISHED), True)
        End If
    End Sub
    ''' <summary>
    ''' The signature matches DownloadAddHandler so the call can pass itself to Invoke. With
    ''' isInsert set, items go to rows 0, 1, 2 and so on, so list [A, B, C] sits above existing rows
    ''' in that order. Otherwise each item is appended.
    ''' </summary>
    Private Sub AddTasks(ByRef listTask As List(Of MultiThreadDownloadItem), Optional ByVal isInsert As Boolean = False)
        Dim i As Integer
        Dim item As MultiThreadDownloadItem

        Try

            If Me.InvokeRequired Then
                Dim handler As New DownloadAddHandler(AddressOf AddTasks)
                Dim args() As Object = {listTask, isInsert}
                Me.Invoke(handler, args)
                Exit Sub
            End If

            Me.dgvTask.SuspendLayout()
            i = 0
            For Each item In listTask
                If isInsert Then
                    AddTaskRow(item, i)
                    i = i + 1

                Else
                    AddTaskRow(item, -1)
                End If

                ' DoEvents after each row keeps the window responsive during long loads, but it
                ' lets other events run in the middle of the loop.
                System.Windows.Forms.Application.DoEvents()
            Next
            dgvTask.ResumeLayout()

        Catch ex As Exception
            ' Layout is resumed on failure too, so the grid is not left suspended.
            dgvTask.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Builds one row from the item's info. The state icon shows completed or lost depending on
    ''' whether the file exists. The name cell holds the name followed by the formatted size, with
    ''' the size left out when it is zero. The next cell holds the completion time.
    ''' </summary>
    Private Sub AddTaskRow(ByVal item As MultiThreadDownloadItem, Optional ByVal index As Integer = -1)
        Dim stateImage As Image
        Dim typeImage As Image
        Dim info As MultiThreadDownloadItemInfo
        Dim row As DataGridViewRow
        Dim rowIndex As Integer
        Dim fileName As String

        info = DirectCast(item.ItemInfo, MultiThreadDownloadItemInfo)
        stateImage = IIf(File.Exists(info.FilePath), My.Resources.f_completed, My.Resources.f_Lost)
        typeImage = My.Resources.download_music

        If index > -1 Then
            dgvTask.Rows.Insert(index, New Object() {stateImage, typeImage, info.Name & "" & IIf(info.ResourceSize = 0, "", Welmero.CoreFoundation.Utility.FormatFileSize(info.ResourceSize)), info.CompletedTime.ToString("yyyy年MM月dd日HH时mm分ss秒"), ""})
            rowIndex = index
        Else
            rowIndex = dgvTask.Rows.Add(New Object() {stateImage, typeImage, info.Name & "" & IIf(info.ResourceSize = 0, "", Welmero.CoreFoundation.Utility.FormatFileSize(info.ResourceSize)), info.CompletedTime.ToString("yyyy年MM月dd日HH时mm分ss秒"), ""})
        End If

        row = dgvTask.Rows(rowIndex)
        ' The Tag links the row to its download item; delete, play, filter and clean-up all read
        ' the item back from it.
        row.Tag = item
        If File.Exists(info.FilePath) Then
            Return
        End If

        ' Only rows whose file is missing get a tooltip on every cell, showing the file name.
        fileName = System.IO.Path.GetFileName(info.FilePath)
        For Each cell As DataGridViewCell In row.Cells
            cell.ToolTipText = String.Format(Language.GetString(""), fileName)
        Next

    End Sub
    ''' <summary>
    ''' Removes the first row whose TaskID matches a deleted music task. Tasks of other classes are
    ''' ignored.
    ''' </summary>
    Private Sub OnTaskDelete(ByVal task As MultiThreadDownloadItem)
        Dim item As MultiThreadDownloadItem

        If dgvTask.InvokeRequired Then
            dgvTask.Invoke(New TaskChangedHandler(AddressOf OnTaskDelete), New Object() {task})
            Return
        End If

        Try

            If task.ItemInfo.[Class] = CoreFoundation.ResourceClass.MUSIC Then
                For Each row As DataGridViewRow In dgvTask.Rows

                    item = DirectCast(row.Tag, MultiThreadDownloadItem)

                    If item.ItemInfo.TaskID <> task.ItemInfo.TaskID Then

                        Continue For

                    End If

                    dgvTask.Rows.Remove(row)
                    ' Leaving the loop right after the removal avoids walking a collection that
                    ' has just changed.
                    Exit For

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds a newly completed music download at the top of the grid. Items with no size, or with
    ''' fewer bytes received than their resource size, are skipped. For example, size 5000 with 4000
    ''' received is not added.
    ''' </summary>
    Public Sub OnMusicDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem

        If dgvTask.InvokeRequired Then
            dgvTask.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf OnMusicDownloaded), New Object() {sender, e})
            Return
        End If

        Try
            item = DirectCast(sender, MultiThreadDownloadItem)

            If DirectCast(item.ItemInfo, MultiThreadDownloadItemInfo).[Class] <> CoreFoundation.ResourceClass.MUSIC Then Return
            If DirectCast(item.ItemInfo, MultiThreadDownloadItemInfo).ResourceSize <= 0 Then Return
            If DirectCast(item.ItemInfo, MultiThreadDownloadItemInfo).ResourceSize > DirectCast(item.ItemInfo, MultiThreadDownloadItemInfo).ReceiveSize Then Return
            Me.AddTaskRow(item, 0)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the row count into the badge of the nested all-music tree node, for example "12" for
    ''' twelve rows. An empty grid clears the badge.
    ''' </summary>
    Private Sub UpdateNodeCount()
        If Me.dgvTask.Rows.Count > 0 Then
            Me.m_application.MainTreeView.Nodes("resource_nodes_58").ChildNodes("all_music").ChildNodes("all_music").NodeCountNumber = CStr(Me.dgvTask.Rows.Count)
        Else
            Me.m_application.MainTreeView.Nodes("resource_nodes_58").ChildNodes("all_music").ChildNodes("all_music").NodeCountNumber = ""
        End If
    End Sub

    ''' <summary>
    ''' Its signature matches ShowLyrics, so ShowLyrics can be marshalled onto the lyrics window's
    ''' thread.
    ''' </summary>
    Private Delegate Sub ShowLyricsHandler(ByVal lrcPath As String, ByVal isClear As Boolean)


#End Region
End Class

End Namespace
