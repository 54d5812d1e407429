' Toolbar handlers and row maintenance for a grid of local music files. The buttons hand off to
' other members of the class: DeleteMusic, MusicAddFiles, MusicAddFolders and LoadMusicList.
' AddMuiscInfoList is how music records reach the grid. It moves the work onto the UI thread when
' needed, writes one row per record, and mirrors each file path into the player's user playlist
' named after this form, so the rows and the playlist entries are added or inserted at matching
' positions. SetPlayStatus and GotoCellByPath find rows by comparing each row's "path" cell with a
' file path.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    ''' <summary>
    ''' Grid of music rows. Rows added here carry their MusicInfo in Tag and have a "path" cell that
    ''' the lookups compare against.
    ''' </summary>
    Friend dgvList As tbDataGridViewEx
    ''' <summary>
    ''' Cast to IWMPPlayer to reach the user playlist whose name is this form's Name.
    ''' </summary>
    Private m_mplsPlayer As IPluginPlayer

    Private Sub DataGridView1_Resize1(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the delete button is visible, it is placed 4 pixels left of the search box. For
        ' example, with the search box at 500 and the button 60 wide, its Left becomes 436.
        Dim intLeft As Integer = Me.txtSearch.Left - 2
        If Me.btnDelete.Visible Then
            Me.btnDelete.Left = intLeft - 2 - Me.btnDelete.Width
            intLeft = Me.btnDelete.Left
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.DeleteMusic()
    End Sub

    Private Sub btnAddFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Using dialog As New OpenFileDialog()
        With dialog
            ' Only mp3 and m4a files are offered, and Multiselect lets several files be added in
            ' one pass.
            .Filter = Language.GetString("$Music_MusicFilter") & "|*.mp3;*.m4a"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = True
            .RestoreDirectory = True
            .Title = Language.GetString("")
        End With

        If dialog.ShowDialog() = DialogResult.OK Then
            Dim l_Files As New List(Of String)
            ' The chosen paths are copied into a list, and MusicAddFiles receives them together
            ' with an empty second argument.
            For Each strFile As String In dialog.FileNames
                l_Files.Add(strFile)
                Application.DoEvents()
            Next
            Me.MusicAddFiles(l_Files, "")
        End If
        End Using
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Using dialog As New FolderBrowserDialog()
        dialog.ShowNewFolderButton = False
        If dialog.ShowDialog() = DialogResult.OK Then
            Dim l_Folders As New List(Of String)
            ' The single chosen folder is wrapped in a list because MusicAddFolders takes a list.
            l_Folders.Add(dialog.SelectedPath)
            Me.MusicAddFolders(l_Folders)
        End If
        End Using
    End Sub

    Private Sub btnAddMusic_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The point is relative to the button, so the add menu opens directly under it.
        Me.cmsAddMusic.Show(Me.btnAddMusic, New Point(0, Me.btnAddMusic.Bottom))
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.UseWaitCursor = True
        ' The search text is cleared and both controls are disabled while the grid is emptied and
        ' rebuilt by LoadMusicList, then re-enabled. The wait cursor spans the whole reload.
        If Me.txtSearch.SearchText.Length > 0 Then
            Me.txtSearch.SearchText = String.Empty
        End If
        Me.btnRefresh.Enabled = False
        Me.txtSearch.Enabled = False
        Me.dgvList.Rows.Clear()

        Me.LoadMusicList()
        Me.btnRefresh.Enabled = True
        Me.txtSearch.Enabled = True
        Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' 选择指定路径的歌曲
    ''' </summary>
    ''' <param name="strPath"></param>
    ''' <remarks></remarks>
    Public Sub GotoCellByPath(ByVal strPath As String)
        ' Linear scan that selects the first row whose path matches and scrolls it to the top.
        ' With no match nothing changes, and any exception is silently ignored.
        Dim dgvRow As DataGridViewRow
        Dim i As Integer
        Try
            For i = 0 To Me.dgvList.Rows.Count - 1
                dgvRow = Me.dgvList.Rows(i)
                If dgvRow.Cells("path").Value = strPath Then
                    dgvRow.Selected = True
                    Me.dgvList.FirstDisplayedScrollingRowIndex = dgvRow.Index
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetPlayStatus(ByVal strFile As String, ByVal state As CellButtonStyle)
        Dim mediaCell As tbDataGridViewMediaCell
        Dim row As DataGridViewRow

        ' The matching row gets the given state. Every other row is reset to None unless it is
        ' flagged FileNoExist, so missing-file markers survive. Invalidate repaints the cells with
        ' their new status.
        Me.dgvList.SuspendLayout()
        For Each row In Me.dgvList.Rows
            mediaCell = row.Cells("cellMedia")
            If row.Cells("path").Value = strFile Then
                mediaCell.tbCellStatus = state
            ElseIf mediaCell.tbCellStatus <> CellButtonStyle.FileNoExist Then
                mediaCell.tbCellStatus = CellButtonStyle.None
            End If
        Next
        Me.dgvList.Invalidate()
        Me.dgvList.ResumeLayout()
    End Sub

    Public Sub AddMuiscInfoList(ByRef listInfo As System.Collections.Generic.List(Of Welmero.CoreFoundation.MusicInfo), Optional ByVal blnInsertBegin As Boolean = False)
        '没有窗体对象直接说退出:
        If Me.IsDisposed Then
            Return
        End If
        If Not Me.Visible Then
            Return
        End If

        Try
            '如果不是UI线程，则让UI线程代理执行:
            If Me.InvokeRequired Then
                ' Invoke re-enters this same method synchronously on the UI thread with the same
                ' list and flag.
                Dim deleg As New AddMusicHandler(AddressOf Me.AddMuiscInfoList)
                Me.Invoke(deleg, New Object() {listInfo, blnInsertBegin})
            Else
                Me.dgvList.SuspendLayout()
                Dim dtStart As DateTime = DateTime.Now
                ' Insert position used when blnInsertBegin is set. Because it starts at 0 and
                ' advances, a batch A, B, C lands at the top in the order A, B, C instead of
                ' reversed.
                Dim intIndex As Integer = 0
                Dim intCount As Integer = 0

                For Each musicThis As MusicInfo In listInfo
                    ' Lyrics are marked as existing only when the record's Lyrics text is
                    ' non-empty.
                    Dim lrcStatus As LyricsState = LyricsState.None
                    If musicThis.Lyrics.Length > 0 Then
                        lrcStatus = LyricsState.Exist
                    End If

                    ' Each record is wrapped on its own, so a failing record is skipped and the
                    ' rest of the batch continues.
                    Try
                        Dim title As String = musicThis.Title

                        If blnInsertBegin Then
                            ' These values are positional and must follow the grid's column order.
                            Me.dgvList.Rows.Insert(intIndex, False, title, True, True, Utility.FormatDuration(CInt(musicThis.Duration)), musicThis.Artist, musicThis.Album, Utility.FormatFileSize(musicThis.FileLength), musicThis.Ext, musicThis.HasPictures, lrcStatus, musicThis.FilePath, musicThis.IsMonitorFile, musicThis.ModifyDate.ToString("yyyy-MM-dd HH:mm"), "")
                            ' Inserting at the same index as the grid row keeps playlist order
                            ' matching grid order.
                            CType(Me.m_mplsPlayer, IWMPPlayer).GetUserPlaylist(Me.Name).Insert(intIndex, musicThis.FilePath)

                            If Me.dgvList.Rows.Count > 0 Then
                                Dim rowInsert As tbDataGridViewRow = Me.dgvList.Rows(intIndex)
                                rowInsert.Tag = musicThis
                                ' Rows whose file is no longer on disk get the FileNoExist status
                                ' on their media cell.
                                If Not File.Exists(musicThis.FilePath) Then
                                    Dim cellInsert As tbDataGridViewMediaCell = rowInsert.Cells("cellMedia")
                                    cellInsert.tbCellStatus = CellButtonStyle.FileNoExist
                                End If
                            End If
                            intIndex = intIndex + 1
                        Else
                            Me.dgvList.Rows.Add(False, title, True, True, Utility.FormatDuration(CInt(musicThis.Duration)), musicThis.Artist, musicThis.Album, Utility.FormatFileSize(musicThis.FileLength), musicThis.Ext, musicThis.HasPictures, lrcStatus, musicThis.FilePath, musicThis.IsMonitorFile, musicThis.ModifyDate.ToString("yyyy-MM-dd HH:mm"), "")
                            CType(Me.m_mplsPlayer, IWMPPlayer).GetUserPlaylist(Me.Name).Add(musicThis.FilePath)

                            If Me.dgvList.Rows.Count > 0 Then
                                Dim rowAdd As tbDataGridViewRow = Me.dgvList.Rows(Me.dgvList.Rows.Count - 1)
                                rowAdd.Tag = musicThis
                                If Not File.Exists(musicThis.FilePath) Then
                                    Dim cellAdd As tbDataGridViewMediaCell = rowAdd.Cells("cellMedia")
                                    cellAdd.tbCellStatus = CellButtonStyle.FileNoExist
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    intCount = intCount + 1
                    ' Every tenth record, layout is resumed and messages are pumped so the window
                    ' stays responsive. For 25 records this happens after records 10 and 20, then
                    ' once more after the loop.
                    If intCount Mod 10 = 0 Then
                        Me.dgvList.ResumeLayout()
                        Application.DoEvents()
                        Me.dgvList.SuspendLayout()
                    End If
                Next

                Me.dgvList.ResumeLayout()
                Application.DoEvents()
            End If

            ' Updates the title's music count once the rows have been written.
            Me.ChangeTitleMusicCount()
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
