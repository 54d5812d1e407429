' Keeps the ringtone list in step with the ringtone folder and the music database, recounts the
' music shown under the monitor tree node, and handles this form's toolbar, grid and resize
' events. ReloadAllRingtone removes records whose files are gone and inserts records for new
' top-level mp3 files. It then rebuilds both the grid and the player playlist named after the
' form. ReComputerAllMusicCount collects music from every category child node and from the folders
' CheckMusicFolder returns, then counts distinct file paths. The select-all and import buttons
' pass their work on to the two handler fields, and do nothing when those fields are Nothing.
Imports System.Text
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.DAL
Imports Welmero.CoreFoundation.BLL
Imports Welmero.AppUnion.Controls
Imports System.Web
Imports Welmero.Plugin.Download

Namespace Welmero.AppUnion

    Partial Public Class BaseMusicForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Called by mif_SelectAllButtonClick with EventArgs.Empty; when it is Nothing, the click
        ''' only records the function mapping.
        ''' </summary>
        Private m_SelectAllHandler As EventHandler
        ''' <summary>
        ''' Receives the full list of paths picked in the import dialog, and only when the dialog
        ''' returns OK.
        ''' </summary>
        Private m_AddMusicFileHandler As AddMusicFileHandler
        Friend dgvRingtone As tbDataGridView
        Private WMPPlayer As IPluginPlayer
        Private musicDB As MusicDB

        ''' <summary>
        ''' 重新加载所有铃声显示到界面上
        ''' </summary>
        Public Sub ReloadAllRingtone(Optional ByVal isFirstLoad As Boolean = False)

            Dim lstRingTones As List(Of MusicInfo)
            Dim nRingtone As MusicInfo

            lstRingTones = musicDB.GetRingTones(-1)
            Dim deleteRingtones As New List(Of MusicInfo)
            Dim lstDeleteRingtones As New List(Of String)
            Dim lstFolderFiles As New List(Of String)

            ' The list starts with every top-level mp3 in the ringtone folder; each path that
            ' matches a database record is removed below, so the rest are files without a record.
            ' The match uses exact string equality, so a record counts only when its FilePath is
            ' spelled exactly like the folder path.
            Dim nFoldFiles() As String = IO.Directory.GetFiles(GetRingtoneSaveFolder, "*.mp3", IO.SearchOption.TopDirectoryOnly)
            Dim nFile As String
            For i As Integer = 0 To nFoldFiles.Length - 1
                nFile = nFoldFiles(i)
                lstFolderFiles.Add(nFile)
            Next

            ' Despite its name, deleteRingtones gathers the ringtones to display. Example: the
            ' database has a.mp3 (present) and b.mp3 (missing), and the folder holds a.mp3 and
            ' c.mp3. Then b is deleted from the database, a is kept, and c is inserted; a and c
            ' are shown.
            For Each nRingtone In lstRingTones
                If IO.File.Exists(nRingtone.FilePath) = False Then
                    lstDeleteRingtones.Add(nRingtone.FilePath)
                Else '只显示文件存在的铃声
                    deleteRingtones.Add(nRingtone)
                    lstFolderFiles.Remove(nRingtone.FilePath)
                End If
            Next
            ' Runs even when the list is empty.
            musicDB.DeleteRingTone(lstDeleteRingtones)
            lstDeleteRingtones.Clear()
            lstDeleteRingtones = Nothing

            Dim g As MusicInfo
            ' Each leftover folder file gets a MusicInfo built from its path alone, is stored in
            ' the database and is added to the display list.
            For Each nFile In lstFolderFiles
                g = New MusicInfo(nFile)
                musicDB.Insert_Ringtone(g)
                deleteRingtones.Add(g)
            Next

            '重新加载铃声时，先把以前的铃声全部删除
            dgvRingtone.Rows.Clear()
            '把播放列表中的铃声也一同删除
            WMPPlayer.GetUserPlaylist(Me.Name).Clear()
            ' The grid and playlist were cleared just before this call, so adding the list again
            ' does not leave duplicates.
            AddMuiscInfoList(deleteRingtones, False)

            ' Only the empty case changes visibility here; a non-empty reload leaves the panel and
            ' grid as they were.
            If deleteRingtones.Count <= 0 Then
                pnlDownloadRingtone.Visible = True
                dgvRingtone.Visible = False
            End If

            If Not lstRingTones Is Nothing Then
                lstRingTones.Clear()
                lstRingTones = Nothing
            End If
            If Not deleteRingtones Is Nothing Then
                deleteRingtones.Clear()
                deleteRingtones = Nothing
            End If
        End Sub

        ''' <summary>
        ''' 重新获取文件夹下的所有文件计数
        ''' </summary>
        Public Function ReComputerAllMusicCount() As Integer
            Dim NodeRet As Int32 = 0
            Dim musicFolders As List(Of FolderInfo)
            Dim musicRet As List(Of MusicInfo)
            Dim categoryInfo As CategoryInfo
            Dim nTreeNode As tbTreeNode

            ' Each child of this node is expected to carry a CategoryInfo in its Tag; children
            ' with no tag are skipped.
            Dim MyMusicMonitorSeclect As tbTreeNode = mApplication.MainTreeView.Nodes("MyMusicMonitorSeclect")
            musicRet = New List(Of MusicInfo)

            For Each nTreeNode In MyMusicMonitorSeclect.Nodes
                categoryInfo = nTreeNode.Tag
                If categoryInfo Is Nothing Then
                    Continue For
                End If
                ' Built-in categories are queried by category name. User-defined ones are queried
                ' by their first folder only, and Item(0) throws if Folders is empty.
                If categoryInfo.UserDefine = False Then
                    musicRet.AddRange(musicDB.GetAll_MusicInfo(MusicState.All, FileState.Normal, categoryInfo.Category, "", "", -1, PlaylistState.All))
                Else
                    musicRet.AddRange(musicDB.GetAll_MusicInfo(MusicState.All, FileState.Normal, "", categoryInfo.Folders.Item(0), "", -1, PlaylistState.All))
                End If
            Next

            '加载已添加的文件夹
            musicFolders = CheckMusicFolder()
            Dim lstMonitorFolder As List(Of String) = New List(Of String)
            For Each item As FolderInfo In musicFolders
                lstMonitorFolder.Add(item.MusicFolder)
            Next

            ' With no monitored folders, the method returns 0 and leaves the node count untouched,
            ' even when the category queries found music.
            If lstMonitorFolder.Count > 0 Then
                Dim tmpMusicAllList As List(Of MusicInfo) = musicDB.GetAll_MusicInfo(MusicState.All, FileState.Normal, "", lstMonitorFolder, "", -1, PlaylistState.All, DateTime.MinValue)
                For Each item As MusicInfo In tmpMusicAllList
                    item.IsMonitorFile = True
                Next
                musicRet.AddRange(tmpMusicAllList)

                ' Duplicates are dropped by path, so a file found both in a category and in a
                ' monitored folder counts once. Every item is cast to Mp3Info, which throws for
                ' any other MusicInfo type.
                Dim monitorMusicList As List(Of String) = New List(Of String)
                For Each item As MusicInfo In musicRet
                    If monitorMusicList.Contains(CType(item, Mp3Info).FilePath) Then
                        Continue For
                    End If
                    monitorMusicList.Add(CType(item, Mp3Info).FilePath)
                Next

                UpdateNodeCount(MyMusicMonitorSeclect, monitorMusicList.Count)
                NodeRet = monitorMusicList.Count
            End If
            Return NodeRet
        End Function

        ''' <summary>
        ''' Returns the NoMonitor folders for which EnsureOnlyOnePath, checked against the monitored
        ''' folder list, returns False.
        ''' </summary>
        Public Function CheckMusicFolder() As List(Of FolderInfo)
            Dim nRet As New List(Of FolderInfo)
            Dim allFolder As List(Of FolderInfo) = musicDB.GetAll_MonitoredFolder(MonitorState.NoMonitor)
            Dim monitor As List(Of FolderInfo) = musicDB.GetAll_MonitoredFolder(MonitorState.Monitor)

            For Each item As FolderInfo In allFolder
                If Not MusicSearch.EnsureOnlyOnePath(item.Category, item.MusicFolder, monitor, MonitorState.Monitor) Then
                    nRet.Add(item)
                End If
            Next
            Return nRet
        End Function

        ''' <summary>
        ''' Does nothing unless the selected tree node is this form. An empty string from the sender
        ''' records the start mapping and runs StartButtonClick.
        ''' </summary>
        Private Sub mif_ChooseChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim strCategory As String
            If mApplication.MainTreeView.SelectedNode Is Nothing Then
                Return
            End If
            If mApplication.MainTreeView.SelectedNode.Name <> Me.Name Then
                Return
            End If
            strCategory = sender.ToString
            If strCategory = "" Then
                FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.StartBtn_av_Click)
                Me.StartButtonClick()
            End If
        End Sub

        Private Sub mif_SelectAllButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.SelectAllBtn_Click)
            If Not m_SelectAllHandler Is Nothing Then
                m_SelectAllHandler(sender, EventArgs.Empty)
            End If
        End Sub

        Private Sub AddMusicFile(ByVal sender As Object, ByVal e As System.EventArgs)
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.ImportBtn_Click)
            ' An open dialog, despite the variable name; Multiselect lets one import take several
            ' files.
            Dim nSaveDialog As New System.Windows.Forms.OpenFileDialog

            With nSaveDialog
                .Filter = Language.GetString("StrImportMusic")
                .CheckFileExists = True
                .CheckPathExists = True
                .Multiselect = True
                .RestoreDirectory = True
                .Title = Language.GetString("StrImportMusicTitle")
            End With
            If nSaveDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim filePathCollection As New List(Of String)
                mApplication.StatusLabel.Text = Language.GetString("StrSearchAddRing")
                For Each nfile As String In nSaveDialog.FileNames
                    filePathCollection.Add(nfile)
                    ' DoEvents lets the status label text repaint while the paths are copied.
                    Application.DoEvents()
                Next
                If Not m_AddMusicFileHandler Is Nothing Then
                    m_AddMusicFileHandler.Invoke(filePathCollection)
                End If
            End If
        End Sub

        ''' <summary>
        ''' 显示用户设置窗口
        ''' </summary>
        ''' <param name="sender">触发事件的对象</param>
        ''' <param name="e">参数(不使用)</param>
        Private Sub songsettingToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Using disposes the settings form once its modal dialog closes.
            Using nfrmsetting As New frmsetting(mApplication, FunctionKey.SettingsBtn_Click)
                nfrmsetting.ShowDialog()
            End Using
        End Sub

        Private Sub dgvRingtone_MouseDoubleClick()

            Dim nDataGridViewRow As DataGridViewRow
            Dim nImgSearchFrm As ImageSearchForm
            Dim nSongAuthor As String

            ' Without a selected row, the user sees a notice and no image search starts.
            If dgvRingtone.SelectedRows Is Nothing OrElse dgvRingtone.SelectedRows.Count = 0 Then
                MessageBox.Show(Language.GetString("WmpDownloadNotice"), Language.GetString("MsgTitlePromption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The image search child is found by the name Me.Name & "ImageSearch" and created only
            ' once. Its JustThisPic handler is attached only when it is created, so repeated
            ' double-clicks do not add OnDownloadImage again.
            nImgSearchFrm = Me.Controls(Me.Name & "ImageSearch")
            If nImgSearchFrm Is Nothing Then
                nImgSearchFrm = New ImageSearchForm(mApplication)
                nImgSearchFrm.Name = Me.Name & "ImageSearch"
                AddHandler nImgSearchFrm.JustThisPic, AddressOf OnDownloadImage
                nImgSearchFrm.Parent = Me
            End If

            nDataGridViewRow = dgvRingtone.SelectedRows(0)
            ' Appending "" turns a Nothing cell value into an empty string. The search term falls
            ' back from singer to album to the file name without extension.
            nSongAuthor = nDataGridViewRow.Cells("colRingtoneSinger").Value & ""
            If nSongAuthor.Length = 0 Then
                nSongAuthor = nDataGridViewRow.Cells("colRingtoneAlbum").Value & ""
            End If
            If nSongAuthor.Length = 0 Then
                nSongAuthor = 文件管理.GetFileNameNoExt(nDataGridViewRow.Cells("colRingtoneName").Value & "")
            End If

            nImgSearchFrm.DownLoadImage(nSongAuthor, 文件管理.GetFileNameNoExt(nDataGridViewRow.Cells("colRingtoneName").Value & ""),
                                        nDataGridViewRow.Cells("colRingtoneFilePath").Value & "")
        End Sub

        ''' <summary>
        ''' musicPath is ignored; only the image path reaches UseImageFileIfExists.
        ''' </summary>
        Private Sub OnDownloadImage(ByVal imagePath As String, ByVal musicPath As String)
            UseImageFileIfExists(imagePath, True)
        End Sub

        ''' <summary>
        ''' Stretches every child that is a Form over the whole client area; other controls keep
        ''' their layout.
        ''' </summary>
        Private Sub OnBaseControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim nControl As Control
            For Each nControl In Me.Controls
                If Not TypeOf nControl Is Form Then
                    Continue For
                End If
                nControl.Location = New Point(0, 0)
                nControl.Size = Me.ClientRectangle.Size
            Next
        End Sub

        Private Sub OnRingtoneList_SelectedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub OnRingtoneList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub OnSearchButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' The search button reruns the grid's selection-changed logic.
            dataGridRingtone_SelectionChanged()
        End Sub

    End Class
End Namespace
