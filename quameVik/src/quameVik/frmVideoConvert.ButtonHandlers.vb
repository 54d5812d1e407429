' Handles the user actions of the video conversion form: adding source files, starting, stopping
' and deleting conversion jobs, opening the output location and closing. Each grid row carries its
' MediaMasterTask in Tag and shows progress in its procCol progress cell, and a value of 100 in
' that cell counts as finished. Jobs are started and stopped through mConvertMaster, and deletions
' also remove the stored record through mConvertDB. StartTask moves a job's output into the temp
' folder before handing it to the converter. Closing the form cancels unfinished jobs and aborts
' the task-loading thread.
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmVideoConvert
    Inherits frmDeviceBase

    ''' <summary>
    ''' Handles the delete button drawn inside a grid row; other cell button styles are ignored.
    ''' </summary>
    Private Sub dgvTask_CellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs) ' buttons clicked on grid
        Dim row As tbDataGridViewRow = DirectCast(Me.dgvTask.Rows(e.CellRow.RowIndex), tbDataGridViewRow)
        Select Case e.CellButton
            Case CellButtonStyle.OneButton
                If tbMessageBox.Show(Me, Language.GetString(LANG.DELETE_CONFIRM), Language.GetString(LANG.WARNING), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
                    ' Only a row tagged with a MediaMasterTask has a stored job and a converter
                    ' entry to remove, but the row itself leaves the grid once the user confirms,
                    ' tagged or not.
                    If row.Tag IsNot Nothing AndAlso TryCast(row.Tag, MediaMasterTask) IsNot Nothing Then
                        Dim m = TryCast(row.Tag, MediaMasterTask)
                        Me.DeleteConvertJob(Me.mConvertDB, m.InputFile)
                        Me.mConvertMaster.Delete(m)
                    End If
                    Me.dgvTask.Rows.Remove(row)
                End If
        End Select
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' The base class runs first, so pblnCancelClose may already be set when the cleanup below
        ' runs.
        MyBase.BeforeFormClose(pblnCancelClose)

        Try
            For Each item As tbDataGridViewRow In Me.dgvTask.Rows
                If item.Tag IsNot Nothing AndAlso TryCast(item.Tag, MediaMasterTask) IsNot Nothing Then
                    Dim task = TryCast(item.Tag, MediaMasterTask)
                    Dim pgc = DirectCast(item.Cells("procCol"), tbDataGridViewProgressCellEx)
                    ' A progress value below 100 means the job has not finished, so it is flagged
                    ' to cancel; finished jobs are left alone.
                    If pgc.tbProgressValue < 100 Then
                        task.Cancel = True
                        task = Nothing
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            If mLoadTasksThread IsNot Nothing Then
                ' The loading thread is aborted only while it has not stopped, and any exception
                ' from Abort is ignored.
                If mLoadTasksThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    mLoadTasksThread.Abort()
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Each file chosen in the dialog becomes one job through AddVideoJob, in the order the dialog
    ''' returns them; cancelling the dialog adds nothing.
    ''' </summary>
    Private Sub btnAdd_button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlg As New System.Windows.Forms.OpenFileDialog
        dlg.Multiselect = True
        dlg.Title = Language.GetString(LANG.BROWSER_SELECT_VIDEO)
        dlg.Filter = Language.GetString(LANG.VIDEO_FILES) & _
                     "(*.mkv;*.rmvb;*.3gp;*.avi;*.mp4;)" & _
                     "|*.mkv;*.rmvb;*.3gp;*.avi;*.mp4"
        Dim lstTask As New List(Of String)
        If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim videoFiles() As String = dlg.FileNames 'video file
        For i As Integer = 0 To videoFiles.Length - 1
            Dim vFile As String = videoFiles(i)
            Me.AddVideoJob(vFile)
        Next
    End Sub
    Private Sub btnOpenFolder_button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' open folder of video
        If Me.dgvTask.SelectedRows.Count <= 0 Then
            ' With no row selected, the general output folder is opened.
            Me.OpenFolder(Me.GetOutputFolder())
            Exit Sub
        End If
        ' Only the first selected row is used. When the expected MP4 is missing, the folder from
        ' GetOutputFolder() is opened instead.
        Dim videoFile As String = System.IO.Path.Combine(Folder.Mp4Folder, _
                                                         String.Format(LANG.FILE_NOT_FIND, _
                                                                       System.IO.Path.GetFileNameWithoutExtension(CStr(Me.dgvTask.SelectedRows(0).Cells("colFileName").Value))))
        If System.IO.File.Exists(videoFile) Then
            ' The expected file exists, so its full path is passed to OpenFolder rather than the
            ' folder path.
            Me.OpenFolder(videoFile)
        Else
            Me.OpenFolder(Me.GetOutputFolder())
        End If
    End Sub
    Private Sub btnDelete_button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click

        ' A selection is required, and the user must confirm with OK before anything is removed.
        If Me.dgvTask.SelectedRows.Count > 0 Then
            If tbMessageBox.Show(Me, Language.GetString(LANG.DELETETARGET_CONFIRM), Language.GetString(LANG.DELETE_CONFIRM), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Else
            tbMessageBox.Show(Me, Language.GetString(LANG.DELETE_IS_NOT_SELECT), Language.GetString(LANG.DELETE_CONFIRM), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Rows are first copied to a separate list because removing grid rows while enumerating
        ' SelectedRows would change the collection being walked.
        Dim removeTasks As List(Of tbDataGridViewRow)
        removeTasks = New List(Of tbDataGridViewRow)
        For Each row As tbDataGridViewRow In dgvTask.SelectedRows
            If row.Tag IsNot Nothing AndAlso TryCast(row.Tag, MediaMasterTask) IsNot Nothing Then
                removeTasks.Add(row)
            End If
        Next

        Dim task As MediaMasterTask
        ' For each job the stored record goes first, then the converter entry, then the grid row.
        For Each row In removeTasks
            If TryCast(row.Tag, MediaMasterTask) IsNot Nothing Then
                task = CType(row.Tag, MediaMasterTask)
                Me.mConvertDB.Delete_MediaConvert(task.InputFile)
                Me.mConvertMaster.Delete(task)
                Me.dgvTask.Rows.Remove(row)
            End If
        Next
        removeTasks.Clear()
        removeTasks = Nothing

    End Sub
    Private Sub btnStart_button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If 1 = 1 Then
            ' With no selection an error box is shown and nothing starts.
            If Me.dgvTask.SelectedRows.Count <= 0 Then
                tbMessageBox.Show(Me, Language.GetString(LANG.START_IS_NOT_SELECT), Language.GetString(LANG.ERROR), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim row As tbDataGridViewRow
            Dim proc As tbDataGridViewProgressCellEx
            For Each row In Me.dgvTask.SelectedRows
                If row.Tag IsNot Nothing AndAlso TryCast(row.Tag, MediaMasterTask) IsNot Nothing Then
                    Me.btnStart.Enabled = Me.StartTask(CType(row.Tag, MediaMasterTask), row)
                    ' When StartTask declines a row, it has already marked that cell complete. The
                    ' reset below runs only when IsControlEnabled passes for btnStart, so it does not overwrite
                    ' that state.
                    If Not Me.IsControlEnabled(Me.btnStart) Then Continue For
                    ' A started job's cell is reset to zero progress with a waiting status until
                    ' the converter reports progress.
                    proc = DirectCast(row.Cells("procCol"), tbDataGridViewProgressCellEx)
                    proc.tbProgressValue = 0
                    proc.tbSpeed = Language.GetString(LANG.CONVERT_WAITING)
                    Me.SetProgressTime(proc, "")
                    proc.tbProgressStyle = ProgressStyle.DownloadProgress
                    proc.tbText = ""
                    proc.Invalidate()
                End If
            Next
        End If
    End Sub
    Private Sub btnPause_button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        If 1 = 1 Then
            Dim row As tbDataGridViewRow
            Dim proc As tbDataGridViewProgressCellEx
            ' Stopping needs at least one selected row.
            If Me.dgvTask.SelectedRows.Count <= 0 Then
                tbMessageBox.Show(Me, Language.GetString(LANG.PAUSE_IS_NOT_SELECT), Language.GetString(LANG.ERROR), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For Each row In Me.dgvTask.SelectedRows
                If row.Tag IsNot Nothing AndAlso TryCast(row.Tag, MediaMasterTask) IsNot Nothing Then
                    proc = DirectCast(row.Cells("procCol"), tbDataGridViewProgressCellEx)
                    ' Finished rows (progress 100 or more) are skipped, since there is nothing
                    ' left to stop.
                    If proc.tbProgressValue >= 100 Then Continue For
                    Me.mConvertMaster.Stop(CType(row.Tag, MediaMasterTask))
                    proc.tbSpeed = Language.GetString(LANG.CONVERT_STOPPED)
                    Me.SetProgressTime(proc, "")
                    proc.Invalidate()
                    ' Once any job is stopped, Start is enabled again so the job can be restarted.
                    Me.btnStart.Enabled = True
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Returns False, without starting anything, when the output file already exists in Mp4Folder
    ''' and the user declines to convert again; otherwise it starts the task and returns True.
    ''' </summary>
    Private Function StartTask(ByVal task As MediaMasterTask, ByVal row As tbDataGridViewRow) As Boolean
        Dim proc As tbDataGridViewProgressCellEx
        If System.IO.File.Exists(Folder.Mp4Folder & System.IO.Path.GetFileName(task.OutputFile)) Then
            proc = DirectCast(row.Cells("procCol"), tbDataGridViewProgressCellEx)
            ' The dialog defaults to No, so the expected response is to keep the existing file.
            If tbMessageBox.Show(Me, String.Format(LANG.FILE_EXISTS_CONVERT_AGAIN, System.IO.Path.GetFileName(task.OutputFile)), LANG.TIP, MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                ' A skipped job is shown as complete at 100 percent in text style, which later
                ' makes Stop skip this row.
                proc.tbSpeed = Language.GetString(LANG.CONVERT_SKIPPED)
                proc.tbProgressValue = 100
                proc.tbProgressStyle = ProgressStyle.Text
                proc.tbText = Language.GetString(LANG.CONVERT_COMPLETE)
                Return False
            End If
        End If
        ' Only the file name of the output is kept, and the task now writes into TempFolder; for
        ' example an OutputFile ending in clip.mp4 becomes TempFolder combined with clip.mp4.
        task.OutputFile = System.IO.Path.Combine(Folder.TempFolder, System.IO.Path.GetFileName(task.OutputFile))
        Me.mConvertMaster.Start(task)
        Return True
    End Function
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
End Namespace
