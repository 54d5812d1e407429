' Keeps the task grid in step with a multi-threaded downloader. Each handler first moves itself
' onto the UI thread, then searches the grid for the row whose Tag item has the same TaskID, and
' rewrites that row's status and progress cells. Every row holds its MultiThreadDownloadItem in
' Tag, and its status cell holds a RunStatus in Tag. New items are given rows through
' UpdateDataRow. On removal, the row is deleted and its TaskID is dropped from m_downloadIDs.
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports quameVik.Core
Imports System.Net.Sockets
Imports System.Text

Namespace quameVik
Partial Public Class frmDownload
    Inherits tbBaseGuiForm

    Private m_downloader As MultiThreadDownload
    ''' <summary>
    ''' TaskIDs tracked by the form; the removal handler takes an ID out at the same time as its
    ''' grid row.
    ''' </summary>
    Private m_downloadIDs As List(Of Long)

    Private Sub m_downloader_DownloadCompleted(sender As Object, e As MultiThreadDownloadEventArgs)
        ' Invoke runs this same handler on the UI thread with the same sender and arguments, and
        ' waits for it to finish.
        If InvokeRequired Then
            Invoke(New MultiThreadDownloadHandler(AddressOf m_downloader_DownloadCompleted), New Object() {sender, e})
        Else
            ' Events that arrive after the form is disposed are ignored.
            If IsDisposed = False Then
                Try
                    Dim downloadItem As MultiThreadDownloadItem = DirectCast(sender, MultiThreadDownloadItem)
                    ' Items with a ResourceSize of zero leave the grid untouched.
                    If downloadItem.ItemInfo.ResourceSize = 0 Then
                        Return
                    End If
                    '取得下载任务所在的行
                    For Each row As DataGridViewRow In dgvTask.Rows
                        ' Each row's Tag must hold a MultiThreadDownloadItem; any exception in the
                        ' search is swallowed by the empty Catch.
                        Dim dlItem As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
                        If dlItem.ItemInfo.TaskID = downloadItem.ItemInfo.TaskID Then
                            ' SuspendLayout and ResumeLayout wrap the cell edits so they are
                            ' applied as a single change.
                            dgvTask.SuspendLayout()
                            Dim cell As tbDataGridViewProgressCellEx = DirectCast(row.Cells(mColDowloadStatus.Index), tbDataGridViewProgressCellEx)
                            cell.tbText = Language.GetString("Downloaded")
                            cell.tbTime = ""
                            cell.tbProgressValue = 100
                            row.Cells(mColDowloadStatus.Index).Tag = RunStatus.Downloading
                            cell = DirectCast(row.Cells(mColDowloadProgress.Index), tbDataGridViewProgressCellEx)
                            ' Hides the action button on the progress column once the download has
                            ' finished.
                            cell.tbCellButtonEnable = CellButtonStyle.None
                            dgvTask.ResumeLayout()
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub m_downloader_DownloadAddOneted(item As MultiThreadDownloadItem)
        Try
            ' Plugin tasks are never shown in the grid.
            If item.ItemInfo.Type = ResourceClass.Plugins Then
                Return
            End If
            If dgvTask.InvokeRequired Then
                ' The -1 is passed as UpdateDataRow's second argument on both the marshalled path
                ' and the direct path.
                dgvTask.Invoke(New DownloadAddOneItemHandler(AddressOf UpdateDataRow), New Object() {item, -1})
                Return
            Else
                Utility.ShowLog(String.Concat("DownloadAddOned", item.ItemInfo.Name))
                UpdateDataRow(item, -1)
            End If
        Catch ex As Exception
            Utility.ShowLog(ex.ToString())
        End Try
    End Sub

    Private Sub m_downloader_DownloadChanged(item As MultiThreadDownloadItem)
        If dgvTask.InvokeRequired Then
            dgvTask.Invoke(New TaskChangedHandler(AddressOf m_downloader_DownloadChanged), New Object() {item})
            Return
        End If

        Try
            For Each row As DataGridViewRow In dgvTask.Rows
                Dim dlItem As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
                If dlItem.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                    Dim downloadBtnIcon As Image = My.Resources.download_16
                    Dim downloadStatus As RunStatus = RunStatus.Paused
                    Dim downloadText As String = Language.GetString("Downloading")

                    Dim isWaitingOrDownloading As Boolean = False
                    ' The row defaults to Paused with the download icon. When the call returns
                    ' True, the item is active, and the output flag picks the state. For example,
                    ' True with the flag True gives Waiting and the "Waiting" text, while True
                    ' with the flag False gives Downloading and empty text. Both active cases show
                    ' the pause icon.
                    If m_downloader.IsWaitingOrDownloading(item, isWaitingOrDownloading) Then
                        downloadBtnIcon = My.Resources.pause_16
                        If isWaitingOrDownloading Then
                            downloadStatus = RunStatus.Waiting
                            downloadText = Language.GetString("Waiting")
                        Else
                            downloadStatus = RunStatus.Downloading
                            downloadText = ""
                        End If
                    End If

                    Dim cell As tbDataGridViewProgressCellEx = DirectCast(row.Cells(mColDowloadProgress.Index), tbDataGridViewProgressCellEx)
                    cell.tbButtonImgFirst = downloadBtnIcon
                    cell.tbCellButtonEnable = CellButtonStyle.CrakedInfo
                    Dim progressCell As tbDataGridViewProgressCellEx = DirectCast(row.Cells(mColDowloadStatus.Index), tbDataGridViewProgressCellEx)

                    ' Progress is read from the item stored in the row before Tag is replaced on
                    ' the following lines.
                    progressCell.tbProgressValue = dlItem.ItemInfo.Progress
                    progressCell.tbSpeed = downloadText
                    progressCell.tbTime = ""
                    row.Cells(mColDowloadStatus.Index).Tag = downloadStatus
                    ' Replaces the row's Tag with the instance passed in this event, so later
                    ' lookups use that instance.
                    row.Tag = item

                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub m_downloader_DownloadRemoved(item As MultiThreadDownloadItem)
        If dgvTask.InvokeRequired Then
            dgvTask.Invoke(New TaskChangedHandler(AddressOf m_downloader_DownloadRemoved), New Object() {item})
            Return
        End If

        Try
            ' A completed soft task that did not come from WebRes is reported with status 0 before
            ' its row is removed.
            If item.ItemInfo.Type = ResourceClass.Soft AndAlso item.ItemInfo.Source <> TaskSource.WebRes AndAlso item.ItemInfo.Status = TaskState.Completed Then
                CoreUpdateHelper.SendSoftDownloadStatus(item.ItemInfo, 0)
            End If
            For Each row As DataGridViewRow In dgvTask.Rows
                Dim dlItem As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
                If dlItem.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                    If m_downloadIDs.Contains(item.ItemInfo.TaskID) Then
                        m_downloadIDs.Remove(item.ItemInfo.TaskID)
                    End If
                    ' Leaving the loop right after removing the row means the enumeration never
                    ' continues over the changed collection.
                    dgvTask.Rows.Remove(row)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub m_downloader_DownloadProgress(sender As Object, e As MultiThreadDownloadEventArgs)
        If InvokeRequired Then
            Invoke(New MultiThreadDownloadHandler(AddressOf m_downloader_DownloadProgress), New Object() {sender, e})
        Else
            If IsDisposed = False Then
                Try
                    Dim tempItem As MultiThreadDownloadItem = DirectCast(sender, MultiThreadDownloadItem)
                    If tempItem.ItemInfo.ResourceSize = 0 Then
                        Return
                    End If
                    For Each row As DataGridViewRow In dgvTask.Rows
                        Dim dlItem As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
                        If dlItem.ItemInfo.TaskID = tempItem.ItemInfo.TaskID Then
                            dgvTask.SuspendLayout()
                            Dim progressCell As tbDataGridViewProgressCellEx

                            progressCell = DirectCast(row.Cells(mColDowloadStatus.Index), tbDataGridViewProgressCellEx)
                            ' Writes the event's progress and speed into the status cell; speed is
                            ' shown as a formatted size per second.
                            progressCell.tbProgressValue = e.Progress
                            progressCell.tbSpeed = Utility.FormatFileSize(e.Speed) & "/s"
                            ' A negative remaining time shows "N/A". IIf evaluates both branches,
                            ' so FormatRemainTime is still called in that case.
                            progressCell.tbTime = CStr(IIf(e.RemindTime < 0, "N/A", FormatRemainTime(CInt(e.RemindTime))))
                            ' The size column is filled only while the speed is positive. For
                            ' example, a Speed of 0 blanks it, even if ResourceSize is known.
                            row.Cells(mColDowloadSize.Index).Value = IIf(e.Speed <= 0, "", Utility.FormatFileSize(e.ResourceSize))
                            ' Marks the row as Downloading and sets the pause icon, so the button
                            ' now offers to pause the task.
                            DirectCast(row.Cells(mColDowloadStatus.Index), DataGridViewCell).Tag = RunStatus.Downloading
                            progressCell = DirectCast(row.Cells(mColDowloadProgress.Index), tbDataGridViewProgressCellEx)
                            progressCell.tbButtonImgFirst = My.Resources.pause_16
                            dgvTask.ResumeLayout()
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

End Class
End Namespace
