' Updates the video conversion grid and the sync status area in response to events. Each
' conversion handler finds the grid row whose Task cell equals the event's path and rewrites that
' row's progress cell. On completion it also moves the output file into the MP4 folder and records
' the converted status in MusicDB. The sync handlers lock the panels and action buttons when a
' sync begins and report each step in lblMessage. When the sync completes they re-enable the
' controls and detach themselves from the ipod events.
Imports Welmero.CoreFoundation
Imports System.IO
Imports SharePodLib
Imports Welmero.Components
Imports quameVik.Core.Tools
Imports SharePodLib.Parsers.Artwork
Imports quameVik.Resources

Namespace quameVik
Partial Public Class frmVideoConvert
    Inherits frmDeviceBase

#Region "Declare"

    ''' <summary>
    ''' Used only by ConvertEnd to record the converted status. If it is Nothing there, the
    ''' resulting exception is caught and its message is shown in the row.
    ''' </summary>
    Private MusicDB As Welmero.CoreFoundation.MusicDB

#End Region

#Region "Convert"
    ''' <summary>
    ''' 開始轉碼
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub ConvertBegin(ByVal sender As Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)

        ' Audio events are ignored. Only the first row whose Task value equals the input path is
        ' updated, because the loop returns on the first match.
        For Each row As Welmero.Components.tbDataGridViewRow In dgvTask.Rows
            If e.MediaType = ConvertMediaType.VIDEO AndAlso row.Cells("Task").Value = e.InputPath Then
                Dim converProgress As tbDataGridViewProgressCellEx = CType(row.Cells("Progress"), tbDataGridViewProgressCellEx)
                converProgress.Text = Language.GetString("Converting")
                ' The Tag carries the row's state, and the visible text is only its display.
                converProgress.Tag = MediaConvertState.Converting
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' 轉碼結束
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub ConvertEnd(ByVal sender As Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)

        ' Unlike ConvertBegin, this loop does not stop at a match, so every row holding the same
        ' path is finalised.
        For Each row As Welmero.Components.tbDataGridViewRow In dgvTask.Rows
            If e.MediaType = ConvertMediaType.VIDEO AndAlso row.Cells("Task").Value = e.InputPath Then
                Dim cell As tbDataGridViewProgressCellEx = CType(row.Cells("Progress"), tbDataGridViewProgressCellEx)
                cell.tbProgressValue = 100
                cell.Text = Language.GetString("Converted")
                cell.tbTime = ""
                cell.tbProgressStyle = ProgressStyle.Text
                cell.tbText = Language.GetString("DevicePage.Label.Message.Converted")

                ' Rows without a MediaMasterTask tag only get the finished display, with no file
                ' move and no status update.
                If Not row.Tag Is Nothing AndAlso TypeOf row.Tag Is Welmero.CoreFoundation.MediaMasterTask Then
                    Dim t As Welmero.CoreFoundation.MediaMasterTask = CType(row.Tag, Welmero.CoreFoundation.MediaMasterTask)
                    ' This status is written only after the move below succeeds.
                    Try
                        ' The folder value is joined by plain concatenation, so it must end with a
                        ' path separator for the file to land inside that folder.
                        Dim strMp4Path As String = Welmero.CoreFoundation.Folder.Mp4Folder & VideoFile.GetFileName(t)
                        If File.Exists(strMp4Path) Then
                            File.Delete(strMp4Path)
                        End If
                        ' File.Move throws when the destination exists, so any earlier file of the
                        ' same name is deleted first and the new output replaces it. Errors from
                        ' the delete or the move are shown in the row instead of the converted
                        ' text.
                        File.Move(t.OutputFile, strMp4Path)
                        MusicDB.SetMediaConvertStatusByPath(t.InputFile, MediaConvertStatus.Convertered)
                    Catch ex As Exception
                        ' The error replaces both the cell text and its label, overwriting the
                        ' converted message set above.
                        cell.Text = ex.Message
                        cell.tbText = ex.Message
                    End Try
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' 转码进度
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub ConvertProgress(ByVal sender As Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)

        For Each row As Welmero.Components.tbDataGridViewRow In dgvTask.Rows
            ' Rows are matched here on FilePath, whereas begin and end match on InputPath.
            If e.MediaType = ConvertMediaType.VIDEO AndAlso row.Cells("Task").Value = e.FilePath Then
                Dim progress As tbDataGridViewProgressCellEx = CType(row.Cells("Progress"), tbDataGridViewProgressCellEx)
                progress.tbProgressValue = e.Progress
                progress.tbSpeed = ""
                progress.tbTime = ""
                ' Speed and time are cleared, so the remaining time appears only as the cell text.
                progress.Text = Welmero.CoreFoundation.Utility.FormatDuration(CInt(e.TimeRemaining))
            End If
        Next
    End Sub
#End Region


#Region "同步相关事件处理"

    Private Sub Sync_SyncProcess(ByVal sender As Object, ByVal e As SharePodLib.SyncMediaEventArgs)

        Try
            ' Sync events can arrive off the UI thread. Invoke re-enters this method on the form's
            ' thread before any control is touched.
            If Me.InvokeRequired Then
                Me.Invoke(New EventHandler(Of SharePodLib.SyncMediaEventArgs)(AddressOf Sync_SyncProcess), sender, e)
            Else
                Select Case e.Action
                    Case SharePodLib.SyncAction.Delete
                        lblMessage.Text = Language.GetString("DevicePage.Label.Message.DeleteItems")
                    Case SharePodLib.SyncAction.SaveToDB
                        lblMessage.Text = Language.GetString("DevicePage.Label.Message.SavingToDB")
                    Case SharePodLib.SyncAction.Add
                        ' Placeholders receive the file name, the bytes transferred so far and the
                        ' file's total size, each formatted as a size. If Current is not a
                        ' MediaInfo, the cast throws and the catch below leaves the label
                        ' unchanged.
                        Me.lblMessage.Text = String.Format(Language.GetString("DevicePage.Label.Message.Sync"), DirectCast(e.Current, SharePodLib.DataTypes.MediaInfo).FileName, Utility.FormatFileSize(e.TranSize), Utility.FormatFileSize(e.Current.ByteCount))
                    Case SharePodLib.SyncAction.Complete
                        ' Failed entries are appended one after another to the stopped and failed
                        ' text and shown in a dialog. Otherwise the label reports completion.
                        If e.FailedList.Count > 0 Then
                            Dim msg As String = Language.GetString("DevicePage.Label.Message.SyncStopped") & Language.GetString("DevicePage.Dialog.Message.SyncFail")
                            For Each strMedia As String In e.FailedList
                                msg += strMedia
                            Next
                            tbMessageBox.Show(Me, msg, Language.GetString("Dialog.Caption.Tips"), MessageBoxButtons.OK, MessageBoxIcon.Information) '提示同步失败
                        Else
                            Me.lblMessage.Text = Language.GetString("DevicePage.Label.Message.SyncCompleted") '最后提示完成
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 同步开始 在开始之前 禁用一些按钮
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Sync_SyncBegin(ByVal sender As Object, ByVal e As EventArgs)
        ' Disabling both panels and both buttons stops the user from changing the task list or
        ' starting another transfer while the device is busy.
        pnlMain.Enabled = False
        pnlTop.Enabled = False
        btnAddToDevice.Enabled = False
        btnOpenLocal.Enabled = False
    End Sub

    ''' <summary>
    ''' 同步完成，恢复按钮
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Sync_SyncComplete(ByVal sender As Object, ByVal e As EventArgs)

        pnlMain.Enabled = True
        pnlTop.Enabled = True
        btnAddToDevice.Enabled = True
        btnOpenLocal.Enabled = True
        ' Clearing the label removes any completion text that Sync_SyncProcess may have just
        ' written.
        Me.lblMessage.Text = ""

        If ipod Is Nothing Then Return

        ' All three handlers are detached, so a later sync must subscribe them again before its
        ' events reach this form.
        RemoveHandler ipod.SyncBegin, AddressOf Sync_SyncBegin
        RemoveHandler ipod.SyncComplete, AddressOf Sync_SyncComplete
        RemoveHandler ipod.SyncProcess, AddressOf Sync_SyncProcess
    End Sub

#End Region

    Private Sub btnStart_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The menu item copies the button's state on every change, so code only needs to enable or
        ' disable the button.
        Me.tsmiStart.Enabled = Me.btnStart.Enabled
    End Sub

    Private Sub btnStop_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.EnabledChanged
        Me.tsmiStop.Enabled = Me.btnStop.Enabled
    End Sub

    Private Sub pnlTop_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The buttons are right-aligned against the form width. For example, with Width 800, an
        ' add button 100 wide and an open button 90 wide, the add button goes to x 680 and the
        ' open button to 680 − 90 − 10 = 580. With the label's Left at 10, the label then gets
        ' width 580 − 10 − 5 = 565.
        Me.btnAddToDevice.Location = New Point(Me.Width - Me.btnAddToDevice.Width - 20, Me.btnAddToDevice.Top)
        Me.btnOpenLocal.Location = New Point(Me.btnAddToDevice.Left - Me.btnOpenLocal.Width - 10, Me.btnOpenLocal.Top)
        Me.lblMessage.Size = New Size(Me.btnOpenLocal.Left - Me.lblMessage.Left - 5, Me.lblMessage.Height)
    End Sub

End Class
End Namespace
