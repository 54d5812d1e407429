' Runs queued app removals for a device grid in two ways. UnInstall takes one row and asks for
' backup options through the advance backup dialog. It stores those options in the row's cell tags
' and passes the row to the list overload, which orders rows by grid position, queues them in
' m_backupQueue and starts a background thread unless one is already running. That thread marshals
' backupAndUnInstallCallback onto the UI thread, which drains the queue, archives each app with
' its stored settings and drops successful rows from the grid. UnInstallCallback separately drains
' m_queue, calling the device removal for each row and showing the outcome in its button cell.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits tbBaseGuiForm
    Implements IAppleIntelligenceBackup

    Private m_dataGridView As tbDataGridView
    ''' <summary>
    ''' Taken around each dequeue, both from m_queue and from m_backupQueue.
    ''' </summary>
    Private _lockObject As Object
    ''' <summary>
    ''' Taken when rows are added to m_backupQueue.
    ''' </summary>
    Private _lockObjectQueue As Object
    ''' <summary>
    ''' Rows waiting for direct removal by UnInstallCallback.
    ''' </summary>
    Private m_queue As Queue(Of DataGridViewRow)
    ''' <summary>
    ''' Rows waiting for backup; the list UnInstall fills it and backupAndUnInstallCallback drains
    ''' it.
    ''' </summary>
    Private m_backupQueue As Queue(Of DataGridViewRow)
    ''' <summary>
    ''' A new thread is started only when this one is missing or no longer alive.
    ''' </summary>
    Private m_unInstallWorkThread As Threading.Thread
    ''' <summary>
    ''' Identifier of the app being archived; set for each row and emptied when the backup loop
    ''' ends.
    ''' </summary>
    Private m_CurrentIdentifier As String
    Private m_isResignTool As Boolean
    ''' <summary>
    ''' Keys are identifier and version joined as text; each entry skips one queued row, once.
    ''' </summary>
    Private m_replaceAppList As Dictionary(Of String, String)
    ''' <summary>
    ''' Built on first use and reused for later single-row removals.
    ''' </summary>
    Private m_iPhoneSoftAdvanceBackupForm As iPhoneSoftAdvanceBackupForm
    Private m_messageForm As MessageForm
    Private m_pApp As IApplication
    Private m_Device As iPhoneDevice

#Region "大数据量"
    ''' <summary>
    ''' Drains m_queue until it is empty or the form is disposed, with CanbckApp called with True
    ''' before the loop and False after it. The row's kind column picks the route: an App row goes
    ''' to UninstallApplication, whose message text is shown on failure, and any other kind goes to
    ''' UnInstallPxl. The run ends by reporting the grid's remaining row count.
    ''' </summary>
    Private Sub UnInstallCallback()
        Dim isSuccess As Boolean
        Dim uninstallInfo As String
        Dim info As FileSharingPackageInfo

        Try
            CanbckApp(True, False)

            While m_queue.Count > 0
                If Me.IsDisposed Then Exit While

                Dim drow As DataGridViewRow = Nothing
                SyncLock _lockObject
                    drow = m_queue.Dequeue
                End SyncLock

                Try
                    If Not drow Is Nothing Then
                        Dim UnInstalledButtonCell As tbDataGridViewButtonCell = drow.Cells(COLUMN_ACTIONBUTTON)

                        If m_Device IsNot Nothing Then
                            SetButtonColunmInfo(ActionButtonStatus.Uninstalling, UnInstalledButtonCell, drow, "")

                            uninstallInfo = ""
                            isSuccess = False
                            ' The identifier comes from the package info kept in the data cell's
                            ' tag, not from displayed text.
                            Dim identifier As String = CType(drow.Cells(COLUMN_APPDATA).Tag, FileSharingPackageInfo).Identifier
                            ' Appending an empty string turns a Nothing cell value into text so
                            ' the compare cannot fail; such a row takes the non-App route.
                            If drow.Cells(COLUMN_TYPE).Value & "" = PackageType.App.ToString() Then
                                isSuccess = m_Device.UninstallApplication(identifier, uninstallInfo)
                            Else
                                isSuccess = quameVik.iPhoneDeviceHelper.UnInstallPxl(identifier, m_Device)
                            End If

                            If Not Me.IsDisposed Then
                                drow.Cells(COLUMN_STATUS).Value = ""

                                ' Listeners hear of the removal before the row is taken off the
                                ' grid.
                                If isSuccess Then
                                    info = drow.Cells(COLUMN_APPDATA).Tag
                                    SetButtonColunmInfo(ActionButtonStatus.UnInstalled, UnInstalledButtonCell, drow, "")
                                    RaiseEvent AppUninstalled(info.Identifier, info.Version)
                                    RemoveAppRow(drow)
                                Else
                                    SetButtonColunmInfo(ActionButtonStatus.UnInstallFailed, UnInstalledButtonCell, drow, uninstallInfo)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    Common.Log("iPhoneUnInstallForm,UnInstallCallback:" & ex.ToString)
                    ' Only a removal that did not go through is marked failed (a throw after it
                    ' comes from the AppUninstalled listeners). A row off the grid has no cells.
                    Dim failedCell As tbDataGridViewButtonCell = If(drow Is Nothing OrElse drow.DataGridView Is Nothing, Nothing, TryCast(drow.Cells(COLUMN_ACTIONBUTTON), tbDataGridViewButtonCell))
                    If Not isSuccess AndAlso failedCell IsNot Nothing AndAlso Not Me.IsDisposed Then SetButtonColunmInfo(ActionButtonStatus.UnInstallFailed, failedCell, drow, "")
                End Try
            End While

            CanbckApp(False, False)

            ' Leftover rows, such as those still queued when the form was disposed, are discarded
            ' so a later run starts empty.
            If m_queue.Count > 0 Then m_queue.Clear()

            RaiseEvent ItemCountChanged(m_dataGridView.Rows.Count)
        Catch ex As Exception
            Common.Log("iPhoneUnInstallForm,UnInstallCallback:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes a row on the UI thread; a call from another thread re-enters through Invoke and
    ''' waits. The Contains check makes a second removal of the same row a no-op.
    ''' </summary>
    Private Sub DeleteApp(ByVal gridRow As DataGridViewRow)
        If m_dataGridView.InvokeRequired Then
            m_dataGridView.Invoke(New DeleteApp_pk(AddressOf DeleteApp), gridRow)
        Else
            If m_dataGridView.Rows.Contains(gridRow) Then
                m_dataGridView.Rows.Remove(gridRow)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Single-row entry that stops early if the row cannot be removed, if the backup dialog is not
    ''' closed with OK, or if CheckBackupPath returns an empty path.
    ''' </summary>
    Private Sub UnInstall(ByVal gridRow As DataGridViewRow)
        Dim deleteList As New List(Of DataGridViewRow)
        If CanUnInstallRow(gridRow) = False Then Exit Sub

        Dim info As FileSharingPackageInfo = gridRow.Cells(COLUMN_APPDATA).Tag
        If m_iPhoneSoftAdvanceBackupForm Is Nothing Then
            m_iPhoneSoftAdvanceBackupForm = New iPhoneSoftAdvanceBackupForm(m_pApp, m_Device)
        End If
        With m_iPhoneSoftAdvanceBackupForm
            .LoadData(info, 1, False)
            If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        Dim package As PackageInfo = gridRow.Cells(COLUMN_APPDATA).Tag
        ' The file name depends on the all-records box; CheckBackupPath turns it into the path
        ' used below, and an empty result ends the call.
        Dim backupPath As String = CheckBackupPath(CStr(quameVik.iPhoneDeviceHelper.GetBackupFileName(package, m_iPhoneSoftAdvanceBackupForm.ckbBackAllRecord.Checked)), False)

        If backupPath.Length = 0 Then Exit Sub

        ' An existing file at the target path is removed first; a failed delete is ignored and the
        ' call continues.
        Try
            If File.Exists(backupPath) Then
                File.Delete(backupPath)
            End If
        Catch ex As Exception

        End Try

        ' The settings travel with the row in the UI-object cell tag, where
        ' backupAndUnInstallCallback reads them back; the two flags come from the dialog's
        ' all-records and remove-after-backup boxes.
        gridRow.Cells(COLUMN_UIOBJECT).Tag = New BackupSettings(backupPath, False, m_iPhoneSoftAdvanceBackupForm.ckbBackAllRecord.Checked, m_iPhoneSoftAdvanceBackupForm.ckbRemoveAfterBackup.Checked, False)
        gridRow.Cells(COLUMN_PACKAGEINFO).Tag = package

        deleteList.Add(gridRow)
        UnInstall(deleteList)
    End Sub

    ''' <summary>
    ''' Orders the rows by grid index with an exchange sort so they queue top to bottom: indices 7,
    ''' 2, 5 become 2, 5, 7. The list object itself is reordered, so the caller sees the new order.
    ''' </summary>
    Private Sub UnInstall(ByRef list As List(Of DataGridViewRow))
        If list Is Nothing Then Exit Sub

        Dim row As DataGridViewRow = Nothing
        For i As Integer = 0 To list.Count - 2
            For j As Integer = i + 1 To list.Count - 1
                If list(i).Index > list(j).Index Then
                    row = list(i)
                    list(i) = list(j)
                    list(j) = row
                End If
            Next
        Next

        For Each item As DataGridViewRow In list
            Dim buttonCell As tbDataGridViewButtonCell = item.Cells(COLUMN_ACTIONBUTTON)
            ' A row without a button cell is queued without the CanUnInstallRow check; a row
            ' already waiting is not added twice.
            If buttonCell Is Nothing OrElse CanUnInstallRow(item) Then
                SetBackupStatus(UnInstallStatus.Waiting, item, -1, "")
                SyncLock _lockObjectQueue
                    If m_backupQueue.Contains(item) = False Then
                        m_backupQueue.Enqueue(item)
                    End If
                End SyncLock
            End If
        Next

        ' A live worker is still draining m_backupQueue, and its loop rereads the count each pass,
        ' so no second thread is started.
        If m_unInstallWorkThread IsNot Nothing AndAlso m_unInstallWorkThread.IsAlive Then Exit Sub

        m_unInstallWorkThread = New Threading.Thread(AddressOf backupAndUnInstallCallback)
        With m_unInstallWorkThread
            .IsBackground = True
            .Start()
        End With
    End Sub

    ''' <summary>
    ''' The worker thread only calls Invoke, so the whole drain runs on the UI thread while the
    ''' worker waits. That lets dialogs and grid cells be used directly, and it keeps the thread
    ''' alive for the IsAlive check in UnInstall.
    ''' </summary>
    Private Sub backupAndUnInstallCallback()
        If Me.InvokeRequired Then
            Me.Invoke(New BackupAndUnInstallCallbackHandler(AddressOf backupAndUnInstallCallback))
            Exit Sub
        End If
        Try
            Dim isSkip As Boolean = False
            ' Both values live outside the loop: once the no-prompt box is ticked, isSkip stays
            ' True and later rows reuse the last answer in operate without showing the dialog.
            Dim operate As FileOperate = FileOperate.None

            While m_backupQueue.Count > 0
                If Me.IsDisposed Then Exit While

                If m_Device Is Nothing Then Exit While

                Dim dataGridViewRow As DataGridViewRow = Nothing

                SyncLock _lockObject
                    dataGridViewRow = m_backupQueue.Dequeue
                End SyncLock

                If dataGridViewRow IsNot Nothing Then
                    Dim info As FileSharingPackageInfo = dataGridViewRow.Cells(COLUMN_APPDATA).Tag

                    ' A matching key is removed as it is used, so it skips only one pass of that
                    ' identifier and version.
                    If m_replaceAppList.ContainsKey(info.Identifier & info.Version) Then
                        m_replaceAppList.Remove(info.Identifier & info.Version)

                        SetBackupStatus(UnInstallStatus.Skipped, dataGridViewRow, -1, "")
                    Else
                        SetBackupStatus(UnInstallStatus.Backuping, dataGridViewRow, -1, "")
                        Dim uiObj As BackupSettings = dataGridViewRow.Cells(COLUMN_UIOBJECT).Tag

                        If Common.IsExistFile(uiObj.GetPath) AndAlso isSkip = False Then
                            If m_messageForm Is Nothing Then m_messageForm = New MessageForm(m_pApp)
                            m_messageForm.SetInfo(uiObj.BackupFile)
                            m_messageForm.ShowDialog()
                            operate = m_messageForm.Operate
                            isSkip = m_messageForm.cbxUnPrompt.Checked
                        End If

                        ' Cancel and Skip both leave the row in the grid with its button enabled
                        ' again.
                        If operate = FileOperate.Cancel OrElse operate = FileOperate.Skip Then
                            SetBackupStatus(UnInstallStatus.Skipped, dataGridViewRow, -1, "")
                            DirectCast(dataGridViewRow.Cells(COLUMN_ACTIONBUTTON), tbDataGridViewButtonCell).Enabled = True
                        Else
                            ' For replace, the old backup file is deleted first, ignoring any
                            ' error.
                            If operate = FileOperate.CopyAndReplace Then
                                Try
                                    File.Delete(uiObj.BackupFile)
                                Catch
                                End Try
                            End If

                            Dim isSuccess As Boolean = True

                            Dim backupPath As String = ""
                            Try
                                m_CurrentIdentifier = CType(info, PackageInfo).Identifier
                                m_isResignTool = False
                                Dim size As Long = quameVik.iPhoneDeviceHelper.GetPackageSize(info)

                                ' For a resign package, size is app disk usage plus document disk
                                ' usage, so 40 and 12 give 52.
                                If uiObj.IsInstallResignPackage Then size = info.AppDiskUsage + info.AppDocomentDiskUsage
                                ' On this path isSuccess is still True, so at ends the row is
                                ' still removed unless the settings mark an IPA.
                                If IsSizeInvalid(size) Then
                                    SetBackupStatus(UnInstallStatus.NoData, dataGridViewRow, -1, "")
                                    GoTo ends
                                End If
                                Dim backupName As String = OnAppBackup(uiObj.GetPath, uiObj)
                                Try
                                    backupPath = m_Device.GetInstallResigntoolPath(CType(info, PackageInfo).Identifier)
                                    ' When IsInstallResigntool accepts the path, no archive is
                                    ' made and isSuccess stays True.
                                    If Not m_Device.IsInstallResigntool(backupPath) Then
                                        Dim type As kArchiveType = kArchiveType.InstallerApp
                                        If uiObj.IsInstallResignPackage Then
                                            type = kArchiveType.iPA
                                        End If
                                        isSuccess = m_Device.ArchiveApplication(CType(info, PackageInfo).Identifier,
                                                                               type, uiObj.GetPackageName, backupName, AddressOf OnTalkingStatusChangedEventHandler, AddressOf OnDataTransferProgressChangedEventHandler)
                                        ' Archived is set whatever ArchiveApplication returned; a
                                        ' False result is replaced by Failed just below.
                                        SetBackupStatus(UnInstallStatus.Archived, dataGridViewRow, -1, "")
                                    End If
                                Catch ex As Exception
                                    Common.Log(ex.ToString)
                                    isSuccess = False
                                End Try

                                If isSuccess = False Then
                                    SetBackupStatus(UnInstallStatus.Failed, dataGridViewRow, -1, "")
                                    GoTo ends
                                End If
                                SetBackupStatus(UnInstallStatus.Succeed, dataGridViewRow, -1, "")
                            Catch ex As Exception
                                Common.Log(ex.ToString)
                                isSuccess = False
                            End Try
ends:
                            ' Every route past the skip check ends here, re-enabling the button
                            ' and clearing the status text.
                            DirectCast(dataGridViewRow.Cells(COLUMN_ACTIONBUTTON), tbDataGridViewButtonCell).Enabled = True

                            dataGridViewRow.Cells(COLUMN_STATUS).Value = ""

                            ' Only a successful row whose settings are not an IPA leaves the grid;
                            ' DeleteApp removes it directly because this code already runs on the
                            ' UI thread.
                            If isSuccess = True AndAlso IsIPA(uiObj) = False Then
                                DeleteApp(dataGridViewRow)
                            End If
                        End If
                    End If
                End If
            End While

            ' When the loop ends, the current identifier is cleared and listeners get a Ready
            ' event with an empty name and zero.
            m_CurrentIdentifier = ""
            OnIntelligenceBackuped(New IntelligenceBackupEventArgs("", 0, IntelligenceBackupStatus.Ready))
        Catch ex As Exception
            Common.Log("iPhoneBackupFrom,unInstallCallback1:" & ex.ToString)
        End Try

    End Sub
End Class
End Namespace
