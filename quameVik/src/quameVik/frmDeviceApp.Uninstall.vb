' Uninstalls apps from the connected device through a queue drained on a background thread, and
' redraws grid rows as install events arrive. UninstallSelectedApps keeps the selected rows that
' pass CanUninstallApp and asks the user to confirm. It passes them to UnInstallApps, which sorts
' them by grid position, marks them waiting and enqueues them under mLockInstall, then starts
' InvUninstallApp if no worker is alive. The worker picks an uninstall route per row, removes
' succeeded rows through RemoveInstallingList on the UI thread and marks failures.
' DoOnAppInstallCompleted maps each InstallState onto the row's progress cell, and the bInstalling
' and bIsHandle flags feed UpdateHandleState.
Imports quameVik.Common
Imports Welmero.Components
Imports System.Threading
Imports Welmero.Device
Imports quameVik.Com
Imports quameVik.Android
Imports System.Text
Imports quameVik.iCloud
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports quameVik.RecycleBin
Imports quameVik.Android.ADB
Imports Welmero.CoreFoundation

Namespace quameVik
    Partial Public Class frmDeviceApp
        Inherits tbBaseGuiForm
#Region "+ 1.1 字段"
        Private mApplication As IApplication

        Private mDataGridView As tbDataGridViewEx
        Private mDevice As iPhoneDevice

        ''' <summary>
        ''' Worker thread running InvUninstallApp. UnInstallApps starts a new one only when this is
        ''' Nothing or no longer alive, so that method never starts a second drain loop while one is
        ''' running.
        ''' </summary>
        Private mThreadInstallApp As Thread

        ''' <summary>
        ''' 卸载应用的队列
        ''' </summary>
        ''' <remarks></remarks>
        Private mQueueUninstall As New Queue(Of DataGridViewRow)
        ''' <summary>
        ''' Guards enqueue and dequeue of mQueueUninstall, which the UI thread fills while the
        ''' worker thread empties it.
        ''' </summary>
        Private mLockInstall As New Object
        ''' <summary>
        ''' 用户取消锁定的队列
        ''' </summary>
        ''' <remarks></remarks>
        Private mIcloudLock As New List(Of String)

        ''' <summary>
        ''' 是否处理安装队列中
        ''' </summary>
        ''' <remarks></remarks>
        Private bIsHandle As Boolean
        ''' <summary>
        ''' 安装中(一个)
        ''' </summary>
        ''' <remarks></remarks>
        Private bInstalling As Boolean
        ''' <summary>
        ''' 安装中的个数 1个碰到不是1个的话，刷新大小和图标
        ''' </summary>
        ''' <remarks></remarks>
        Private mIntInstallingCount As Integer
#End Region

#Region "+ 1.2 卸载和安装public start"


        ''' <summary>
        ''' 安装应用完成后事件处理
        ''' </summary>
        ''' <param name="sender">安装返回的结果</param>
        ''' <param name="e">回调参数，比如状态，进度</param>
        ''' <remarks></remarks>
        Private Sub DoOnAppInstallCompleted(ByVal sender As Object, ByVal e As InstallArgs)
            Dim mProgressCell As tbDataGridViewProgressCellEx
            Dim nameCell As tbDataGridViewTextBoxCellEx
            Dim stateCell As tbDataGridViewProgressCellEx

            Try
                ' Looks up the row by package identifier. The result may be Nothing, which is
                ' tolerated only for the Waiting and AllInstallCompleted states.
                Dim row As DataGridViewRow = GetDataRow(e.PackageInfo.Identifier)

                mProgressCell = Nothing
                ' Every other state needs an existing row and its progress cell, so an event for a
                ' package with no row is dropped here.
                If e.InstallState <> InstallState.Waiting AndAlso e.InstallState <> InstallState.AllInstallCompleted Then
                    If row Is Nothing Then
                        Exit Sub
                    End If
                    mProgressCell = row.Cells("MyColumnProgress")
                End If

                ' Each case sets the progress cell's Enabled flag, cancel button, style and text.
                ' The cell's Value and Tag hold plain string markers such as "Waiting",
                ' "Transfering" and "Installed" that other code compares against.
                Select Case e.InstallState
                    Case InstallState.Installing
                        mProgressCell.Enabled = False
                        mProgressCell.tbShowCancelButton = False
                        Select Case e.InstallApplicationEventArgs.InstallProgress
                            Case InstallapplicationProgress.Preparing, InstallapplicationProgress.Verifying
                                mProgressCell.tbProgressStyle = ProgressStyle.UnsureProgress
                                mProgressCell.tbText = Language.GetString("正在准备安装")
                            Case InstallapplicationProgress.Installing
                                mProgressCell.tbProgressStyle = ProgressStyle.UnsureProgress
                                mProgressCell.tbText = Language.GetString("正在安装")
                        End Select

                    Case InstallState.AuthBegin
                        mProgressCell.Enabled = False
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Text
                        mProgressCell.tbText = Language.GetString("正在验证")
                        ' Marks the row as in authentication through the progress cell's Value.
                        row.Cells("MyColumnProgress").Value = "Auth"

                    Case InstallState.AlreadyInstall
                        mProgressCell.Enabled = True
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Reinstall
                        mProgressCell.tbText = Language.GetString("已安装")
                        mProgressCell.tbTextReInstall = Language.GetString("重新安装")
                        row.Cells("MyColumnStatus").Value = ""
                        ' The "Installed" Tag records the final state, and SetRowInstalled then
                        ' updates the rest of the row.
                        row.Cells("MyColumnProgress").Tag = "Installed"
                        nameCell = row.Cells("MyColumnAppName")
                        nameCell.tbIconShadow = True
                        nameCell.tbIconTranslucent = False
                        SetRowInstalled(row, True)

                    Case InstallState.HaveNotInstall
                        mProgressCell.Enabled = False
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Text
                        mProgressCell.tbText = e.ErrorMsg
                        row.Cells("MyColumnStatus").Value = ""

                    Case InstallState.Waiting
                        ' A row is reused only if its progress Value is exactly "Uninstalled";
                        ' otherwise AddInstallRow adds a fresh row. For example, a row whose Value
                        ' is "Transfering" leads to a new row, while an "Uninstalled" row is reset
                        ' in place to "等待安装".
                        If row Is Nothing OrElse String.Compare(CStr(row.Cells("MyColumnProgress").Value), "Uninstalled") <> 0 Then
                            AddInstallRow(e.PackageInfo)
                        Else
                            row.Cells("MyColumnStatus").Value = ""
                            mProgressCell = row.Cells("MyColumnProgress")
                            mProgressCell.Enabled = True
                            mProgressCell.tbShowCancelButton = True
                            mProgressCell.tbProgressStyle = ProgressStyle.Text
                            mProgressCell.tbText = Language.GetString("等待安装")
                            row.Cells("MyColumnProgress").Value = "Waiting"
                            row.Cells("MyColumnProgress").Tag = "Install"
                        End If
                        ' Raises the installing flag and refreshes the handle state before
                        ' SetInstallingState(True), so later states see installing as active.
                        bInstalling = True
                        UpdateHandleState()
                        SetInstallingState(True)

                    Case InstallState.Transfering
                        mProgressCell.tbShowCancelButton = True
                        mProgressCell.Enabled = True
                        mProgressCell.tbProgressStyle = ProgressStyle.Progress
                        ' TransferProgress drives the bar, and this is the only state that uses
                        ' ProgressStyle.Progress.
                        mProgressCell.tbProgressValue = e.TransferProgress
                        mProgressCell.tbText = Language.GetString("正在传输")
                        row.Cells("MyColumnProgress").Value = "Transfering"

                    Case InstallState.Succeed
                        mProgressCell.Enabled = True
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Button
                        nameCell = row.Cells("MyColumnAppName")
                        nameCell.tbIconShadow = True
                        nameCell.tbIconTranslucent = False
                        row.Cells("MyColumnStatus").Value = ""
                        row.Cells("MyColumnProgress").Tag = "Installed"
                        stateCell = row.Cells("MyColumnProgress")
                        stateCell.tbText = ""
                        UpdateRowIcon(row, True)

                    Case InstallState.AllInstallCompleted
                        ' The batch end carries no row. It clears the flag and makes the same
                        ' HandleSideFirst(-1) call the uninstall worker makes when its queue
                        ' empties.
                        bInstalling = False
                        UpdateHandleState()
                        HandleSideFirst(-1)
                        SetInstallingState(False)

                    Case InstallState.CancelInstall
                        mProgressCell.Enabled = True
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Text
                        mProgressCell.tbText = Language.GetString("已取消")
                        row.Cells("MyColumnStatus").Value = ""

                    Case InstallState.UnSucceed
                        mProgressCell.Enabled = True
                        mProgressCell.tbShowCancelButton = False
                        mProgressCell.tbProgressStyle = ProgressStyle.Failed
                        mProgressCell.tbText = e.ErrorMsg
                        mProgressCell.tbTextFail = Language.GetString("重试")
                        ' When the error text is already the retry label, the fail label is
                        ' cleared so the same word is not drawn twice.
                        If mProgressCell.tbText = mProgressCell.tbTextFail Then
                            mProgressCell.tbTextFail = String.Empty
                        End If
                        row.Cells("MyColumnStatus").Value = ""
                End Select
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 卸载应用(队列)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub UnInstallApps(ByVal lstRows As List(Of DataGridViewRow))


            Dim dgvRow As DataGridViewRow

            Dim dgvcell As DataGridViewCell
            Dim prcell As tbDataGridViewProgressCellEx


            Dim i, j As Integer

            Dim objRowTemp As DataGridViewRow

            '参数检查
            If lstRows Is Nothing Then
                ' A Nothing or empty list is ignored with no message.
                Exit Sub
                '选中行数为0
            ElseIf lstRows.Count = 0 Then
                Exit Sub
            End If

            '排序
            objRowTemp = New DataGridViewRow
            ' Exchange sort ascending by grid Index, so rows are queued in display order whatever
            ' the selection order was. For indices [5,2,3]: with i=0, 5>2 swaps to [2,5,3] and 2>3
            ' does not swap; with i=1, 5>3 swaps to [2,3,5].
            For i = 0 To lstRows.Count - 2
                For j = i + 1 To lstRows.Count - 1
                    If lstRows(i).Index > lstRows(j).Index Then
                        objRowTemp = lstRows(i)
                        lstRows(i) = lstRows(j)
                        lstRows(j) = objRowTemp
                    End If
                Next
            Next

            '移动到队列里
            For Each dgvRow In lstRows
                ' The "Uninstalling" Value is written before the checks below, so it is set even
                ' on rows that are then skipped.
                dgvcell = dgvRow.Cells("MyColumnProgress")
                dgvcell.Value = "Uninstalling"
                prcell = dgvRow.Cells("MyColumnProgress")
                If prcell IsNot Nothing Then
                    ' Rows whose progress cell is disabled, or whose tbCellButtonEnable lacks the
                    ' Uninstall bit (bitwise And result 0), are not queued at all.
                    If Not prcell.Enabled OrElse (prcell.tbCellButtonEnable And CellButtonStyle.Uninstall) = 0 Then
                        Continue For
                    End If
                    Call HandleInstallStates(AppHandleState.Waiting, dgvRow, "")
                End If
                SyncLock mLockInstall
                    ' The Contains check keeps a row from being queued twice when the user repeats
                    ' the uninstall while it still waits.
                    If Not mQueueUninstall.Contains(dgvRow) Then
                        mQueueUninstall.Enqueue(dgvRow)
                    End If
                End SyncLock
            Next
            Try
                ' If a worker is already running, nothing more is needed. Its loop re-reads the
                ' queue count each pass, so it picks up the rows just added.
                If mThreadInstallApp IsNot Nothing AndAlso mThreadInstallApp.IsAlive Then
                    Exit Sub
                End If
                mThreadInstallApp = New Thread(AddressOf InvUninstallApp)
                With mThreadInstallApp
                    ' Runs as a background thread so it does not keep the process alive on exit.
                    .IsBackground = True
                    .Start()
                End With
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' 卸载应用，线程
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InvUninstallApp()
            Dim retUnistall As Boolean
            Dim appPkgInfo As FileSharingPackageInfo
            Dim errMessage As String

            Dim dgvRow As DataGridViewRow
            Dim strIdentifier As String

            Try
                ' The flag stays true while the queue is drained, and UpdateHandleState shows it.
                bIsHandle = True
                UpdateHandleState()
                ' The loop ends only when the queue is empty, so rows enqueued during the run are
                ' handled in the same run.
                While mQueueUninstall.Count > 0

                    ' Stops draining once the form is disposed and leaves any remaining rows in
                    ' the queue.
                    If Me.IsDisposed Then
                        Exit While
                    End If
                    dgvRow = Nothing
                    SyncLock mLockInstall
                        dgvRow = mQueueUninstall.Dequeue()
                    End SyncLock

                    Try
                        If dgvRow Is Nothing Then
                            Continue While
                        End If

                        ' With no current device, the dequeued row is dropped without any state
                        ' change on its cell.
                        If m_CurDevice Is Nothing Then
                            Continue While
                        End If

                        ' The row's Tag is expected to hold the package info. Without it, the row
                        ' is marked Failed with a lost-info message.
                        appPkgInfo = dgvRow.Tag
                        If appPkgInfo Is Nothing Then
                            Call HandleInstallStates(AppHandleState.Failed, dgvRow, Language.GetString("备份信息丢失，卸载失败"))
                            Continue While
                        End If

                        ' The key is Identifier concatenated with Version. A matching entry is
                        ' consumed, so one list entry skips exactly one queued uninstall of that
                        ' package.
                        If Me.mIcloudLock.Contains(appPkgInfo.Identifier & appPkgInfo.Version & "") Then
                            Me.mIcloudLock.Remove(appPkgInfo.Identifier & appPkgInfo.Version & "")
                            Continue While
                        End If

                        Call HandleInstallStates(AppHandleState.Uninstalling, dgvRow, "")
                        errMessage = ""
                        retUnistall = False

                        strIdentifier = appPkgInfo.Identifier
                        ' A MyColumnFolder equal to the Ipa type name goes through the device's
                        ' own uninstall, which fills errMessage. Other rows use UnInstallPxl,
                        ' which returns no message, so its failures show empty text.
                        If dgvRow.Cells("MyColumnFolder").Value & "" = PackageType.Ipa.ToString() Then
                            retUnistall = Me.m_CurDevice.UninstallApplication(strIdentifier, errMessage)
                        Else
                            retUnistall = iPhoneDeviceHelper.UnInstallPxl(strIdentifier, m_CurDevice)
                            If retUnistall Then
                                ' The installing count is decremented only on this path and only
                                ' on success.
                                mIntInstallingCount -= 1
                            End If
                        End If

                        dgvRow.Cells("MyColumnStatus").Value = ""

                        If retUnistall Then
                            ' A successful uninstall deletes the row from the grid; a failure
                            ' keeps it and shows errMessage.
                            RemoveInstallingList(dgvRow)
                        Else
                            Call HandleInstallStates(AppHandleState.Failed, dgvRow, errMessage)
                        End If
                    Catch ex As Exception
                    End Try

                End While
                ' After the queue empties, the flag is cleared, the cancel event is raised once
                ' and HandleSideFirst(-1) runs.
                bIsHandle = False
                RaiseCancelInstallEventOnce()
                Call HandleSideFirst(-1)

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Called from the worker thread. If the grid needs invoking, the method re-enters itself
        ''' on the UI thread with the row as its argument. There it removes the row only if the grid
        ''' still contains it, so a row already gone is ignored.
        ''' </summary>
        Private Sub RemoveInstallingList(ByVal DgvRow As DataGridViewRow)
            '找到对应行，从DataGridView删除
            If m_dgvDeviceApp.InvokeRequired Then
                m_dgvDeviceApp.Invoke(New RemoveRowCallback(AddressOf RemoveInstallingList), New Object() {DgvRow})
            ElseIf m_dgvDeviceApp.Rows.Contains(DgvRow) Then
                m_dgvDeviceApp.Rows.Remove(DgvRow)
            End If
        End Sub
#End Region


#Region "+ 8.3 卸载应用"
        Private Sub UninstallSelectedApps()
            Dim lstRows As List(Of DataGridViewRow)
            Dim sAppName As String

            ' With no grid or no selection, the user is prompted to select an app and nothing is
            ' queued.
            If m_dgvDeviceApp Is Nothing OrElse m_dgvDeviceApp.SelectedRows.Count = 0 Then
                tbMessageBox.Show(m_appPackage, Language.GetString("请选择要卸载的应用"), Language.GetString("提示"), MessageBoxButtons.OK)
                Exit Sub
            End If

            lstRows = New List(Of DataGridViewRow)
            For Each objRow As DataGridViewRow In m_dgvDeviceApp.SelectedRows
                ' Only rows that pass CanUninstallApp reach the queue; the rest of the selection
                ' is ignored.
                If CanUninstallApp(objRow) Then
                    lstRows.Add(objRow)
                End If
            Next

            ' If no selected row qualifies, the method returns silently without asking for
            ' confirmation.
            If lstRows.Count = 0 Then
                Exit Sub
            End If

            ' The wording depends on the full selection count, not the filtered list. For example,
            ' with 3 rows selected and only 1 passing the filter, the plural question is shown.
            ' With one selection, the app name comes from that row's MyColumnAppName.
            sAppName = CStr(IIf(m_dgvDeviceApp.SelectedRows.Count = 1, Language.GetString("是否确定卸载应用") & m_dgvDeviceApp.SelectedRows(0).Cells("MyColumnAppName").Value, Language.GetString("是否确定卸载这些应用？")))

            ' The second button is the default, and any answer other than Yes cancels the whole
            ' batch.
            If tbMessageBox.Show(m_appPackage, sAppName, Language.GetString("卸载应用提示"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If

            Call UnInstallApps(lstRows)
        End Sub
#End Region


    End Class
End Namespace
