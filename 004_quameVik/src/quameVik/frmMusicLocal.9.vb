Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    Private btd As MuiscDelHandler
    Private dkRaGpALOM As Welmero.CoreFoundation.MusicInfo
    Private YgQaXNC6g5 As Boolean

    Protected Overridable Sub InitDataGridView(ByVal name As String)
        With Me.bte
            ' Layout is suspended while the columns are added, and it resumes once at the end.
            .SuspendLayout()
            .tbMouseHoverResponse = True
            .ContextMenuStrip = Me.CSFaeT3U1W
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

            Me.pnlGrid.Controls.Add(Me.bte)
            ' Each handler is removed before it is added, so calling this method again never
            ' attaches a second copy and never fires an event twice.
            RemoveHandler Me.bte.KeyDown, AddressOf Me.dgvMusic_KeyDown
            AddHandler Me.bte.KeyDown, AddressOf Me.dgvMusic_KeyDown
            RemoveHandler Me.bte.CellDoubleClick, AddressOf Me.dgvMusic_CellDoubleClick
            AddHandler Me.bte.CellDoubleClick, AddressOf Me.dgvMusic_CellDoubleClick
            RemoveHandler Me.bte.CellClick, AddressOf Me.dgvMusic_CellClick
            AddHandler Me.bte.CellClick, AddressOf Me.dgvMusic_CellClick
            RemoveHandler Me.bte.Sorted, AddressOf Me.dgvMusic_Sorted
            AddHandler Me.bte.Sorted, AddressOf Me.dgvMusic_Sorted
            RemoveHandler Me.bte.DragEnter, AddressOf Me.dgvMusic_DragEnter
            AddHandler Me.bte.DragEnter, AddressOf Me.dgvMusic_DragEnter
            RemoveHandler Me.bte.DragDrop, AddressOf Me.yhFUpsZ7L
            AddHandler Me.bte.DragDrop, AddressOf Me.yhFUpsZ7L
            RemoveHandler Me.bte.DragOver, AddressOf Me.ouElx2Wn5
            AddHandler Me.bte.DragOver, AddressOf Me.ouElx2Wn5
            RemoveHandler Me.bte.CellButtonClick, AddressOf Me.dgvMusic_CellButtonClick
            AddHandler Me.bte.CellButtonClick, AddressOf Me.dgvMusic_CellButtonClick
            RemoveHandler Me.bte.ShowToolTip, AddressOf Me.fjxsG0BDv
            AddHandler Me.bte.ShowToolTip, AddressOf Me.fjxsG0BDv
            .ResumeLayout()
        End With
    End Sub

    Private Sub dgvMusic_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
            ' Up and Down are swallowed, so arrow keys do not move the current row.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub dgvMusic_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' A row index of -1 is the header row, which holds no song.
        If Me.bte.CurrentCell Is Nothing OrElse e.RowIndex < 0 Then
            Return
        End If
        Dim cbs As CellButtonStyle = CellButtonStyle.Playing
        Dim s As String = CStr(Me.bte.Rows(e.RowIndex).Cells("File").Value)
        ' A double-click on the song that is already playing pauses it. Any other case plays the
        ' clicked row.
        If Me.cHkaFB6wWH.CurrentMp3Info IsNot Nothing AndAlso Me.cHkaFB6wWH.CurrentMp3Info.FilePath = s AndAlso Me.cHkaFB6wWH.PlayState = WMPPlayState.wmppsPlaying Then
            Me.cHkaFB6wWH.Pause()
            cbs = CellButtonStyle.Paused
        Else
            ' The second argument is True only when this row's file differs from the track now
            ' loaded, so reselecting the current track does not count as a new one.
            Me.mJutivSr1(e.RowIndex, Not (Me.cHkaFB6wWH.CurrentMp3Info IsNot Nothing AndAlso Me.cHkaFB6wWH.CurrentMp3Info.FilePath = s))
            cbs = CellButtonStyle.Playing
        End If
    End Sub

    ''' <summary>
    ''' After the user sorts, the playlist positions are rewritten to match the grid order, so the
    ''' player advances through songs as they are shown.
    ''' </summary>
    Private Sub dgvMusic_Sorted(ByVal sender As Object, ByVal e As EventArgs)
        Dim str As String
        Dim playlist As Playlist = Me.cHkaFB6wWH.GetUserPlaylist(Me.Name)
        Dim i As Integer
        ' Playlist item i is set from grid row i. Every row needs a File value, because ToString
        ' is called on it.
        For i = 0 To bte.Rows.Count - 1
            str = bte.Rows(i).Cells("File").Value.ToString()
            playlist.SetItem(i, str)
        Next i
    End Sub

    Private Sub dgvMusic_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim row As DataGridViewRow = Me.bte.Rows(e.RowIndex)
        Dim cell As DataGridViewCell = row.Cells(e.ColumnIndex)
        ' Only text cells react. Clicks on the check box, status, button, progress and image
        ' columns are ignored here.
        If (Not TypeOf cell Is tbDataGridViewTextBoxCell) Then
            Exit Sub
        End If
        Dim str As String = CStr(row.Cells("File").Value)
        ' The comparison is case-sensitive. Clicking the song whose art is already shown does
        ' nothing, which avoids reloading its tags.
        If Me.dkRaGpALOM IsNot Nothing AndAlso String.Compare(str, Me.dkRaGpALOM.FilePath, False) = 0 Then
            Exit Sub
        End If
        Dim list As List(Of String)
        Try
            ' The path check runs only on the first click, because the flag stays set after that.
            ' If the check fails, that click ends before any file is read.
            If (Not Me.YgQaXNC6g5) Then
                Me.YgQaXNC6g5 = True
                If Not clsFilePath.usUqhEy6ZWgQZwbVj4U(str) Then
                    Exit Sub
                End If
            End If
            ' If the file exists, its album art is shown. If it is gone, the file is reported
            ' through the delete handler as a one-item list.
            If System.IO.File.Exists(str) Then
                Me.dkRaGpALOM = Me.mMusicDB.Get_MusicInfo_ByFilePath(MusicState.Play, str)
                If (Not Me.dkRaGpALOM Is Nothing) Then
                    Me.dkRaGpALOM.Reload()
                    If (Not Me.hjVaxlTp7b Is Nothing) Then
                        ' The first embedded picture is used. A song without pictures, or with no
                        ' database entry, clears the art.
                        If (Me.dkRaGpALOM.AlbumImage.Pictures.Count > 0) Then
                            Me.hjVaxlTp7b.SetAlbum(Me.dkRaGpALOM.AlbumImage.Pictures(0).Value)
                        Else
                            Me.hjVaxlTp7b.SetAlbum(Nothing)
                        End If
                    End If
                ElseIf (Not Me.hjVaxlTp7b Is Nothing) Then
                    Me.hjVaxlTp7b.SetAlbum(Nothing)
                End If
            Else
                Dim strId As String = CStr(row.Cells("Id").Value)
                list = New List(Of String)
                list.Add(str)
                If Me.btd IsNot Nothing Then
                    Me.btd.Invoke(Me, list)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvMusic_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Dropped files or text are accepted as a copy. Anything else leaves the effect unchanged,
        ' so the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) OrElse e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

End Class
End Namespace
