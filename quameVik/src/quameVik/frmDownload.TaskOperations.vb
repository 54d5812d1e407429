' Event handlers for the download form's task grid that start, stop, delete, open, refresh and
' clear download tasks. Each grid row carries its MultiThreadDownloadItem in its Tag, and every
' start, stop and delete goes through the one shared myInstance manager. Selected rows are sorted
' by grid position before starting, so tasks start in top-to-bottom order whatever order they were
' selected in. Exceptions raised while starting a task or handling a cell button are logged
' through Common.LogException and are not shown to the user.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

#Region "download operation"
    ''' <summary>
    ''' Shared download manager used by every handler below, none of which checks it for Nothing, so
    ''' it must be assigned before the grid can raise events.
    ''' </summary>
    Private myInstance As MultiThreadDownload

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        Dim hasNewItem As Boolean = False
        If dgvTask Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.SelectNoTaskForStart), Me.Language.GetString(LanguageKey.Hint), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
            hasNewItem = True
        End If

        ' The selection is copied into a list so it can be reordered by grid position without
        ' touching the grid's own collection.
        Dim rows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)()
        For Each row As DataGridViewRow In dgvTask.SelectedRows
            rows.Add(row)
        Next

        ' Ascending sort by row Index: for example, selected rows at indexes 5, 2 and 7 are
        ' started in the order 2, 5, 7.
        MoveHighestPriorityRows(rows, True)

        If hasNewItem Then
            For Each r As DataGridViewRow In rows
                ' Starting stops at the first item for which startInstance returns False.
                If False = startInstance(CType(r.Tag, MultiThreadDownloadItem)) Then
                    Return
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Bubble sort of the list in place by each row's grid Index. Passes repeat until one pass
    ''' makes no swap; a null list or one with fewer than two rows is left as it is. For [5, 2, 7],
    ''' the first pass swaps 5 and 2 to give [2, 5, 7], and the second pass finds nothing to swap
    ''' and ends the loop.
    ''' </summary>
    Private Sub MoveHighestPriorityRows(ByRef rows As List(Of DataGridViewRow), Optional ByVal ascend As Boolean = True)
        Dim temp As DataGridViewRow = Nothing
        Dim isMoved As Boolean = True

        If rows Is Nothing OrElse rows.Count < 2 Then Exit Sub

        While isMoved
            isMoved = False

            ' The loop stops at Count - 2 because each step compares element i with element i + 1.
            For i As Integer = 0 To rows.Count - 2 Step 1
                If ascend Then
                    '升序排列，index 小的排前面
                    If rows(i).Index > rows(i + 1).Index Then
                        temp = rows(i)
                        rows(i) = rows(i + 1)
                        rows(i + 1) = temp

                        isMoved = True
                    End If
                Else
                    '降序排列，index 大的排前面
                    If rows(i).Index < rows(i + 1).Index Then
                        temp = rows(i)
                        rows(i) = rows(i + 1)
                        rows(i + 1) = temp

                        isMoved = True
                    End If
                End If
            Next
        End While
    End Sub

    ''' <summary>
    ''' Null items and items the manager already reports as waiting or downloading are skipped, so
    ''' starting a task twice does nothing. Any exception from the manager is logged here and does
    ''' not reach the caller.
    ''' </summary>
    Private Function startInstance(ByVal item As MultiThreadDownloadItem) As Boolean
        Dim result As Boolean = True

        Try
            Dim existsItem As Boolean = False

            If item Is Nothing Then
                Return result
            End If

            If myInstance.IsWaitingOrDownloading(item, existsItem) Then
                Return result
            End If

            myInstance.Start(item)

        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Stops every selected row in selection order. Unlike starting, no try block guards these
    ''' calls.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        If dgvTask Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.SelectNoTaskForStop), Me.Language.GetString(LanguageKey.Hint), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
            For Each r As DataGridViewRow In dgvTask.SelectedRows
                myInstance.[Stop](CType(r.Tag, MultiThreadDownloadItem))
            Next
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        If dgvTask Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.SeletecNoTaskForDelete), Me.Language.GetString(LanguageKey.Hint), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
            ' Only OK goes on to delete; Cancel, or closing the box, leaves every task in place.
            If DialogResult.OK <> tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.DeleteTaskConfirm), Me.Language.GetString(LanguageKey.Confirm), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) Then
                Return
            End If

            Dim downloadItem As MultiThreadDownloadItem
            For Each r As DataGridViewRow In dgvTask.SelectedRows
                downloadItem = CType(r.Tag, MultiThreadDownloadItem)
                myInstance.Delete(downloadItem)
            Next
        End If
    End Sub

    Private Sub tsmItemOpenResourceLocation_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim filePath As String = String.Empty

        If dgvTask Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.SelectNoTaskForOpen), Me.Language.GetString(LanguageKey.Hint), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Only the first selected row is opened, even when several rows are selected.
        Dim item As MultiThreadDownloadItem = CType(dgvTask.SelectedRows(0).Tag, MultiThreadDownloadItem)
        If IO.File.Exists(item.ItemInfo.FilePath) Then
            filePath = item.ItemInfo.FilePath
        End If

        ' An unset filePath here means FilePath did not exist on disk, so the download path is
        ' tried as a fallback.
        If filePath = String.Empty Then
            If IO.File.Exists(item.ItemInfo.DownloadPath) Then
                filePath = item.ItemInfo.DownloadPath
            End If
        End If

        If filePath = String.Empty Then
            tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.FileHasDeleted), Me.Language.GetString(LanguageKey.Error), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Common.OpenExplorer(filePath)
    End Sub

    Private Sub tsmItemRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        RefreshTaskList()
    End Sub

    Private Sub dgvTask_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Only Enter is acted on; e.Handled is not set, so the grid's own Enter handling still
        ' runs.
        If e.KeyCode = Keys.Enter Then
            StartSelectedTasks()
        End If
    End Sub

    ''' <summary>
    ''' A double-click toggles each selected row: waiting or downloading items are stopped and all
    ''' others are started. Header clicks arrive with RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub dgvTask_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If dgvTask.CurrentRow Is Nothing Then
            Return
        End If

        If e.RowIndex < 0 Then
            Return
        End If

        Dim downloadItem As MultiThreadDownloadItem
        For Each r As DataGridViewRow In dgvTask.SelectedRows
            downloadItem = CType(r.Tag, MultiThreadDownloadItem)
            Dim existsItem As Boolean = False
            If myInstance.IsWaitingOrDownloading(downloadItem, existsItem) Then
                myInstance.[Stop](downloadItem)
            Else
                startInstance(downloadItem)
            End If
        Next
    End Sub

    Private Sub tsmItemClear_Click(ByVal sender As Object, ByVal e As EventArgs)
        ClearTaskList()
    End Sub

    ''' <summary>
    ''' The Backup button toggles a task by the status stored in the row, and the Uninstall button
    ''' deletes it after confirmation; exceptions from either path are logged.
    ''' </summary>
    Private Sub dgvTask_CellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Try
            Dim row As DataGridViewRow = dgvTask.Rows(e.Cell.RowIndex)
            Dim status As DownloadStatus

            If e.CellButton = CellButtonStyle.Backup Then
                ' Status is read from the colStatus cell, not asked of the manager, so it is only
                ' as current as the grid.
                status = CType(CInt(row.Cells("colStatus").Value), DownloadStatus)

                Dim cell As tbDataGridViewProgressCellEx = CType(row.Cells("colProgress"), tbDataGridViewProgressCellEx)
                ' The progress cell's button is switched to Uninstall before the start or stop
                ' runs.
                cell.tbCellButtonEnable = CellButtonStyle.Uninstall

                ' Any status other than the four listed here does nothing beyond the button change
                ' above.
                Select Case status
                    Case DownloadStatus.Waiting, DownloadStatus.Downloading
                        myInstance.[Stop](CType(row.Tag, MultiThreadDownloadItem))
                    Case DownloadStatus.DownloadCancel, DownloadStatus.DownloadFailed
                        startInstance(CType(row.Tag, MultiThreadDownloadItem))
                End Select

            ElseIf e.CellButton = CellButtonStyle.Uninstall Then
                If DialogResult.OK <> tbMessageBox.Show(Me, Me.Language.GetString(LanguageKey.DeleteTaskConfirm), Me.Language.GetString(LanguageKey.Confirm), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) Then
                    Return
                End If

                ' The clicked row is deleted, not the selection, so other selected rows are left
                ' as they are.
                Dim downloadItem As MultiThreadDownloadItem = CType(dgvTask.Rows(e.Cell.RowIndex).Tag, MultiThreadDownloadItem)
                myInstance.Delete(downloadItem)
            End If

        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

#End Region

End Class
End Namespace
