Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmVideoConvert

    Private Delegate Function AddRowFromFileHandler(ByVal filename As String) As tbDataGridViewRow
    Private Delegate Function AddRowFromInfoHandler(ByVal info As MediaConvertInfo) As tbDataGridViewRow
    Private Delegate Sub SetControlEnabledHandler(ByVal ctrl As Control, ByVal enabled As Boolean)

    ''' <summary>Enables or disables a control, on the UI thread.</summary>
    Private Sub SetControlEnabled(ByVal ctrl As Control, ByVal enabled As Boolean)
        If ctrl Is Nothing Then Return
        If Me.InvokeRequired Then
            Me.Invoke(New SetControlEnabledHandler(AddressOf SetControlEnabled), ctrl, enabled)
            Return
        End If
        ctrl.Enabled = enabled
    End Sub

    Private Sub setTooltip(ByVal btn As tbButton, ByVal text As String)
        btn.tbToolTip = text
    End Sub

    ''' <summary>A button of a task row was clicked (the grid's CellButtonClick).</summary>
    Private Sub OnTaskCellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Me.dgvTask_CellButtonClick(sender, e)
    End Sub

    ''' <summary>The row of a saved conversion job.</summary>
    Private Function CreateTaskRow(ByVal info As MediaConvertInfo) As tbDataGridViewRow
        Return Me.AddRowFromInfo(info)
    End Function

    ''' <summary>Ties a loaded job's task to its row.</summary>
    Private Sub AddTask2DataGridView(ByVal row As tbDataGridViewRow, ByVal task As MediaMasterTask)
        If row Is Nothing OrElse task Is Nothing Then Return
        If Me.dgvTask.Columns.Contains("colDuration") AndAlso task.Info IsNot Nothing Then
            row.Cells("colDuration").Value = Utility.FormatDuration(CInt(task.Info.Duration))
        End If
        Me.UpdateTaskRow(task, row)
    End Sub

    ''' <summary>Shows in the row whether the task's video is converted (its MP4 stands in the MP4 folder).</summary>
    Private Sub UpdateTaskRow(ByVal task As MediaMasterTask, ByVal row As tbDataGridViewRow)
        row.Tag = task
        If Not Me.dgvTask.Columns.Contains("colProgress") Then Return
        Dim cell As tbDataGridViewProgressCellEx = TryCast(row.Cells("colProgress"), tbDataGridViewProgressCellEx)
        If cell Is Nothing Then Return
        If File.Exists(Folder.Mp4Folder & VideoFile.GetFileName(task)) Then
            cell.tbProgressValue = 100
            cell.tbSpeed = Language.GetString("VideoConvert.Completed")
            cell.tbProgressStyle = ProgressStyle.Text
            cell.tbText = Language.GetString("VideoConvert.Converted")
        Else
            cell.tbProgressValue = 0
            cell.tbSpeed = Language.GetString(LANG.CONVERT_WAITING)
            cell.tbProgressStyle = ProgressStyle.DownloadProgress
            cell.tbText = ""
        End If
    End Sub

    ''' <summary>Drops a job from the library's list of conversions.</summary>
    Private Sub DeleteConvertJob(ByVal db As MusicDB, ByVal inputFile As String)
        db.Delete_MediaConvert(inputFile)
    End Sub

    ''' <summary>The folder the converted videos go to.</summary>
    Private Function GetOutputFolder() As String
        Return Folder.Mp4Folder
    End Function

    ''' <summary>Adds a chosen video as a job.</summary>
    Private Sub AddVideoJob(ByVal videoFile As String)
        Me.AddMediaTask(videoFile)
    End Sub

    ''' <summary>Sets the time shown in a job's progress cell.</summary>
    Private Sub SetProgressTime(ByVal proc As tbDataGridViewProgressCellEx, ByVal time As String)
        proc.tbTime = time
    End Sub

    Private Function IsControlEnabled(ByVal btn As Control) As Boolean
        Return btn.Enabled
    End Function

    ''' <summary>Opens a file's folder (or a folder) in the file browser.</summary>
    Private Sub OpenFolder(ByVal path As String)
        Common.OpenExplorer(path)
    End Sub

    Private Sub SyncBeginEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Me.Sync_SyncBegin(sender, e)
    End Sub

    Private Sub CompletedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Me.Sync_SyncComplete(sender, e)
    End Sub

    Private Sub SyncProgressEventHandler(ByVal sender As Object, ByVal e As SharePodLib.SyncMediaEventArgs)
        Me.Sync_SyncProcess(sender, e)
    End Sub

End Class

''' <summary>States of a job row's action cell.</summary>
Public Enum MediaConvertState
    Converting
    Delete
End Enum

''' <summary>Names of the converter's files.</summary>
Public Class VideoFile
    ''' <summary>The name of the MP4 file a task makes.</summary>
    Public Shared Function GetFileName(ByVal task As MediaMasterTask) As String
        Return Path.GetFileName(task.OutputFile)
    End Function
End Class

''' <summary>Language keys (and two texts) of the converter's messages.</summary>
Partial Public Class LANG
    Public Const DELETE_CONFIRM As String = "VideoConvert.DeleteConfirm"
    Public Const WARNING As String = "Common.Warning"
    Public Const BROWSER_SELECT_VIDEO As String = "common.select_video"
    Public Const VIDEO_FILES As String = "VideoConvert.VideoFiles"
    Public Const FILE_NOT_FIND As String = "{0}.mp4"
    Public Const DELETETARGET_CONFIRM As String = "VideoConvert.DeleteTargetConfirm"
    Public Const DELETE_IS_NOT_SELECT As String = "VideoConvert.DeleteNotSelected"
    Public Const START_IS_NOT_SELECT As String = "VideoConvert.StartNotSelected"
    Public Const PAUSE_IS_NOT_SELECT As String = "VideoConvert.PauseNotSelected"
    Public Const [ERROR] As String = "Common.Error"
    Public Const CONVERT_WAITING As String = "VideoConvert.Waiting"
    Public Const CONVERT_STOPPED As String = "VideoConvert.Stopped"
    Public Const CONVERT_SKIPPED As String = "VideoConvert.Skipped"
    Public Const CONVERT_COMPLETE As String = "VideoConvert.Converted"
    Public Const FILE_EXISTS_CONVERT_AGAIN As String = "{0} is converted already. Convert it again?"
    Public Const TIP As String = "Tip"
End Class
End Namespace
