' Keeps the download task grid in step with transfer events and passes toolbar actions to the main
' window. Download callbacks may arrive on worker threads, so each handler that touches the grid
' first re-invokes itself on the UI thread. It then finds the row whose Tag item has the same
' TaskID as the event's item. A finished transfer loses its row, while an unfinished one gets a
' status text, image and progress value. ShowForm keeps one shared instance and stores the main
' form in mApplication, which HandleAction needs before it can apply any action.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmDownload
    Inherits tbBaseGuiForm

    Private Sub OnDownloadCompleted(ByVal sender As System.Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If Me.InvokeRequired Then
            ' Re-runs this handler on the UI thread with the same arguments, then returns, so the
            ' grid is only changed from the thread that owns it.
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf OnDownloadCompleted), sender, e)
            Return
        End If

        Try
            Dim item As MultiThreadDownloadItem = sender
            ' While the device is syncing and this item is in the sync state, the item goes to
            ' UpdateDataRow with -1 and its row is left untouched.
            If item.ItemInfo.ItemState = TaskState.SyncToiPod AndAlso iTodDevice.WorkingState = TaskState.SyncToiPod.ToString() Then
                UpdateDataRow(item, -1)
                Return
            End If

            Dim statusImage As Image
            Dim speedText As String
            Dim buttonCell As tbDataGridViewProgressCellEx
            Dim progressCell As tbDataGridViewProgressCellEx
            ' Each row's Tag is expected to hold a MultiThreadDownloadItem. A row without one
            ' makes rowItem.ItemInfo throw, and the Catch below logs it.
            For Each row As DataGridViewRow In dgvTask.Rows
                Dim rowItem As MultiThreadDownloadItem = row.Tag
                If rowItem.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                    ' A transfer counts as finished only if it was not cancelled, all bytes
                    ' arrived (ReceiveSize >= ResourceSize) and State is positive. Any other
                    ' ending keeps the row and shows a status instead.
                    If Not e.Cancel AndAlso e.ReceiveSize >= e.ResourceSize AndAlso e.State > 0 Then
                        If m_liSharedTasks.Contains(item.ItemInfo.TaskID) Then
                            m_liSharedTasks.Remove(item.ItemInfo.TaskID)
                        End If
                        ' The loop exits right after the removal, so it never continues over the
                        ' changed row collection.
                        dgvTask.Rows.Remove(row)
                        Exit For
                    End If

                    dgvTask.SuspendLayout()
                    statusImage = My.Resources.dgv_4_download_start
                    speedText = ""
                    ' Only one branch applies, in this order: emulation, then an eD2K task whose
                    ' link state check returns True, then everything else. The last case marks the
                    ' row Stopped with the default start image.
                    If e.Emulation Then
                        row.Cells(mColDowloadStatus.Index).Tag = RunStatus.Normal
                        speedText = Language.GetString("cracking")
                    ElseIf item.ItemInfo.Source = TaskSource.eD2K AndAlso GetTaskLinkState(item.ItemInfo) Then
                        speedText = Language.GetString("waiting")
                        row.Cells(mColDowloadStatus.Index).Tag = RunStatus.Normal
                        statusImage = My.Resources.dgv_4_download_pause
                    Else
                        row.Cells(mColDowloadStatus.Index).Tag = RunStatus.Stopped
                        speedText = Language.GetString("stop")
                    End If

                    ' The image and button style go on the cell in the progress column. The
                    ' progress value and texts go on the cell in the status column.
                    buttonCell = row.Cells(mColDowloadProgress.Index)
                    buttonCell.tbButtonImgFirst = statusImage
                    buttonCell.tbCellButtonEnable = CellButtonStyle.CrakedInfo

                    progressCell = row.Cells(mColDowloadStatus.Index)
                    progressCell.tbProgressValue = e.Progress
                    progressCell.tbSpeed = speedText
                    ' Clears the remaining-time text, since no time estimate applies once the
                    ' transfer has ended.
                    progressCell.tbTime = ""
                    dgvTask.ResumeLayout()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Common.Log(ex.ToString)
        End Try
    End Sub

    Private Sub RefreshTaskIcon(ByVal item As MultiThreadDownloadItem)
        If dgvTask.InvokeRequired Then
            dgvTask.Invoke(New TaskChangedHandler(AddressOf RefreshTaskIcon), item)
            Return
        End If

        ' When GetTaskIcon yields Nothing, the method returns before scanning the grid and leaves
        ' the existing icon in place.
        Dim icon As Image = GetTaskIcon(item)
        If icon Is Nothing Then Return

        Try
            For Each row As DataGridViewRow In dgvTask.Rows
                Dim rowItem As MultiThreadDownloadItem = row.Tag
                If rowItem.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                    Dim iconCell As tbDataGridViewTextBoxCellEx = row.Cells(ServerParameter.ColumnName_ExportInfo)
                    iconCell.tbIconSize = Size_Icon
                    ' The cell gets its own clone, so the loaded image can be disposed below
                    ' without affecting what the grid shows.
                    iconCell.tbIcon = icon.Clone()
                    iconCell.tbIconShadow = True
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

        icon.Dispose()
        icon = Nothing
    End Sub

    Private Function GetTaskIcon(ByVal item As MultiThreadDownloadItem) As Image
        ' Returns Nothing when the file gives no image. Otherwise the result is scaled to
        ' Size_Icon.
        Dim icon As Image = Utility.GetImageFormFile(item.ItemInfo.IconPath)
        If icon IsNot Nothing Then
            icon = Utility.GetThumbnail(icon, Size_Icon)
        End If
        Return icon
    End Function

    ''' <summary>
    ''' Removes the row for a succeeded task, if one is present. Unlike OnDownloadCompleted, it does
    ''' not touch the shared-task list.
    ''' </summary>
    Public Sub OnTaskHasDownloadSucceed(ByVal item As MultiThreadDownloadItem)
        If Me.InvokeRequired Then
            Me.Invoke(New DownloadEventHandler(AddressOf OnTaskHasDownloadSucceed), item)
        Else
            For Each Row As DataGridViewRow In dgvTask.Rows
                Dim mtdi As MultiThreadDownloadItem = Row.Tag
                If mtdi.ItemInfo.TaskID <> item.ItemInfo.TaskID Then Continue For

                Me.dgvTask.SuspendLayout()
                Me.dgvTask.Rows.Remove(Row)
                Me.dgvTask.ResumeLayout()
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Splits seconds into hours, minutes and seconds, and pads the last two to two digits. For
    ''' example, 3725 gives h=1, l=2, s=5, which becomes "1Hour02Minutes05". A value of 125 gives
    ''' "0Hour02Minutes05".
    ''' </summary>
    Private Function FormatRemainTime(ByVal seconds As Integer) As String
        Dim result As String = String.Empty
        Dim h As Integer = seconds \ 3600
        Dim l As Integer = (seconds - h * 3600) \ 60
        Dim s As Integer = seconds - h * 3600 - l * 60

        If h > 0 Then
            result = result & CStr(h) & "Hour"
        Else
            result += "0Hour"
        End If

        result = result & l.ToString().PadLeft(2, "0"c) & "Minutes" & s.ToString().PadLeft(2, "0"c)
        Return result
    End Function

    Public Shared Sub ShowForm(ByVal frmMain As System.Windows.Forms.Form)
        Try
            ' Creates the single shared window on first use. Later calls reuse it and only move
            ' and activate it.
            If frmDownload._instance Is Nothing Then
                frmDownload._instance = New frmDownload
                frmDownload._instance.StartPosition = FormStartPosition.Manual
            End If

            Dim mainLocation As Point = frmMain.Location
            ' Centres the window horizontally on the main form and places it 20 pixels below
            ' vertical centre. For a main form at (100,100) sized 800x600 and a 400x300 window,
            ' the result is (300,270).
            Dim ptFormLocation As New Point(mainLocation.X + (frmMain.Width - frmDownload._instance.Width) \ 2, mainLocation.Y + (frmMain.Height - frmDownload._instance.Height) \ 2 + 20)
            frmDownload._instance.Location = ptFormLocation

            frmDownload._instance.mApplication = frmMain
            If Not frmDownload._instance.Visible Then
                frmDownload._instance.Show()
            End If
            frmDownload._instance.Activate()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnApp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApp.Click
        Me.HandleAction(Welmero.Components.ActionFuncType.ShowApp)
    End Sub

    Private Sub HandleStartPauseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.HandleAction(Welmero.Components.ActionFuncType.StartOrPause)
    End Sub

    Private Sub HandleStartAllClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.HandleAction(Welmero.Components.ActionFuncType.StartAll)
    End Sub

    Private Sub HandlePauseAllClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.HandleAction(Welmero.Components.ActionFuncType.PauseAll)
    End Sub

    ''' <summary>
    ''' Does nothing, and leaves the window shown, until ShowForm has assigned mApplication. After
    ''' applying the action it hides the window.
    ''' </summary>
    Private Sub HandleAction(ByVal funcType As Welmero.Components.ActionFuncType)
        If mApplication IsNot Nothing Then
            mApplication.ApplyAction(funcType)
            Me.Hide()
        End If
    End Sub

End Class
End Namespace
