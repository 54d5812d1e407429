' Handles the menu, button, list and search events of a download task page, where each grid row
' carries a MultiThreadDownloadItem in its Tag. Every task action reads the selected rows and
' passes their items to the shared downloader to start, stop, pause or delete them. Moving a row
' sets a flag, and the closing handler then writes each row's grid position back as its sort value
' and saves the list through the downloader. Search hides rows whose title lacks the typed text,
' and the remaining buttons select nodes in the application's main tree view.
Imports Welmero.CoreFoundation
Imports System.Text
Imports System.IO
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits tbBaseGuiForm

#Region "下载任务"

    ''' <summary>
    ''' Supplies the main tree view that the navigation buttons select nodes in.
    ''' </summary>
    Private _app As Components.IApplication
    ''' <summary>
    ''' The downloader every task action goes through; none of these handlers check it for Nothing,
    ''' so it must be assigned before they run.
    ''' </summary>
    Dim download As MultiThreadDownload

#End Region

#Region "右键菜单事件"
    '排序已修改
    Dim _isExit As Boolean
    '修改任务移动
    Private Sub tsmiUpMoveItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        If dgvTask.SelectedRows.Count = 0 Then
            Return
        End If

        Dim rows As Dictionary(Of Integer, DataGridViewRow) = New Dictionary(Of Integer, DataGridViewRow)()
        Dim lIndex As List(Of Integer) = New List(Of Integer)()

        For Each dr As DataGridViewRow In dgvTask.SelectedRows
            lIndex.Add(dr.Index)
            rows.Add(dr.Index, dr)
        Next

        ' Indexes are sorted and handled from the highest down so that moving a lower row never
        ' shifts a selected row not yet handled; with rows 2 and 3 selected out of 5, row 3 goes
        ' to 4 and then row 2 goes to 3.
        lIndex.Sort()
        dgvTask.SuspendLayout()

        Dim i As Integer = lIndex.Count - 1
        While i >= 0
            '当前一个
            Dim preIndex As Integer = lIndex(i)
            '下边一个
            Dim nextIndex As Integer = preIndex + 1
            Dim row As DataGridViewRow = rows.Item(preIndex)

            ' When the bottom selected row is already the last row, it is moved to the top instead
            ' and the loop ends, leaving any other selected rows where they are.
            If nextIndex > dgvTask.Rows.Count - 1 Then
                nextIndex = 0
                dgvTask.Rows.Remove(row)
                dgvTask.Rows.Insert(nextIndex, row)
                dgvTask.Rows(nextIndex).Selected = True
                Exit While
            End If

            dgvTask.Rows.Remove(row)
            dgvTask.Rows.Insert(nextIndex, row)
            ' After the move, the row now at preIndex is the one that was below, so it is
            ' deselected and the moved row is selected.
            dgvTask.Rows(preIndex).Selected = False
            dgvTask.Rows(nextIndex).Selected = True

            i = i - 1
        End While
        dgvTask.ResumeLayout()
        ' Marks the order as changed so the closing handler saves it.
        _isExit = True

    End Sub

    '删除任务
    Private Sub tsmiDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDeleteItem.Click

        Dim number As Integer = dgvTask.SelectedRows.Count
        If number <= 0 Then
            Return
        End If

        Dim showMessage As String = String.Empty
        Dim sign As MultiThreadDownloadItem = dgvTask.SelectedRows(0).Tag
        showMessage = showMessage & sign.ItemInfo.Title

        ' A single selection names its one title; several selections format the first selected
        ' title together with the count.
        If number = 1 Then
            showMessage = Language.GetString(828) & sign.ItemInfo.Title
        Else
            showMessage = String.Format(Language.GetString(830), sign.ItemInfo.Title, dgvTask.SelectedRows.Count)
        End If

        If dgvTask.SelectedRows.Count > 0 Then
            If MessageBox.Show(showMessage, Language.GetString(686), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                ' Only after OK is each selected item removed through the downloader.
                For Each row As DataGridViewRow In dgvTask.SelectedRows
                    Dim item As MultiThreadDownloadItem = row.Tag
                    download.Delete(item)
                Next
            End If
        End If
    End Sub

    '开始
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In dgvTask.SelectedRows
            HandleMultiDownload(row.Tag)
        Next
    End Sub

    '暂停
    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click

        For Each row As DataGridViewRow In dgvTask.SelectedRows
            Dim item As MultiThreadDownloadItem = row.Tag
            download.Stop(item)
        Next

    End Sub

    '打开文件所在目录
    Private Sub tsmiOpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        If dgvTask.SelectedRows Is Nothing OrElse dgvTask.SelectedRows.Count <= 0 Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim item As MultiThreadDownloadItem = dgvTask.SelectedRows(0).Tag
        ' Explorer is opened only when the temporary download file exists; a missing file, like an
        ' empty selection, ends with an information box instead.
        If File.Exists(item.ItemInfo.TempPath) Then
            Common.OpenExplorer(item.ItemInfo.TempPath)
        Else
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
    End Sub

#End Region

#Region "事件"
    Protected Sub OnDownloadFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If _isExit Then
            '保存排序
            Dim downloadItems As New List(Of MultiThreadDownloadItemInfo)()

            Try

                ' Rows are walked from last to first, so each item's Sort becomes its current grid
                ' position and the list is built in reverse; with three rows it holds Sort values
                ' 2, 1, 0.
                For i As Integer = dgvTask.Rows.Count - 1 To 0 Step -1
                    Dim downloadItem As MultiThreadDownloadItem = CType(dgvTask.Rows(i).Tag, MultiThreadDownloadItem)
                    downloadItem.ItemInfo.Sort = i
                    downloadItems.Add(downloadItem.ItemInfo)
                Next
            Catch ex As Exception
            End Try

            ' An exception in the loop is swallowed, and the items gathered before it are still
            ' saved.
            download.SaveSort(downloadItems)
        End If
    End Sub

    ''' <summary>
    ''' The delayed text-change event and the Enter key both rerun the same filter.
    ''' </summary>
    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChangedByTimer
        SearchTaskList()
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearch.KeyDown
        If Keys.Enter = (e.KeyCode) Then
            SearchTaskList()
        End If
    End Sub

#End Region

#Region "列表"

    Private Sub dgvTask_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' Header clicks (negative row index) and a missing current row are ignored.
        If (Me.dgvTask.CurrentRow) Is Nothing OrElse e.RowIndex < 0 Then
            Return
        End If
        For Each row As DataGridViewRow In dgvTask.SelectedRows
            Dim item As MultiThreadDownloadItem = row.Tag
            Dim isWaiting As Boolean = False

            ' Each selected task is toggled: a waiting or downloading one is paused, any other
            ' goes to HandleMultiDownload; the waiting flag returned by reference is not used
            ' here.
            If download.IsWaitingOrDownloading(item, isWaiting) Then
                download.Pause(item)
            Else
                HandleMultiDownload(item)
            End If
        Next
    End Sub

#End Region

#Region "按钮"

    Private Sub btnSearch_btnAll_Click_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Each navigation button looks up a fixed key in the main tree view and selects that node
        ' only when it is found; the database and wallpaper buttons also expand the node's parent.
        Dim node As tbTreeNode = _app.MainTreeView.Nodes("All")
        If node IsNot Nothing Then
            _app.MainTreeView.SelectedNode = node
        End If
    End Sub

    Private Sub btnSearch_btnOpenMusic_Click_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenMusic.Click
        Dim node As tbTreeNode = _app.MainTreeView.Nodes("Music")
        If node IsNot Nothing Then
            _app.MainTreeView.SelectedNode = node

        End If
    End Sub

    Private Sub btnOpenNodeA_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim node As tbTreeNode = _app.MainTreeView.Nodes("SOFT_DB")
        If node IsNot Nothing Then
            _app.MainTreeView.SelectedNode = node
            node.Parent.Expand()
        End If
    End Sub

#Region "打开壁纸"
    Private Sub btnSearch_btnOpenWallpaper_Click_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenWallpaper.Click
        Dim node As tbTreeNode = _app.MainTreeView.Nodes("Wallpaper")
        If node IsNot Nothing Then
            _app.MainTreeView.SelectedNode = node
            node.Parent.Expand()
        End If
    End Sub
#End Region

    Private Sub btnOpenNodeB_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim node As tbTreeNode = _app.MainTreeView.Nodes("VIDEO_DB")
        If node IsNot Nothing Then
            _app.MainTreeView.SelectedNode = node
            node.Parent.Expand()
        End If
    End Sub

#End Region

#Region "搜索"

    Private Sub SearchTaskList()
        ' Any exception, such as a Title cell with no value, stops the filter and leaves the rows
        ' already visited as they were set.
        Try
            Dim find As tbSearch = Me.txtSearch

            ' Matching is a case-insensitive substring test on the Title cell; an empty search box
            ' shows every row because IndexOf of an empty string returns 0.
            Dim fileName As String = find.Text.Trim().ToLower()
            For Each row As DataGridViewRow In dgvTask.Rows
                Dim title As String = row.Cells("Title").Value.ToString().ToLower()

                If title.IndexOf(fileName) >= 0 Then
                    row.Visible = True
                Else
                    row.Visible = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
End Namespace
