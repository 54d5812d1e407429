' Backs up apps selected in a device app grid, one at a time, on a background thread. The click
' handler keeps only rows that pass HasBackupInfo, asks FileSharingBackup for an export folder,
' and stores a BackupInfo in each row's export-path cell. StartBackupApps then queues the rows and
' starts the worker if none is running. The worker archives each app on the device and reports
' progress through two callbacks. The worker sets _uninstingAppId before each archive call, and
' the callbacks use it to find the row to update.
Imports System.Threading
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' The field is not read anywhere in this class.
    ''' </summary>
    Private _Main As Welmero.Components.IApplication

    Private _ctlAppList As tbDataGridViewEx
    Private _Device As Welmero.Device.iPhoneDevice

    ''' <summary>
    ''' The single worker thread that drains the queue. It is replaced only when no live thread
    ''' exists.
    ''' </summary>
    Private _thWorking As Thread
    ''' <summary>
    ''' Holds rows waiting to be backed up. Every Enqueue and Dequeue happens under _lockAppQue,
    ''' because the UI thread adds rows while the worker removes them.
    ''' </summary>
    Private _appsQueWaitForHandle As New Queue(Of DataGridViewRow)
    Private _lockAppQue As New Object

    ''' <summary>
    ''' Keys are Identifier concatenated with Version. When a queued row's key is found here, the
    ''' worker removes the key and skips the backup for that row.
    ''' </summary>
    Private _lstDeleteApp As New List(Of String)
    ''' <summary>
    ''' The bundle ID of the app being archived right now. The two device callbacks read it to find
    ''' the row they should update, and it is cleared after each row.
    ''' </summary>
    Private _uninstingAppId As String
    ''' <summary>
    ''' Reset before each archive. While it is True, the data-transfer callback sets Cancel on the
    ''' transfer, and a failed archive is reported as Cancel rather than Failed.
    ''' </summary>
    Private _IsCancel As Boolean

    Private _frmBackup As frmDeviceAppBackup
    Private _IsWorking As Boolean

    ''' <summary>
    ''' Works on the selected rows only. If no row qualifies, it quietly does nothing.
    ''' </summary>
    Private Sub btnBackup_Click()
        If m_dgvDeviceApp Is Nothing OrElse m_dgvDeviceApp.SelectedRows.Count = 0 Then
            tbMessageBox.Show(m_appPackage, Language.StrNotChooseAnyItem, Language.StrPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim arrAppsRow As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In m_dgvDeviceApp.SelectedRows
            If HasBackupInfo(row) Then arrAppsRow.Add(row)
        Next

        If arrAppsRow.Count = 0 Then Return

        ' Exchange sort by grid Index in ascending order, so queue order follows the grid's
        ' display order. For example, rows selected as 5, 2, 7 end up as 2, 5, 7.
        Dim i As Integer = 0
        Do While i < arrAppsRow.Count - 1
            Dim j As Integer = i + 1
            Do While j <= arrAppsRow.Count - 1
                If arrAppsRow(i).Index > arrAppsRow(j).Index Then
                    Dim d As DataGridViewRow = arrAppsRow(i)
                    arrAppsRow(i) = arrAppsRow(j)
                    arrAppsRow(j) = d
                End If
                j += 1
            Loop
            i += 1
        Loop

        ' The first sorted row's package info, the row count and whether there is more than one
        ' row decide the export folder. An empty folder means the user cancelled, so the method
        ' stops.
        Dim appInfo As FileSharingPackageInfo = arrAppsRow(0).Tag
        Dim ExportFolder As String = FileSharingBackup(appInfo, arrAppsRow.Count, CBool(IIf(arrAppsRow.Count > 1, True, False)))
        If ExportFolder.Length <= 0 Then Return

        For Each row As DataGridViewRow In arrAppsRow
            Dim rowInfo As PackageInfo = row.Tag
            Dim strBackupPath As String
            ' Each row gets its own file in the shared folder. The "back up all records" checkbox
            ' affects both the file name and the stored BackupInfo.
            strBackupPath = Path.Combine(ExportFolder, CStr(GetBackupFileName(rowInfo, m_frmBackup.ckbBackAllRecord.Checked)))
            row.Cells(_COL_NAME_EXPORT_PATH).Tag = New BackupInfo(strBackupPath, m_frmBackup.ckbBackAllRecord.Checked)
            row.Cells(_COL_NAME_EXPORT_PATH).Value = strBackupPath
        Next

        StartBackupApps(arrAppsRow)
    End Sub

    Private Sub StartBackupApps(ByVal lstRows As List(Of DataGridViewRow))
        If lstRows Is Nothing Then Return

        If lstRows.Count <= 0 Then Return

        For Each row As DataGridViewRow In lstRows
            ' The status text is set and the row is marked as queued even when the row is already
            ' in the queue. Only the Enqueue step skips duplicates.
            row.Cells(_COL_NAME_UNINSTALL).Value = "Ready to backup"
            UpdateRowStatus(appRowStatus.Queue, row, -1, "")

            SyncLock _lockAppQue
                If _appsQueWaitForHandle.Contains(row) Then Continue For
                _appsQueWaitForHandle.Enqueue(row)
            End SyncLock
        Next

        ' A new thread is started only if no worker exists or the last one has ended. A running
        ' worker picks up the new rows because its loop reads the queue count again on every pass.
        If _thWorking Is Nothing OrElse Not _thWorking.IsAlive Then
            _thWorking = New Thread(AddressOf thWorkingProc)

            With _thWorking
                .IsBackground = True
                .Start()
            End With
        End If
    End Sub

    Private Sub thWorkingProc()
        Dim archiveType As kArchiveType
        Try
            _IsWorking = True

            DisableOrEnableButtons()

            ' The count is read outside the lock. Only this worker dequeues, so a positive count
            ' still holds when the lock is taken.
            Do While _appsQueWaitForHandle.Count > 0
                If Me.IsDisposed Then Exit Do
                If m_CurDevice Is Nothing Then Exit Do

                Dim row As DataGridViewRow = Nothing
                SyncLock _lockAppQue
                    row = _appsQueWaitForHandle.Dequeue()
                End SyncLock

                If row Is Nothing Then Continue Do

                Dim strPath As String = ""
                Dim strSavePath As String = ""
                Dim isSuccess As Boolean
                Dim needfreeSize As Long
                Dim appInfo As FileSharingPackageInfo = row.Tag
                If _lstDeleteApp.Contains(appInfo.Identifier & appInfo.Version & "") Then
                    _lstDeleteApp.Remove(appInfo.Identifier & appInfo.Version & "")
                Else
                    Dim backupInfo As BackupInfo = row.Cells(_COL_NAME_EXPORT_PATH).Tag
                    ' An existing backup file is kept, and the row is marked Finish, unless
                    ' BackupInfo allows it to be backed up again.
                    If File.Exists(backupInfo.BackupFilePath) AndAlso (Not backupInfo.CanReBackup) Then
                        UpdateRowStatus(appRowStatus.Finish, row, -1, "")
                    Else
                        Try
                            ' The app binary's size is counted only when the IPA is saved as well.
                            ' For example, 40 MB of app plus 10 MB of documents needs 50 MB, while
                            ' documents only needs 10 MB.
                            needfreeSize = CLng(IIf(backupInfo.IsSaveIpa, appInfo.AppDiskUsage + appInfo.AppDocomentDiskUsage, appInfo.AppDocomentDiskUsage))
                            If IsSpaceNotEnough(needfreeSize) Then
                                UpdateRowStatus(appRowStatus.SpaceNotEnough, row, -1, "")
                            Else
                                isSuccess = True
                                _uninstingAppId = appInfo.Identifier
                                _IsCancel = False
                                strSavePath = backupInfo.SavePath

                                strPath = m_CurDevice.GetArchiveFilePath(appInfo.Identifier)

                                ' Archiving runs only when the device has no archive at the app's
                                ' archive path. If one is already there, the row gets no final
                                ' status from this branch.
                                If Not m_CurDevice.Exists(strPath) Then
                                    archiveType = kArchiveType.DocumentsOnly
                                    ' Full archives are made only for rows whose BackupInfo allows
                                    ' a new backup. All other rows get documents only.
                                    If backupInfo.CanReBackup Then
                                        archiveType = kArchiveType.All
                                    End If

                                    isSuccess = m_CurDevice.ArchiveApplication(appInfo.Identifier, archiveType, False, strSavePath, AddressOf _device_Talking, AddressOf _device_DataTransfer)
                                    If isSuccess Then
                                        UpdateRowStatus(appRowStatus.Finish, row, -1, "")

                                    ElseIf _IsCancel Then
                                        UpdateRowStatus(appRowStatus.Cancel, row, -1, "")

                                    Else
                                        UpdateRowStatus(appRowStatus.Failed, row, -1, "")
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            ' Errors are logged for each row, so one failing app does not stop the
                            ' rest of the queue.
                            Common.LogException(ex.ToString(), "thWorkingProc")
                        End Try
                    End If
                End If

                ' Runs after every row, whatever the result. It makes the row's progress buttons
                ' usable again and clears the "Ready to backup" text, which CanUninstallApp
                ' checks.
                CType(row.Cells(_COL_NAME_PROGRESS), tbDataGridViewProgressCellEx).Enabled = True
                row.Cells(_COL_NAME_UNINSTALL).Value = ""
                _uninstingAppId = ""

            Loop

            ' Reached only when the loop ends normally. If an exception escapes to the outer
            ' Catch, _IsWorking stays True and the buttons are not refreshed.
            _IsWorking = False
            DisableOrEnableButtons()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub _device_Talking(ByVal param As TalkingStatusEventArgs)
        Dim row As DataGridViewRow = Nothing
        Dim state As kApplicationStatus

        row = GetAppRowByID(_uninstingAppId)
        If row Is Nothing Then Return

        state = param.State
        ' Archiving reports its own progress value. Any state other than Archiving or Failed is
        ' ignored.
        If state = kApplicationStatus.Archiving Then
            UpdateRowStatus(appRowStatus.Backup, row, param.Current, "")
        ElseIf state = kApplicationStatus.Failed Then
            UpdateRowStatus(appRowStatus.Failed, row, -1, "")
        End If
    End Sub

    Private Sub _device_DataTransfer(ByVal param As DataTransferEventArgs)
        Dim row As DataGridViewRow = Nothing

        row = GetAppRowByID(_uninstingAppId)

        If Not param.Cancel Then
            ' Converts bytes to a percentage, for example 512 of 2048 bytes gives 25. A FileSize
            ' of zero gives 0.
            UpdateRowStatus(appRowStatus.Transfer, row, CInt(IIf(param.FileSize = 0, 0, param.TransSize * 100 / param.FileSize)), "")
        End If

        ' Cancelling works by marking this transfer event, which passes the request back to the
        ' device transfer.
        If _IsCancel Then
            param.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Linear scan that returns the first row whose bundle-ID cell matches, or Nothing if no row
    ''' matches.
    ''' </summary>
    Private Function GetAppRowByID(ByVal appID As String) As DataGridViewRow
        Dim appRow As DataGridViewRow = Nothing

        For Each row As DataGridViewRow In m_dgvDeviceApp.Rows()
            If row.Cells(_COL_NAME_BUNDLE_ID).Value = appID Then
                appRow = row
                Exit For
            End If
        Next

        Return appRow
    End Function

    Private Function HasBackupInfo(ByVal row As DataGridViewRow) As Boolean
        Dim cellArchive As tbDataGridViewCell
        Dim cellProgress As tbDataGridViewProgressCellEx
        Dim cell As tbDataGridViewCell
        Dim canBackup As Boolean

        canBackup = True
        cell = row.Cells(_COL_NAME_EXPORT_PATH)
        cellProgress = row.Cells(_COL_NAME_PROGRESS)
        cellArchive = row.Cells(_COL_NAME_ARCHIVE_TYPE)

        ' A row can be backed up only if its progress cell is enabled, the Backup bit is set in
        ' its button flags, it has an export path, and its archive-type tag is not "Archive"
        ' (compared without case).
        If Not cellProgress.Enabled OrElse (cellProgress.tbCellButtonEnable And CellButtonStyle.Backup) = 0 Then
            canBackup = False
        ElseIf cell.Value = "" Then
            canBackup = False
        ElseIf String.Compare(CStr(cellArchive.Tag), "Archive", True) = 0 Then
            canBackup = False
        End If

        Return canBackup
    End Function

    Private Function CanUninstallApp(ByVal row As DataGridViewRow) As Boolean
        Dim cellArchive As tbDataGridViewCell
        Dim cellProgress As tbDataGridViewProgressCellEx
        Dim cellStatus As tbDataGridViewCell
        Dim canUninstall As Boolean

        canUninstall = True
        cellStatus = row.Cells(_COL_NAME_UNINSTALL)
        cellProgress = row.Cells(_COL_NAME_PROGRESS)
        cellArchive = row.Cells(_COL_NAME_ARCHIVE_TYPE)

        If Not cellProgress.Enabled OrElse (cellProgress.tbCellButtonEnable And CellButtonStyle.Uninstall) = 0 Then
            canUninstall = False
        ElseIf Not String.IsNullOrEmpty(CStr(cellStatus.Value)) Then
            canUninstall = False
        ElseIf String.Compare(CStr(cellArchive.Tag), "Archive", True) = 0 Then
            canUninstall = False
        End If

        Return canUninstall
    End Function

    Private Function IsSpaceNotEnough(ByVal needSize As Long) As Boolean
        Dim isNotEnough As Boolean = False
        Dim deviceFreeSize As Long = 0

        ' Opens its own connection and closes it again on each call. Nothing here stops an
        ' exception from skipping StopSession and Disconnect.
        m_CurDevice.Connect()
        m_CurDevice.SetNeedSession(False)
        deviceFreeSize = m_CurDevice.GetDeviceUsageCapacity(CapacityInfoKey.AmountDataAvailable)

        ' A reported free size of zero or less counts as unknown and allows the backup. For
        ' example, needing 500 with 300 free returns True, while needing 500 with 0 reported
        ' returns False.
        If deviceFreeSize > 0 AndAlso needSize > deviceFreeSize Then
            isNotEnough = True
        End If

        m_CurDevice.StopSession()
        m_CurDevice.Disconnect()

        Return isNotEnough
    End Function

End Class

End Namespace
