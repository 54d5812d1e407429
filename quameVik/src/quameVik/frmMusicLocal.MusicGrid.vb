' Builds and drives the music grid of the local music form. InitDataGridView lays out the columns
' and wires the grid's events. The handlers then read each row's File cell as the track's path.
' Double-click plays or pauses it through mPlayer, sorting rewrites the form's user playlist in
' the new row order, and a single click loads album art for the music panel or passes a missing
' file to the delete handler. mAlbumMusicInfo and mPathChecked carry state from one click to the
' next.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    ''' <summary>
    ''' Receives the form and a one-item list of paths when a clicked row's file no longer exists on
    ''' disk. Nothing is raised while it is Nothing.
    ''' </summary>
    Private mMusicDelHandler As MuiscDelHandler
    ''' <summary>
    ''' Info of the last row whose art was loaded. A click on the same path, compared
    ''' case-sensitively, skips the database lookup and tag reload. It is set to Nothing when the
    ''' lookup finds nothing or fails, so that path is tried again on the next click.
    ''' </summary>
    Private mAlbumMusicInfo As Welmero.CoreFoundation.MusicInfo
    ''' <summary>
    ''' Becomes True on the first handled text-cell click, so the valid local path test in
    ''' dgvMusic_CellClick runs for that click only.
    ''' </summary>
    Private mPathChecked As Boolean

    ''' <summary>
    ''' Sets row height, colour, context menu and drop support, then adds fifteen columns in a fixed
    ''' order. Handlers look cells up by the names given here, such as File and Id, so renaming a
    ''' column breaks those lookups.
    ''' </summary>
    Protected Overridable Sub InitDataGridView(ByVal name As String)
        With Me.dgvMusic
            .SuspendLayout()
            .tbMouseHoverResponse = True
            .ContextMenuStrip = Me.cmsMusic
            .AllowDrop = True
            .RowTemplate.Height = 32
            .BackColor = Color.FromArgb(233, 237, 243)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCheckBoxColumn), "Check", "", 26, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "File", Language.GetString("File"), 154, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewStatusColumn), "Status", "", 20, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCellButtonColumn), "CellButton", "", 20, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Index", Language.GetString("Index"), 60, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Music", Language.GetString("Music"), 110, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "MusicGird", Language.GetString("MusicGird"), 120, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Size", Language.GetString("Size"), 74, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Format", Language.GetString("Format"), 70, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressColumn), "Id", Language.GetString("Id"), 44, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewImageColumn), "PlayExcep", Language.GetString("PlayException"), 40, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Path", "", 100, False, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCheckBoxColumn), "Artist", "", 100, False, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Album", Language.GetString("Album"), 100, False, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Duration", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            Me.pnlGrid.Controls.Add(Me.dgvMusic)
            ' Each handler is removed before it is added, so calling this method again leaves a
            ' single subscription instead of firing every handler twice. Removing a handler that
            ' was never added does nothing.
            RemoveHandler Me.dgvMusic.KeyDown, AddressOf Me.dgvMusic_KeyDown
            AddHandler Me.dgvMusic.KeyDown, AddressOf Me.dgvMusic_KeyDown
            RemoveHandler Me.dgvMusic.CellDoubleClick, AddressOf Me.dgvMusic_CellDoubleClick
            AddHandler Me.dgvMusic.CellDoubleClick, AddressOf Me.dgvMusic_CellDoubleClick
            RemoveHandler Me.dgvMusic.CellClick, AddressOf Me.dgvMusic_CellClick
            AddHandler Me.dgvMusic.CellClick, AddressOf Me.dgvMusic_CellClick
            RemoveHandler Me.dgvMusic.Sorted, AddressOf Me.dgvMusic_Sorted
            AddHandler Me.dgvMusic.Sorted, AddressOf Me.dgvMusic_Sorted
            RemoveHandler Me.dgvMusic.DragEnter, AddressOf Me.dgvMusic_DragEnter
            AddHandler Me.dgvMusic.DragEnter, AddressOf Me.dgvMusic_DragEnter
            RemoveHandler Me.dgvMusic.DragDrop, AddressOf Me.OnGridDragDrop
            AddHandler Me.dgvMusic.DragDrop, AddressOf Me.OnGridDragDrop
            RemoveHandler Me.dgvMusic.DragOver, AddressOf Me.OnGridDragOver
            AddHandler Me.dgvMusic.DragOver, AddressOf Me.OnGridDragOver
            RemoveHandler Me.dgvMusic.CellButtonClick, AddressOf Me.dgvMusic_CellButtonClick
            AddHandler Me.dgvMusic.CellButtonClick, AddressOf Me.dgvMusic_CellButtonClick
            RemoveHandler Me.dgvMusic.ShowToolTip, AddressOf Me.OnGridCellButtonMouseStay
            AddHandler Me.dgvMusic.ShowToolTip, AddressOf Me.OnGridCellButtonMouseStay
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Setting SuppressKeyPress also marks the key as handled, so Up and Down no longer move the
    ''' grid's current row.
    ''' </summary>
    Private Sub dgvMusic_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub dgvMusic_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' RowIndex is -1 for the column header, which holds no track.
        If Me.dgvMusic.CurrentCell Is Nothing OrElse e.RowIndex < 0 Then
            Return
        End If
        Dim cbs As CellButtonStyle = CellButtonStyle.Playing
        Dim s As String = CStr(Me.dgvMusic.Rows(e.RowIndex).Cells("File").Value)
        ' Double-clicking the track that is already playing pauses it.
        If Me.mPlayer.CurrentMp3Info IsNot Nothing AndAlso Me.mPlayer.CurrentMp3Info.FilePath = s AndAlso Me.mPlayer.PlayState = WMPPlayState.wmppsPlaying Then
            Me.mPlayer.Pause()
            cbs = CellButtonStyle.Paused
        Else
            ' Every other case goes through ActivateRow. Its second argument is True when the row
            ' holds a different track from the player's current one, and False when it is the
            ' current track but paused or stopped. For example, double-clicking the paused current
            ' song passes False.
            Me.ActivateRow(e.RowIndex, Not (Me.mPlayer.CurrentMp3Info IsNot Nothing AndAlso Me.mPlayer.CurrentMp3Info.FilePath = s))
            cbs = CellButtonStyle.Playing
        End If
    End Sub

    Private Sub dgvMusic_Sorted(ByVal sender As Object, ByVal e As EventArgs)
        Dim filePath As String
        ' Copies the grid's new order into the user playlist keyed by this form's Name. Row i's
        ' file path is written to playlist position i, so after sorting by Size the file in the
        ' first row becomes item 0 and playback order follows what is shown.
        Dim playlist As Playlist = Me.mPlayer.GetUserPlaylist(Me.Name)
        Dim i As Integer
        For i = 0 To dgvMusic.Rows.Count - 1
            filePath = dgvMusic.Rows(i).Cells("File").Value.ToString()
            playlist.SetItem(i, filePath)
        Next i
    End Sub

    Private Sub dgvMusic_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim row As DataGridViewRow = Me.dgvMusic.Rows(e.RowIndex)
        Dim cell As DataGridViewCell = row.Cells(e.ColumnIndex)
        ' Only text cells load art, so clicks on the check box, status, button, progress and image
        ' columns are ignored.
        If (Not TypeOf cell Is tbDataGridViewTextBoxCell) Then
            Exit Sub
        End If
        Dim filePath As String = CStr(row.Cells("File").Value)
        If Me.mAlbumMusicInfo IsNot Nothing AndAlso String.Compare(filePath, Me.mAlbumMusicInfo.FilePath, False) = 0 Then
            Exit Sub
        End If
        Dim list As List(Of String)
        Try
            ' The flag is set before the test, so even when the first path fails and the method
            ' exits, later clicks skip the test.
            If (Not Me.mPathChecked) Then
                Me.mPathChecked = True
                If Not clsFilePath.IsValidLocalPath(filePath) Then
                    Exit Sub
                End If
            End If
            If System.IO.File.Exists(filePath) Then
                ' The entry is fetched and its tags are reloaded from disk. The first embedded
                ' picture becomes the panel's album image, and an entry with no picture, or no
                ' entry at all, clears it.
                Me.mAlbumMusicInfo = Me.mMusicDB.Get_MusicInfo_ByFilePath(MusicState.Play, filePath)
                If (Not Me.mAlbumMusicInfo Is Nothing) Then
                    Me.mAlbumMusicInfo.Reload()
                    If (Not Me.mFrmMusic Is Nothing) Then
                        If (Me.mAlbumMusicInfo.AlbumImage.Pictures.Count > 0) Then
                            Me.mFrmMusic.SetAlbum(Me.mAlbumMusicInfo.AlbumImage.Pictures(0).Value)
                        Else
                            Me.mFrmMusic.SetAlbum(Nothing)
                        End If
                    End If
                ElseIf (Not Me.mFrmMusic Is Nothing) Then
                    Me.mFrmMusic.SetAlbum(Nothing)
                End If
            Else
                ' A path with no file behind it is handed to the delete handler as a one-item
                ' list.
                Dim strId As String = CStr(row.Cells("Id").Value)
                list = New List(Of String)
                list.Add(filePath)
                If Me.mMusicDelHandler IsNot Nothing Then
                    Me.mMusicDelHandler.Invoke(Me, list)
                End If
            End If
        Catch ex As Exception
            ' A song whose tags or entry cannot be read shows no art, and a later click retries it.
            Me.mAlbumMusicInfo = Nothing
            If (Not Me.mFrmMusic Is Nothing) Then
                Me.mFrmMusic.SetAlbum(Nothing)
            End If
        End Try
    End Sub

    Private Sub dgvMusic_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) OrElse e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

End Class
End Namespace
