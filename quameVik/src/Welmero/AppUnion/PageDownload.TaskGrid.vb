' Shows download tasks from a MultiThreadDownload manager in the dgvTask grid and keeps each row
' up to date as the manager raises events. LoadData fills the grid once, and later state changes
' insert single rows through DownloadAddOneItem. Every row's Tag holds its
' MultiThreadDownloadItem, and each handler finds its row by comparing TaskID. m_listTaskInGrid
' stops a task from being added twice, and RemoveTaskFromGrid removes the ID again so the task can
' return. Handlers called from worker threads re-invoke themselves on the UI thread before they
' touch the grid.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits Components.tbBaseGuiForm

    Private m_MultiThreadDownload As CoreFoundation.MultiThreadDownload
    ''' <summary>
    ''' Set by the first LoadData call and never cleared here. Once set, LoadData does nothing and
    ''' state changes insert single rows instead.
    ''' </summary>
    Private m_btContinue As Boolean
    ''' <summary>
    ''' Task IDs that already have a row. DownloadAddOneItem checks this list before it adds a row.
    ''' </summary>
    Private m_listTaskInGrid As List(Of Long)

    ''' <summary>
    ''' Formats a count of seconds. For example, 3725 gives 1 hour, 2 minutes and 5 seconds, so
    ''' "1小时02分05". With no hours, 125 gives "02分05". Minutes and seconds are always padded to two
    ''' digits.
    ''' </summary>
    Private Function GetFormatSeconds(ByVal nSec As Integer) As String
        Dim nHour As Integer
        Dim nMin As Integer
        Dim nSecond As Integer
        Dim sValue As String
        sValue = ""
        nHour = nSec \ 3600
        nMin = (nSec - nHour * 3600) \ 60
        nSecond = nSec - nHour * 3600 - nMin * 60
        If nHour > 0 Then
            sValue = sValue & nHour & "小时"
        Else
            sValue = sValue & ""
        End If
        sValue = sValue & nMin.ToString.PadLeft(2, "0"c) & "分" & nSecond.ToString.PadLeft(2, "0"c)
        Return sValue
    End Function

    Public Sub LoadData()
        Dim Status As List(Of TaskState)
        If Me.m_btContinue = True Then
            Exit Sub
        End If
        Me.m_btContinue = True
        Status = New List(Of TaskState)
        Status.Add(TaskState.Downloading)
        Status.Add(TaskState.Waiting)
        ' Downloading and waiting tasks are inserted at the top, in list order. They go in before
        ' the failed tasks, which are appended at the bottom.
        Me.DownloadAddItems(Me.m_MultiThreadDownload.GetItems(, , Status, "", TaskSource.Recommend), True)
        Utility.FreeResource(Status)
        Status = Nothing
        Me.DownloadAddItems(Me.m_MultiThreadDownload.GetItems(, , TaskState.Failure _
                                    , TaskSource.Recommend), False)
        Me.RefreshGrid()
    End Sub

    ''' <summary>
    ''' Adds a list of tasks to the grid on the UI thread, skipping Recommand items. When bShowData
    ''' is True, rows are inserted at 0, 1, 2 and so on, so the batch keeps its order above any
    ''' existing rows. When it is False, rows are appended. Any exception is swallowed.
    ''' </summary>
    Private Sub DownloadAddItems(ByRef lst As List(Of CoreFoundation.MultiThreadDownloadItem) _
                                 , Optional ByVal bShowData As Boolean = False)
        Try
            If Me.InvokeRequired = True Then
                ' Re-runs this method on the UI thread with the same arguments, then returns so
                ' the worker thread adds nothing itself.
                Me.Invoke(New DownloadAddHandler(AddressOf DownloadAddItems), New Object() {lst, bShowData})
                Exit Sub
            End If
            Me.dgvTask.SuspendLayout()
            Dim nRowIndex As Integer
            nRowIndex = 0
            For Each objInfo As CoreFoundation.MultiThreadDownloadItem In lst
                If objInfo.ItemInfo.Class = CoreFoundation.ResourceClass.Recommand Then
                    Continue For
                End If
                If bShowData = False Then
                    Me.DownloadAddOneItem(objInfo, -1)
                Else
                    Me.DownloadAddOneItem(objInfo, nRowIndex)
                    nRowIndex += 1
                End If
                ' Lets the form keep painting and handling input while a long list is loaded.
                Application.DoEvents()
            Next
            Me.dgvTask.ResumeLayout()
        Catch ex As Exception

        End Try
        Return

    End Sub

    ''' <summary>
    ''' Adds one row unless its TaskID is already shown. An iRowIndex of -1 or less appends the row,
    ''' and any other value inserts it at that position.
    ''' </summary>
    Private Sub DownloadAddOneItem(ByVal objInfo As CoreFoundation.MultiThreadDownloadItem,
                                   Optional ByVal iRowIndex As Integer = -1)
        Dim sImg As Image
        Dim iRow As Integer
        Dim objTypeImg As Image
        Dim objItemInfo As CoreFoundation.MultiThreadDownloadItemInfo

        objItemInfo = objInfo.ItemInfo
        If Me.m_listTaskInGrid.Contains(objItemInfo.TaskID) = True Then
            Exit Sub
        End If
        Me.m_listTaskInGrid.Add(objItemInfo.TaskID)
        ' Defaults used for any status or class that is not matched below. Software therefore
        ' keeps the app image.
        sImg = My.Resources.f_download
        objTypeImg = My.Resources.download_app
        iRow = -1
        Select Case objItemInfo.Status
            Case TaskState.Waiting
                sImg = HOME_BUTTON_PAUSE_NORMAL_IMAGE
            Case TaskState.Failure
                sImg = My.Resources.f_dgv_Fail
        End Select
        Select Case objItemInfo.Class
            Case ResourceClass.Software
            Case ResourceClass.Music
                objTypeImg = My.Resources.download_music
            Case ResourceClass.Game
                objTypeImg = My.Resources.download_game
            Case ResourceClass.Wallpaper
                objTypeImg = My.Resources.download_wallpaper
            Case ResourceClass.Ebook
                objTypeImg = My.Resources.download_ebook
        End Select
        If iRowIndex > -1 Then
            ' Row cells are: status image, type image, name with a formatted size (the size is
            ' left out when it is 0 or less), resource size or -1, and three empty text cells.
            Me.dgvTask.Rows.Insert(iRowIndex, New Object() {sImg, objTypeImg, objItemInfo.Name & "" & IIf(objItemInfo.Size <= 0, "", CoreFoundation.Utility.FormatFileSize(objItemInfo.Size)) _
                                                            , IIf(objItemInfo.ResourceSize > 0, objItemInfo.ResourceSize, -1) _
                                                            , "", "", ""})
            iRow = iRowIndex
        Else
            iRow = Me.dgvTask.Rows.Add(New Object() {sImg, objTypeImg, objItemInfo.Name & "" & IIf(objItemInfo.Size <= 0, "", CoreFoundation.Utility.FormatFileSize(objItemInfo.Size)) _
                                                            , IIf(objItemInfo.ResourceSize > 0, objItemInfo.ResourceSize, -1) _
                                                            , "", "", ""})
        End If
        If objItemInfo.Class = ResourceClass.Recommand Then
            Me.dgvTask.Rows(iRow).Visible = False
        End If
        ' The Tag is what TaskChanged, RemoveTaskFromGrid and ProgressManual read to match a row
        ' to its task.
        Me.dgvTask.Rows(iRow).Tag = objInfo
    End Sub

    ''' <summary>
    ''' On a worker thread, the task goes straight to row 0 without the m_btContinue check. On the
    ''' UI thread, the grid is loaded in full the first time and single rows are added after that.
    ''' </summary>
    Private Sub objItemInfo_StateChanged(ByVal objInfo As CoreFoundation.MultiThreadDownloadItem)
        Dim nCount As Integer
        nCount = 0
        If objInfo.ItemInfo.Class = CoreFoundation.ResourceClass.Recommand Then
            Exit Sub
        End If
        If Me.dgvTask.InvokeRequired = True Then
            Me.dgvTask.Invoke(New DownloadAddOneItemHandler(AddressOf DownloadAddOneItem), New Object() {objInfo, nCount})
            Exit Sub
        End If
        If Me.m_btContinue = True Then
            Me.DownloadAddOneItem(objInfo, 0)
            Exit Sub
        End If
        Me.LoadData()
    End Sub

    ''' <summary>
    ''' Updates only the download button image of the row whose TaskID matches. The image is the
    ''' pause resource by default. When the task is waiting or downloading, the image depends on the
    ''' bPause value after the IsWaitingOrDownloading call.
    ''' </summary>
    Private Sub MultiThreadDownload_TaskChanged(ByVal sender As CoreFoundation.MultiThreadDownloadItem)
        If Me.dgvTask.InvokeRequired Then
            Me.dgvTask.Invoke(New TaskChangedHandler(AddressOf MultiThreadDownload_TaskChanged), New Object() {sender})
            Exit Sub
        End If
        Dim iButtonCell As Image
        Dim bPause As Boolean
        Try
            For Each objRow As DataGridViewRow In Me.dgvTask.Rows
                Dim objItem As CoreFoundation.MultiThreadDownloadItem
                objItem = objRow.Tag

                If objItem.ItemInfo.TaskID = sender.ItemInfo.TaskID Then
                    iButtonCell = My.Resources.f_dgv_Pause
                    bPause = False
                    If Me.m_MultiThreadDownload.IsWaitingOrDownloading(sender, bPause) = True Then
                        If bPause = True Then
                            iButtonCell = HOME_BUTTON_PAUSE_NORMAL_IMAGE
                        Else
                            iButtonCell = My.Resources.f_dgv_Download
                        End If
                    End If
                    objRow.Cells("DownloadButtonColumn").Value = iButtonCell
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A failed Game task is passed to TaskRefresh before its row is removed.
    ''' </summary>
    Private Sub RemoveTaskFromGrid(ByVal sender As CoreFoundation.MultiThreadDownloadItem)
        If Me.dgvTask.InvokeRequired Then
            Me.dgvTask.Invoke(New TaskChangedHandler(AddressOf RemoveTaskFromGrid), New Object() {sender})
            Exit Sub
        End If
        Try
            If sender.ItemInfo.Class = ResourceClass.Game Then
                If CType(sender.ItemInfo, CoreFoundation.MultiThreadDownloadItemInfo).Status = CoreFoundation.TaskState.Failure Then
                    Me.TaskRefresh(sender.ItemInfo, 0)
                End If
            End If

            For Each objRow As DataGridViewRow In Me.dgvTask.Rows
                Dim objItem As CoreFoundation.MultiThreadDownloadItem
                objItem = objRow.Tag
                If objItem.ItemInfo.TaskID <> sender.ItemInfo.TaskID Then
                    Continue For
                End If
                ' Removing the ID lets a later state change for the same task add its row again.
                If Me.m_listTaskInGrid.Contains(CType(sender.ItemInfo, CoreFoundation.MultiThreadDownloadItemInfo).TaskID) = True Then
                    Me.m_listTaskInGrid.Remove(sender.ItemInfo.TaskID)
                End If
                Me.dgvTask.Rows.Remove(objRow)
                ' The loop ends right after the removal, so the changed Rows collection is never
                ' enumerated again.
                Exit For
            Next
            Me.RefreshGrid()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies a progress report to the row matching the sender's TaskID. Reports for tasks whose
    ''' ResourceSize is 0 are ignored.
    ''' </summary>
    Private Sub MultiThreadDownload_ProgressManual(ByVal sender As Object, ByVal e As CoreFoundation.MultiThreadDownloadEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadHandler(AddressOf MultiThreadDownload_ProgressManual), New Object() {sender, e})
            Exit Sub
        End If
        If Me Is Nothing Then
            Exit Sub
        End If
        ' The form can be disposed while the download threads keep raising events. A disposed grid
        ' must not be touched.
        If Me.IsDisposed Then
            Exit Sub
        End If

        Try
            Dim objProgress As CoreFoundation.MultiThreadDownloadItem
            Dim objRow As DataGridViewRow
            objProgress = CType(sender, CoreFoundation.MultiThreadDownloadItem)
            If objProgress.ItemInfo.ResourceSize = 0 Then
                Exit Sub
            End If
            For Each objCurRow As DataGridViewRow In Me.dgvTask.Rows
                Dim objItem As CoreFoundation.MultiThreadDownloadItem
                objItem = objCurRow.Tag
                If objItem.ItemInfo.TaskID <> objProgress.ItemInfo.TaskID Then
                    Continue For
                End If
                Me.dgvTask.Invalidate()
                objRow = objCurRow
                objRow.Cells(COLUMN_IMAGE).Value = My.Resources.f_dgv_Download
                objRow.Cells(COLUMN_INFO).Value = objItem.ItemInfo.Name & " " & IIf(e.ResourceSize <= 0, "", CoreFoundation.Utility.FormatFileSize(e.ResourceSize))
                objRow.Cells(COLUMN_PROGRESS).Value = e.Progress
                ' NameColumn shows the time remaining. A negative LeftTime leaves it blank.
                objRow.Cells("NameColumn").Value = IIf(e.LeftTime < 0, "", GetFormatSeconds(CInt(e.LeftTime)))
                ' OperateColumn shows the transfer speed as a formatted size per second.
                objRow.Cells("OperateColumn").Value = CoreFoundation.Utility.FormatFileSize(e.Speed) & "/秒"
                objRow = Nothing
                Me.dgvTask.Refresh()
                Exit For
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
