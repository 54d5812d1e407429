' Builds the music grid, wires its events, and reacts to search-menu picks, double-clicks, sorting
' and selection changes. The handlers find cells by the column names that InitDataGridView
' creates, so it must run before any of them fire. A double-click and a sort read the hidden
' "FilePath" cell and hand it to the shared player, either to play that row or to rewrite the play
' list named after the form in grid order. A selection change loads the selected file's metadata
' from the music database into CurrentMusicInfo. If that file no longer exists, the path is passed
' to MusicDelCallback instead.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Called with this form and a one-item list of paths when the selected row's file is missing;
    ''' while Nothing, a missing file is ignored.
    ''' </summary>
    Private MusicDelCallback As MuiscDelHandler
    ''' <summary>
    ''' Metadata of the last selected existing file; its path is compared on each selection so that
    ''' reselecting the same file skips reloading.
    ''' </summary>
    Private CurrentMusicInfo As MusicInfo
    Private _player As Welmero.Components.IPluginPlayer
    Private _db As MusicDB
    ''' <summary>
    ''' Set from m_glb_back_mp3_playing each time a newly selected existing file is loaded.
    ''' </summary>
    Private _lastPlayPosistion As Double
#Region "DGV右键菜单"
    Dim dgvmenu As ContextMenuStrip
#End Region
    ''' <summary>
    ''' Set True by the first selection that gets past the early checks and never reset here; only
    ''' while it is False does a missing file return without calling MusicDelCallback.
    ''' </summary>
    Private _InSearch As Boolean

#Region "搜索菜单"
    ''' <summary>
    ''' Each search handler unchecks every menuSearch item, checks the chosen one and calls
    ''' DisplayContent with its field key; this one checks the sender rather than a named item.
    ''' </summary>
    Private Sub tsmiDownloadName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every entry of menuSearch is cast to ToolStripMenuItem by the loop, so the menu must
        ' hold only such items.
        For Each item As ToolStripMenuItem In menuSearch.Items
            item.Checked = False
        Next
        CType(sender, ToolStripMenuItem).Checked = True
        DisplayContent("Name")
    End Sub
    Private Sub tmsiArtist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each item As ToolStripMenuItem In menuSearch.Items
            item.Checked = False
        Next
        tmsiArtist.Checked = True
        DisplayContent("Artist")
    End Sub
    Private Sub tsmiAlbum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each item As ToolStripMenuItem In menuSearch.Items
            item.Checked = False
        Next
        tsmiAlbum.Checked = True
        DisplayContent("Album")
    End Sub
#End Region

#Region "初始化dgv"
    ''' <summary>
    ''' Adds fourteen columns in display order between SuspendLayout and ResumeLayout, so the grid
    ''' does not lay itself out again after each column; the name parameter is not read.
    ''' </summary>
    Protected Overridable Sub InitDataGridView(ByVal name As String)
        ' Used only for the narrow "State" column.
        Const width As Integer = 20
        Dim dgv As tbDataGridView
        dgv = dgvMusic
        dgv.SuspendLayout()
        dgv.ContextMenuStrip = dgvmenu
        dgv.AllowUserToAddRows = False
        dgv.DefaultCellStyle.SelectionBackColor = Color.FromArgb(75, 149, 229)
        dgv.DefaultCellStyle.SelectionForeColor = Color.Black
        '基本信息
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "State", "", width, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Title", Language.GetString("Title"), 140, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Duration", Language.GetString("Duration"), 50, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Artist", Language.GetString("歌手"), 100, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Album", Language.GetString("专辑"), 100, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "LyricsState", "", 36, False, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "LrcState", "", 36, False, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "HasPicture", "", 36, False, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Genre", Language.GetString("Genre"), 80, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "PlayCount", Language.GetString("PlayCount"), 50, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "MusicID", "", 50, False, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "IsMonitorFile", "", 20, False, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_String, "Uniquecode", "", 100, False, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        ' "FilePath" is read for playback, selection and the play list order after a sort.
        dgv.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.System_Object, "FilePath", "", 100, False, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

        ' Places the grid in the first column and row of tlpMain.
        tlpMain.Controls.Add(dgvMusic, 0, 0)
        ' Each handler is removed before it is added, so calling this method again keeps one
        ' subscription per event instead of handlers that run twice.
        RemoveHandler dgvMusic.KeyDown, AddressOf Me.dgvMusic_KeyDown
        AddHandler dgvMusic.KeyDown, AddressOf Me.dgvMusic_KeyDown
        RemoveHandler dgvMusic.CellDoubleClick, AddressOf dgvMusic_CellDoubleClick
        AddHandler dgvMusic.CellDoubleClick, AddressOf dgvMusic_CellDoubleClick
        RemoveHandler dgvMusic.SelectionChanged, AddressOf dgvMusic_SelectionChanged
        AddHandler dgvMusic.SelectionChanged, AddressOf dgvMusic_SelectionChanged
        RemoveHandler dgvMusic.Sorted, AddressOf dgvMusic_Sorted
        AddHandler dgvMusic.Sorted, AddressOf dgvMusic_Sorted
        RemoveHandler dgvMusic.DragDrop, AddressOf dgvMusic_DragDrop
        AddHandler dgvMusic.DragDrop, AddressOf dgvMusic_DragDrop
        RemoveHandler dgvMusic.DragEnter, AddressOf dgvMusic_DragEnter
        AddHandler dgvMusic.DragEnter, AddressOf dgvMusic_DragEnter

        RemoveHandler dgvMusic.ItemDrag, AddressOf Drag
        AddHandler dgvMusic.ItemDrag, AddressOf Drag
        dgv.ResumeLayout()
        ' Clears only the local reference; dgvMusic keeps its columns and handlers.
        dgv = Nothing
    End Sub
#End Region

#Region "方向键"
    ''' <summary>
    ''' For Up and Down, SuppressKeyPress also sets Handled and stops the KeyPress event; every
    ''' other key passes through unchanged.
    ''' </summary>
    Private Sub dgvMusic_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Up Then
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Down Then
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

#Region "更新Playlist"
    ''' <summary>
    ''' Header double-clicks arrive with RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub dgvMusic_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        If dgvMusic.CurrentRow Is Nothing Then
            Return
        End If
        If e.RowIndex < 0 Then
            Return
        End If

        Dim pth As String = CStr(dgvMusic.Rows(e.RowIndex).Cells("FilePath").Value)
        ' If the row's file is the one already playing, play() is called again. Otherwise
        ' DoubleClickRow gets the row and a flag that is False only when the row is the player's
        ' current file but not playing, for example when it is paused.
        If _player.CurrentMp3Info IsNot Nothing AndAlso CType(_player.CurrentMp3Info, Mp3Info).FilePath = pth AndAlso _player.PlayState = WMPPlayState.wmppsPlaying Then
            _player.play()
        Else
            DoubleClickRow(e.RowIndex, Not (_player.CurrentMp3Info IsNot Nothing AndAlso CType(_player.CurrentMp3Info, Mp3Info).FilePath = pth))
        End If
    End Sub
#End Region


#Region "更新playlist里面的path"
    ''' <summary>
    ''' Rewrites the form's play list slot by slot, so that index i holds row i's path and play
    ''' order follows the visible sort order.
    ''' </summary>
    Private Sub dgvMusic_Sorted(sender As Object, e As EventArgs)
        Dim pl As Playlist = _player.GetPlaylist(Me.Name)
        For i As Integer = 0 To dgvMusic.Rows.Count - 1
            ' ToString throws on a FilePath cell holding Nothing, and SetItem is called once for
            ' each row in the grid.
            Dim path As String = dgvMusic.Rows(i).Cells("FilePath").Value.ToString()
            pl.SetItem(i, path)
        Next
    End Sub
#End Region
#Region "选择行音乐信息"
    ''' <summary>
    ''' SetSelectMulitMusicMessage runs on every change, even with nothing selected or while
    ''' mDeletingRows is set; the rest handles only the first selected row.
    ''' </summary>
    Public Sub dgvMusic_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As tbDataGridViewRow
        Dim pth As String

        SetSelectMulitMusicMessage()
        If dgvMusic.SelectedRows.Count <= 0 OrElse mDeletingRows Then
            Return
        End If
        row = CType(dgvMusic.SelectedRows(0), tbDataGridViewRow)
        pth = CStr(row.Cells("FilePath").Value)

        ' Reselecting the file already in CurrentMusicInfo returns early, so the database is not
        ' read again.
        If CurrentMusicInfo IsNot Nothing Then
            If pth = CurrentMusicInfo.FilePath Then
                Return
            End If
        End If

        ' Any exception is swallowed, so a failed metadata read leaves CurrentMusicInfo and the
        ' save button as they were.
        Try
            If Not _InSearch Then
                _InSearch = True
                If Not File.Exists(pth) Then
                    Return
                End If
            End If

            ' For an existing file, the play position is saved, metadata is built with
            ' MusicState.Unknown, and the save button is shown.
            If File.Exists(pth) Then
                _lastPlayPosistion = m_glb_back_mp3_playing
                CurrentMusicInfo = _db.CreateMeidaData(
                                   MusicState.Unknown, pth)
                DisplaySaveBtn = True
            Else
                Dim fileName As String = CStr(row.Cells("Title").Value)
                ' The callback receives a one-element list holding the missing path.
                Dim arr As New List(Of String)
                arr.Add(pth)
                If MusicDelCallback Is Nothing Then
                    Return
                End If
                MusicDelCallback(Me, arr)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
End Namespace
