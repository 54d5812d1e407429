' Keeps the update grid's status cells in step with download and install events for each package
' row, and shows hidden (ignored) package rows again. Each handler finds its row through GetAppRow
' and works on the cell in the FormRes.col_Status column. The multi-thread download item events
' each map to one DownloadStatus, which they pass to __SetDownloadStatus. The download-check
' handler and the install handler set the cell's style, text, cancel button and enabled state
' themselves. The ignore list, the downloading table, _showIgnore and _unlockCode are shared with
' the rest of the class.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmUpdate

    Inherits frmDeviceBase

    Private _dgvUpdate As tbDataGridViewEx
    ''' <summary>
    ''' Keyed by package identifier; the install handler removes the entry when a package installs
    ''' while _showIgnore is set.
    ''' </summary>
    Private _downLoadingTable As Dictionary(Of String, UpdatePackageInfo)
    ''' <summary>
    ''' Packages hidden from the grid; ShowItemByIdentifier takes an entry out when its row is shown
    ''' again.
    ''' </summary>
    Private _ignoreList As List(Of UpdatePackageInfo)
    ''' <summary>
    ''' When True, a successful install also clears the downloading entry, refreshes the list and
    ''' updates the count.
    ''' </summary>
    Private _showIgnore As Boolean
    ''' <summary>
    ''' Passed with the identifier to Remove_Ignore_Package_Info when an ignored package is shown
    ''' again.
    ''' </summary>
    Private _unlockCode As String


    ''' <summary>
    ''' Shows the row of a hidden package again. It returns without changes in three cases: no row
    ''' matches the identifier (looked up with an empty version and -1), the row is already visible,
    ''' or the device database refuses to remove the ignore record. Only after that removal succeeds
    ''' does it drop the package from _ignoreList, make the row visible, resize the grid and update
    ''' the count with -1.
    ''' </summary>
    Public Sub ShowItemByIdentifier(ByVal identifier As String)
        Dim item As tbDataGridViewRow
        Dim app As UpdatePackageInfo
        item = GetAppRow(identifier, "", -1)
        If item Is Nothing Then
            Return
        End If
        If item.Visible Then
            Return
        End If
        Dim cell As tbDataGridViewProgressCellEx =
                CType(item.Cells(FormRes.col_Status), tbDataGridViewProgressCellEx)
        app = New UpdatePackageInfo
        app = CType(item.Tag, UpdatePackageInfo)
        If Not AppDeviceDB.GetInstance().Remove_Ignore_Package_Info(identifier, Me._unlockCode) Then
            Return
        End If
        ' The row's Tag is the package object that is looked up in the ignore list.
        If Me._ignoreList.Contains(app) Then
            Me._ignoreList.Remove(app)
        End If
        item.Visible = True
        Me.ResizeUpdateControl()
        Me.SetUpdateCount(-1)
    End Sub


    ''' <summary>
    ''' Handles the result of a download check. It acts only when called on the UI thread and the
    ''' form is not disposed; otherwise the event is dropped. Succeed leaves the cell as it is.
    ''' Finish hands the package to AddToUpdated with Nomal status. UserCanceled shows the cancel
    ''' text. Any other state falls through to the failure display.
    ''' </summary>
    Private Sub ck_tbeProPrograssCancel(ByVal c As Object, ByVal e As CheckDownloadArgs)
        Dim cell As tbDataGridViewProgressCellEx
        Dim failureReason As String
        If Not InvokeRequired AndAlso Not IsDisposed Then
            Dim appItem As tbDataGridViewRow = GetAppRow(e.Identifier, e.Version, -1)
            If appItem Is Nothing Then
                Return
            End If
            cell = CType(appItem.Cells(FormRes.col_Status), tbDataGridViewProgressCellEx)
            Select Case e.State
                Case SoftDownloadErrorState.Succeed
                    Return
                Case SoftDownloadErrorState.Finish
                    AddToUpdated(e.Identifier, e.Version, DownloadStatus.Nomal, 0)
                    Return
                Case SoftDownloadErrorState.UserCanceled
                    cell.tbShowCancelButton = False
                    cell.tbProgressStyle = ProgressStyle.Text
                    cell.tbText = Language.GetString(FormRes.update_status_cancel)
                    Return
            End Select

            ' Failure text is chosen in order: first a non-empty ErrorMsg from DownloadInfo, then
            ' a localized message for each known state, then DownloadInfo's ErrorMsg for unknown
            ' states, and last the default failure string. Example: OutOfDiskSpace with an empty
            ' ErrorMsg gives the storage space message.
            failureReason = String.Empty
            If e.DownloadInfo IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.DownloadInfo.ErrorMsg) Then
                failureReason = e.DownloadInfo.ErrorMsg
            Else
                Select Case e.State
                    Case SoftDownloadErrorState.MD5CheckFailed
                        failureReason = Language.GetString(FormRes.update_file_md5_fail)
                    Case SoftDownloadErrorState.DownloadFailed
                        failureReason = Language.GetString(FormRes.update_file_Disk_error)
                    Case SoftDownloadErrorState.CreateNewFolders
                        failureReason = Language.GetString(FormRes.update_folders_fail)
                    Case SoftDownloadErrorState.FileUnsafe
                        failureReason = Language.GetString(FormRes.update_file_unsafe)
                    Case SoftDownloadErrorState.OutOfDiskSpace
                        failureReason = Language.GetString(FormRes.update_storage_space)
                    Case SoftDownloadErrorState.DownloadExists
                        failureReason = Language.GetString(FormRes.update_file_conflict)
                    Case Else
                        If e.DownloadInfo IsNot Nothing Then
                            failureReason = e.DownloadInfo.ErrorMsg
                        End If
                End Select
            End If
            If String.IsNullOrEmpty(failureReason) Then
                failureReason = Language.GetString(FormRes.update_file_fail_default)
            End If
            ' The failed style shows a fixed download-failed caption, with the specific reason in
            ' tbTextFail; the cell is enabled again and its cancel button hidden.
            cell.Enabled = True
            cell.tbShowCancelButton = False
            cell.tbProgressStyle = ProgressStyle.Failed
            cell.tbText = Language.GetString(FormRes.update_download_failed)
            cell.tbTextFail = failureReason
        End If
    End Sub


    ''' <summary>
    ''' Completion of the transfer is shown as DownloadCombining with zero progress, not as
    ''' succeeded.
    ''' </summary>
    Private Sub d_tmdiComplete(ByVal c As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(c, MultiThreadDownloadItem)
        Me.__SetDownloadStatus(item, DownloadStatus.DownloadCombining, 0)
    End Sub


    ''' <summary>
    ''' Only a Stop action is shown, by resetting the row to Nomal; other actions are ignored, and
    ''' action is not changed here.
    ''' </summary>
    Private Sub d_tmdiDownloadActionChanged(ByVal tmdi As MultiThreadDownloadItem, ByRef action As DownloadAction)
        If action = DownloadAction.Stop Then
            Me.__SetDownloadStatus(tmdi, DownloadStatus.Nomal, 0)
        End If
    End Sub


    ''' <summary>
    ''' Loading the local or remote file and finishing the remote download all map to Waiting.
    ''' </summary>
    Private Sub d_tmdiLocalFileLoaded(ByVal c As MultiThreadDownloadItem)
        Me.__SetDownloadStatus(c, DownloadStatus.Waiting, 0)
    End Sub


    Private Sub d_tmdiRemoteDownloadComplete(ByVal c As MultiThreadDownloadItem)
        Me.__SetDownloadStatus(c, DownloadStatus.Waiting, 0)
    End Sub


    Private Sub d_tmdiRemoteFileLoaded(ByVal c As MultiThreadDownloadItem)
        Me.__SetDownloadStatus(c, DownloadStatus.Waiting, 0)
    End Sub


    ''' <summary>
    ''' Starting resets the row to Nomal with zero progress.
    ''' </summary>
    Private Sub d_tmdiStarting(ByVal c As MultiThreadDownloadItem)
        Me.__SetDownloadStatus(c, DownloadStatus.Nomal, 0)
    End Sub


    ''' <summary>
    ''' The only download handler that passes a progress value other than zero, taken from the
    ''' event's TransfereProgress.
    ''' </summary>
    Private Sub d_tmdiTransfereProgressItemChanged(ByVal c As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(c, MultiThreadDownloadItem)
        Me.__SetDownloadStatus(item, DownloadStatus.Downloading, e.TransfereProgress)
    End Sub


    ''' <summary>
    ''' Picks the final status in this order: a Succeed task state, then a deleted item, then a
    ''' cancel request; anything else counts as failure. Example: with Cancel set but the status
    ''' Succeed, the result is still DownloadSucceed.
    ''' </summary>
    Private Sub d_tmdiTransfereProgressStoped(ByVal c As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem
        item = CType(c, MultiThreadDownloadItem)
        If CType(item.ItemInfo, MultiThreadDownloadItemInfo).Status = TaskState.Succeed Then
            Me.__SetDownloadStatus(item, DownloadStatus.DownloadSucceed, 0)
        ElseIf item.ItemInfo.IsDeleted Then
            Me.__SetDownloadStatus(item, DownloadStatus.DownloadDeleted, 0)
        ElseIf e.Cancel AndAlso item.ItemInfo.Status <> TaskState.Succeed Then
            Me.__SetDownloadStatus(item, DownloadStatus.DownloadCancel, 0)
        Else
            Me.__SetDownloadStatus(item, DownloadStatus.DownloadFailed, 0)
        End If
    End Sub


    Private Sub d_tmdiTransfereProgressSucceed(ByVal c As MultiThreadDownloadItem)
        Me.__SetDownloadStatus(c, DownloadStatus.DownloadSucceed, 0)
    End Sub


    ''' <summary>
    ''' Shows install progress in the status cell, and does nothing when
    ''' SimpleId.Is(SimpleId.MC_E050) is true. The row is matched on identifier, version and item
    ''' id. Each InstallState sets the cell's enabled state, cancel button, style and text, and most
    ''' states also store a DownloadStatus in the cell Tag.
    ''' </summary>
    Private Sub v_restoreManiaProgress(ByVal sender As Object, ByVal ioe As InstallArgs)
        Dim installItem As tbDataGridViewProgressCellEx

        If Not SimpleId.Is(SimpleId.MC_E050) Then

            Try
                Dim appItem As tbDataGridViewRow =
                        GetAppRow(ioe.PackageInfo.Identifier, ioe.PackageInfo.Version, ioe.PackageInfo.ItemId)
                If appItem Is Nothing Then
                    Return
                End If
                installItem = CType(appItem.Cells(FormRes.col_Status), tbDataGridViewProgressCellEx)
                Select Case ioe.State
                    Case InstallState.Waiting
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = True
                        installItem.tbProgressStyle = ProgressStyle.Text
                        installItem.tbText = Language.GetString(FormRes.update_waiting)
                        installItem.Tag = DownloadStatus.Waiting
                    ' Normal and cancelled installs both show a single Install button and mark the
                    ' package as downloaded, so installing can be started again.
                    Case InstallState.Nomal, InstallState.CancelInstall
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.OneButton
                        installItem.tbText = Language.GetString(FormRes.update_install)
                        installItem.Tag = DownloadStatus.DownloadSucceed
                    ' An already installed package shows a retry-install button, with the same
                    ' downloaded status.
                    Case InstallState.AlreadyInstall
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.OneButton
                        installItem.tbText = Language.GetString(FormRes.update_retry_install)
                        installItem.Tag = DownloadStatus.DownloadSucceed
                    ' While authorization runs, the cell is disabled and shows text only.
                    Case InstallState.AuthBegin
                        installItem.Enabled = False
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.Text
                        installItem.tbText = Language.GetString(FormRes.update_authing)
                        installItem.Tag = DownloadStatus.Waiting
                    ' During transfer the cell shows ioe.Progress with a cancel button, and its
                    ' Tag becomes Transfering.
                    Case InstallState.Transfering
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = True
                        installItem.tbProgressStyle = ProgressStyle.Progress
                        installItem.tbProgressValue = ioe.Progress
                        installItem.tbText = Language.GetString(FormRes.update_downloading)
                        installItem.Tag = DownloadStatus.Transfering
                    Case InstallState.Installing
                        installItem.Enabled = False
                        installItem.tbShowCancelButton = False
                        ' Install sub-stages use an indeterminate bar; any other InstallProgress
                        ' value leaves the style and text as they were.
                        Select Case ioe.InstallApplicationEventArgs.InstallProgress
                            Case InstallapplicationProgress.BeginInstall
                                installItem.tbProgressStyle = ProgressStyle.UnsureProgress
                                installItem.tbText = Language.GetString(FormRes.update_installing)
                            Case InstallapplicationProgress.Prepare, InstallapplicationProgress.Verify
                                installItem.tbProgressStyle = ProgressStyle.UnsureProgress
                                installItem.tbText = Language.GetString(FormRes.update_ready_install)
                        End Select
                    ' HaveNotInstall shows the error message as plain text in a disabled cell and
                    ' leaves the Tag unchanged.
                    Case InstallState.HaveNotInstall
                        installItem.Enabled = False
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.Text
                        installItem.tbText = ioe.ErrorMsg
                    ' After success the row is removed from the grid; only when _showIgnore is set
                    ' are the downloading entry cleared and the list and count refreshed.
                    Case InstallState.Succeed
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.Text
                        installItem.tbText = Language.GetString(FormRes.update_success)
                        Me.BinDgv.RemoveRow(appItem)
                        If Me._showIgnore Then
                            If Me._downLoadingTable.ContainsKey(ioe.PackageInfo.Identifier) Then
                                Me._downLoadingTable.Remove(ioe.PackageInfo.Identifier)
                            End If
                            Me.RefreshList()
                            Me.SetUpdateCount(-1)
                        End If
                    ' Failure puts the localized failure caption in tbTextFail and the install
                    ' error message in tbText, the reverse of the download-failure layout.
                    Case InstallState.UnSucceed
                        installItem.Enabled = True
                        installItem.tbShowCancelButton = False
                        installItem.tbProgressStyle = ProgressStyle.Failed
                        installItem.tbTextFail = Language.GetString(FormRes.update_failure)
                        installItem.tbText = ioe.ErrorMsg
                End Select

            Catch exception As Exception
            End Try
        End If
    End Sub
End Class
End Namespace
