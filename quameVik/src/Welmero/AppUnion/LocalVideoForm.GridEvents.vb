' Handles the grid and button events of the local video list. Dropped .m4v files are checked
' against the "path" column, added through AddRowData and followed by RefreshLocalVideo. Cell
' clicks either open the sync menu or launch the file. Hover on the "article" image cell is
' tracked, and the search box filters rows by album text or its pinyin. The sync menu is built
' from mDeviceManager's connected devices, and its shape depends on how many there are.
Imports Welmero.Components
Imports Welmero.Device
Imports System.IO

Namespace Welmero.AppUnion
Partial Public Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm

    Dim property_music_manager As Device.IMobileDeviceManager

    ''' <summary>
    ''' Runs for every path ending in ".m4v", compared case-insensitively, and checks it against
    ''' each row's "path" cell. A duplicate shows a message and is skipped. Any other path is
    ''' appended and the list is refreshed at once. Any exception is swallowed, so rows already
    ''' added before the failure stay in the grid.
    ''' </summary>
    Private Sub dgvVideo_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            Dim dropData As Object = e.Data.GetData(DataFormats.FileDrop)
            ' A payload that is not an array, for example when no file list is being dragged, gets
            ' effect None, so the cursor shows that no drop is allowed.
            If Not (TypeOf dropData Is Array) Then
                e.Effect = DragDropEffects.None
                Return
            End If
            Dim arr As String() = e.Data.GetData(DataFormats.FileDrop)
            Dim files As New List(Of String)
            For Each f As String In arr
                If f.ToLower().EndsWith(".m4v") Then
                    Dim re As Boolean = False
                    For Each r As DataGridViewRow In dgvVideo.Rows
                        ' The comparison is an exact string match, so the same file written with
                        ' different case or a different path form counts as new.
                        If r.Cells("path").Value = f Then
                            MessageBox.Show(String.Format(Language.GetString("该文件 ""{0}"" 已经在列表中存在"), Path.GetFileName(f)), Language.GetString("保存"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            re = True
                            Exit For
                        End If
                    Next
                    ' The re flag is needed because Exit For only leaves the inner row loop, and
                    ' the outer loop must skip this file.
                    If re Then
                        Continue For
                    End If
                    AddRowData(f, dgvVideo, True)
                    RefreshLocalVideo()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects the path of each selected row and starts a copy drag with that list as its data.
    ''' With no rows selected, no drag starts.
    ''' </summary>
    Private Sub dgvVideo_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim files As New List(Of String)
        For Each r As tbDataGridViewRow In dgvVideo.SelectedRows
            files.Add(CStr(r.Cells("path").Value))
        Next
        If files.Count > 0 Then
            dgvVideo.DoDragDrop(New DataObject("", files), DragDropEffects.Copy)
        End If
    End Sub

    Protected Overridable Sub dgvVideo_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dgv As tbDataGridView = sender
        ' Row index -1 is the header row, so header clicks are ignored. A click in the "selected"
        ' column opens the sync menu at the point GetGridMenuButtonTopRight computes for that row.
        If dgv IsNot Nothing AndAlso e.RowIndex <> -1 AndAlso dgv.Columns("selected").Name = dgv.Columns(e.ColumnIndex).Name Then
            Dim cell_current As Object = dgv.CurrentCell
            Dim tbLocation As Point = GetGridMenuButtonTopRight(Me, dgvVideo, e.RowIndex)
            ' Passing Nothing as the button makes ShowSyncToDeviceMenu place the menu at
            ' tbLocation.
            ShowSyncToDeviceMenu(Nothing, tbLocation)
        ElseIf dgv IsNot Nothing AndAlso e.RowIndex <> -1 AndAlso dgv.Columns("article").Name = dgv.Columns(e.ColumnIndex).Name Then
            Dim file_path As String = CStr(dgvVideo.Rows(e.RowIndex).Cells("path").Value)
            Try
                ' Opens the file with the program the shell associates with it. On failure, the
                ' error text and the path are shown together.
                Diagnostics.Process.Start(file_path)
            Catch ex As Exception
                MessageBox.Show(ex.Message + Environment.NewLine + Environment.NewLine + file_path, Language.GetString("视频播放器"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Protected Overridable Sub dgvVideo_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dgv As tbDataGridView = sender
        Dim image_cell As tbDataGridViewImageCellEX
        If dgv IsNot Nothing Then
            ' Sets the "article" image cell to Hover so it can draw its hover look. The matching
            ' leave handler below resets it to Leave.
            If e.RowIndex <> -1 AndAlso dgv.Columns("article").Name = dgv.Columns(e.ColumnIndex).Name Then
                image_cell = dgv.Rows(e.RowIndex).Cells("article")
                image_cell.tbMouseLocationStates = MouseLocationStates.Hover
            End If
        End If
    End Sub

    Protected Overridable Sub dgvVideo_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dgv As tbDataGridView = sender
        Dim image_cell As tbDataGridViewImageCellEX
        If dgv IsNot Nothing Then
            If e.RowIndex <> -1 AndAlso dgv.Columns("article").Name = dgv.Columns(e.ColumnIndex).Name Then
                image_cell = dgv.Rows(e.RowIndex).Cells("article")
                image_cell.tbMouseLocationStates = MouseLocationStates.Leave
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets every row's "selected" cell to True, including rows hidden by the search filter.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click
        For Each c As DataGridViewRow In dgvVideo.Rows
            c.Cells("selected").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Inverts the grid's own row selection, not the "selected" cell values.
    ''' </summary>
    Private Sub btnSelectRev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectRev.Click
        For Each r As DataGridViewRow In dgvVideo.Rows
            r.Selected = Not r.Selected
        Next
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshLocalVideo()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteSelectedFiles()
    End Sub

    ''' <summary>
    ''' A row stays visible when the keyword is empty or is found in the album, its toned pinyin or
    ''' its tone-less pinyin. For example, a search of "  Live " becomes "live" and matches the
    ''' album "Live Show".
    ''' </summary>
    Private Sub txtSearch_TextChangedByTimer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        For Each r As DataGridViewRow In dgvVideo.Rows
            Dim keyword As String = txtSearch.Text.Trim().ToLower()
            ' Appending "" turns a Nothing cell value into an empty string, so the later ToLower
            ' calls do not fail.
            Dim album As String = CStr(r.Cells("album").Value & "")
            Dim pinyin As String = Welmero.CoreFoundation.PinYinClass.MakePinYin(album, Welmero.CoreFoundation.PinYinOptions.None)
            Dim pinyin_l As String = Welmero.CoreFoundation.PinYinClass.MakePinYin(album, Welmero.CoreFoundation.PinYinOptions.IgnoreTone)
            If keyword.Length > 0 Then
                If album.ToLower().Contains(keyword) OrElse _
                   pinyin.ToLower().Contains(keyword) OrElse pinyin_l.ToLower().Contains(keyword) Then
                Else
                    r.Visible = False
                    Continue For
                End If
            End If
            r.Visible = True
        Next
    End Sub

    Private Sub btnSyncToDevice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSyncToDevice.Click
        ' Called from the toolbar button, the menu is anchored below that button.
        ShowSyncToDeviceMenu(CType(sender, tbButton), Point.Empty)
    End Sub

    Private Sub ShowSyncToDeviceMenu(ByVal button As tbButton, ByVal location As Point)
        ' Needs at least one selected row. Otherwise a message is shown and no menu opens.
        If dgvVideo Is Nothing OrElse dgvVideo.SelectedRows.Count = 0 Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        menuSyncToDevice.SuspendLayout()
        menuSyncToDevice.Items.Clear()
        ' With several devices, the first item has Tag "" and is followed by a separator and one
        ' item per device whose Tag is that device. Every item goes to tsmiPhone_Click. With
        ' exactly one device, FuncAddMedia runs directly and no menu appears. With none, a single
        ' item with no handler is shown.
        If mDeviceManager.ConnectedDevices.Count > 1 Then
            Dim itemAll As New ToolStripMenuItem(Language.GetString(""), Nothing, New EventHandler(AddressOf tsmiPhone_Click))
            itemAll.Tag = ""
            menuSyncToDevice.Items.Add(itemAll)
            menuSyncToDevice.Items.Add(New ToolStripSeparator())
            For Each dev As iPhoneDevice In mDeviceManager.ConnectedDevices
                Dim item As New ToolStripMenuItem(Language.GetString("") & "" & dev.DeviceName, CType(dev, DeviceFunction).FuncDeviceIcon(), New EventHandler(AddressOf tsmiPhone_Click))
                item.Tag = dev
                menuSyncToDevice.Items.AddRange(New ToolStripItem() {item})
            Next
        ElseIf mDeviceManager.ConnectedDevices.Count = 1 Then
            FuncAddMedia(mDeviceManager.ConnectedDevices(0))
            Return
        Else
            Dim itemNone As New ToolStripMenuItem(Language.GetString(""))
            menuSyncToDevice.Items.Add(itemNone)
        End If
        menuSyncToDevice.ResumeLayout()

        If button IsNot Nothing Then
            ' New Point(0, button.Height) is relative to the button, which puts the menu's
            ' top-left corner at its bottom-left edge.
            menuSyncToDevice.Show(button, New Point(0, button.Height))
        Else
            menuSyncToDevice.Show(location)
        End If
    End Sub
End Class
End Namespace
