' Handlers for a device's installed-app grid: uninstall by toolbar or per-row button, batch backup
' through a reusable dialog, export of package identifiers to XML, and toolbar layout. Both
' uninstall paths confirm with the user and funnel rows into SubmitEvent. SubmitEvent orders the
' rows by grid index, marks them waiting and enqueues them under mLockObj into mQueueRows. It then
' starts the UnInstallThread worker only when none is still alive. Backup attaches a
' BackupSettings object to each chosen row's colunCheck Tag before handing the rows to
' ProcessSelectedRows.
Imports PkgInstaller.PkgInstaller
Imports System.ComponentModel
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits tbBaseGuiForm
    Implements IAppleIntelligenceBackup

    ''' <summary>
    ''' Uninstalls the current selection after a Yes/No prompt whose default button is No.
    ''' </summary>
    Private Sub OnUnInstallClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.dgvUnInstall.SelectedRows Is Nothing Then
            Return
        End If

        Dim intSelectRowCount As Integer
        Dim strConfirm As String
        Dim drRow As DataGridViewRow

        intSelectRowCount = Me.dgvUnInstall.SelectedRows.Count
        If intSelectRowCount <= 0 Then
            Common.ShowMessageBox(Language.GetString("Welmero.CoreFoundation.Common.TiShi"), Language.GetString("UninstallForm.qingxunzeyaoweizaoshanchu"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' IIf evaluates both format calls whatever the count, which works because the count check
        ' above guarantees SelectedRows(0) exists; appending "" turns a Nothing app name into an
        ' empty string.
        strConfirm = CStr(IIf(intSelectRowCount = 1, String.Format(Language.GetString("UninstallForm.shifou_weizaoshan_de_danxiang"), Me.dgvUnInstall.SelectedRows(0).Cells("colAppName").Value & ""), String.Format(Language.GetString("UninstallForm.shifou_weizaoshan_ge_xiangmu"))))

        If Common.ShowMessageBox(strConfirm, Language.GetString("Welmero.CoreFoundation.Common.tishi"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Return
        End If

        Dim lstSelectedRows As New List(Of DataGridViewRow)
        ' Rows whose uninstall button is disabled are dropped, so confirming over only such rows
        ' submits nothing.
        For Each drRow In Me.dgvUnInstall.SelectedRows
            Dim btn As tbDataGridViewButtonCell = CType(drRow.Cells("colUnInstall"), tbDataGridViewButtonCell)
            If btn.Enabled Then
                lstSelectedRows.Add(drRow)
            End If
        Next

        If lstSelectedRows.Count > 0 Then
            SubmitEvent(lstSelectedRows)
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on a row's uninstall or operate cell; header clicks (RowIndex -1) are
    ''' ignored.
    ''' </summary>
    Private Sub dgvUnInstall_CellButtonClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim button As tbDataGridViewButtonCell
        Dim strConfirm As String
        Dim lstUnNewsSelectedRows As List(Of DataGridViewRow)

        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)
            If dgv Is Nothing Then
                Exit Sub
            End If
            If e.RowIndex = -1 Then
                Exit Sub
            End If

            Select Case dgv.Columns(e.ColumnIndex).Name
                Case "colUnInstall"
                    button = CType(dgv.Rows(e.RowIndex).Cells("colUnInstall"), tbDataGridViewButtonCell)

                    ' A disabled button means the row is not offered for uninstall, so the click
                    ' does nothing.
                    If Not button.Enabled Then
                        Exit Sub
                    End If

                    strConfirm = String.Format(Language.GetString("UninstallForm.shifou_weizaoshan_de_danxiang"), CStr(dgv.Rows(e.RowIndex).Cells("colAppName").Value))

                    ' Only an explicit Yes continues; closing the box counts as No.
                    If MessageBox.Show(strConfirm, Language.GetString("Welmero.CoreFoundation.Common.tishi"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If

                    ' A single-row list reuses the same queueing path as the toolbar button.
                    lstUnNewsSelectedRows = New List(Of DataGridViewRow)
                    lstUnNewsSelectedRows.Add(dgv.Rows(e.RowIndex))
                    SubmitEvent(lstUnNewsSelectedRows)
                Case "colOperate"
                    Dim row As DataGridViewRow = dgv.Rows(e.RowIndex)
                    Me.OperateRow(row)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub backMSIBackup_Click(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.uninstallAllApps(True)
    End Sub

    ''' <summary>
    ''' Backs up the selected rows that pass CheckCanBackup, using options chosen in the advanced
    ''' backup dialog.
    ''' </summary>
    Private Shadows Sub OnConnectToDevice(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DataGridViewRow
        Dim lstSelectedRows As Generic.List(Of DataGridViewRow)
        Dim pack As FileSharingPackageInfo
        Dim selectedRowCount As Integer
        Dim tmp As String

        If Me.dgvUnInstall.SelectedRows Is Nothing Then
            Return
        End If

        selectedRowCount = Me.dgvUnInstall.SelectedRows.Count
        If selectedRowCount <= 0 Then
            MessageBox.Show(Language.GetString("MessageBox.179"), Language.GetString("MessageBox.error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        lstSelectedRows = New List(Of DataGridViewRow)
        For Each item In Me.dgvUnInstall.SelectedRows
            ' Rows that cannot be backed up are dropped silently; if none remain, no dialog is
            ' shown.
            If Me.CheckCanBackup(item) Then
                lstSelectedRows.Add(item)
            End If
        Next

        If lstSelectedRows.Count <= 0 Then
            Return
        End If

        ' The dialog receives only the first row's package info, plus the total number of rows.
        Dim firstRow As DataGridViewRow = lstSelectedRows(0)
        pack = CType(firstRow.Cells("colName").Tag, FileSharingPackageInfo)

        ' The dialog is created once and reused; OnClosing closes it together with this form.
        If mAdvanceBackupForm Is Nothing Then
            ' 创建备份程序窗口
            mAdvanceBackupForm = New iPhoneSoftAdvanceBackupForm(mApplication, mDevice)
        End If

        ' 显示备份程序窗口
        With mAdvanceBackupForm
            .LoadData(pack, lstSelectedRows.Count, True)
            If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return
            End If
        End With

        ' An empty folder ends the operation even after the user confirmed the dialog.
        tmp = Me.GetBackupFolder()
        If Len(tmp) = 0 Then
            Return
        End If

        For Each item In lstSelectedRows
            Dim pkg As PackageInfo = CType(item.Cells("colBundleIdentifier").Tag, PackageInfo)

            ' The folder and file name are joined as plain strings with no separator added. The
            ' settings carry True, the back-up-all-records flag, the remove-after-backup flag and
            ' False, in that order.
            item.Cells("colunCheck").Tag = New BackupSettings(tmp & CStr(Me.GetBackupFileName(pkg, mAdvanceBackupForm.ckbBackAllRecord.Checked)),
                                                                  True, mAdvanceBackupForm.ckbBackAllRecord.Checked,
                                                                  mAdvanceBackupForm.ckbRemoveAfterBackup.Checked, False)
        Next
        Me.ProcessSelectedRows(lstSelectedRows)
    End Sub

    ''' <summary>
    ''' The base handler runs first, then the shared backup dialog is closed so it does not outlive
    ''' this form.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        If Not mAdvanceBackupForm Is Nothing Then
            mAdvanceBackupForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the identifiers of every row in the grid to an XML file the user picks, after
    ''' offering a default name.
    ''' </summary>
    Private Sub Configuration_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As SaveFileDialog
        Dim path As String
        Dim listPkgName As List(Of String)

        If dgvUnInstall.Rows.Count = 0 Then
            Common.ShowMessageBox("Welmero.CoreFoundation.Common.tishi", Language.GetString("MessageBox.159"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            path = ""
            dialog = New SaveFileDialog
            ' With "xml" this yields the filter "xml|*.xml".
            dialog.Filter = String.Format("{0}|*.{0}", "xml")
            ' The default file name is the device product type plus ".xml".
            dialog.FileName = String.Format("{0}.xml", Me.mDevice.DeviceProductType)
            If dialog.ShowDialog() = DialogResult.OK Then
                path = Common.ReplaceWinIllegalPath(dialog.FileName)
                listPkgName = New List(Of String)
                ' Every row is cast to tbDataGridViewRow and its colName Tag to
                ' FileSharingPackageInfo. DoEvents keeps the window responsive during long lists.
                For Each row As tbDataGridViewRow In Me.dgvUnInstall.Rows
                    Dim file As FileSharingPackageInfo = CType((row.Cells("colName").Tag), FileSharingPackageInfo)
                    listPkgName.Add(CStr(file.Identifier))
                    System.Windows.Forms.Application.DoEvents()
                Next

                If listPkgName.Count > 0 Then
                    iPhoneSoftXmlManager.MakeXmlFromList(listPkgName, path)
                    TipsForm.Instanse.ShowForm(String.Format("MessageBox.180", listPkgName.Count))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-lays out the toolbar when the uninstall button resizes, keeping 5-pixel gaps.
    ''' </summary>
    Private Sub Me_ButtonsLoc_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnInstall.SizeChanged
        ' Refresh is pinned to the right edge: a client width of 800 and a button width of 80 give
        ' x = 715.
        Me.btnRefresh.Location = New Point(Me.ClientSize.Width - Me.btnRefresh.Width - 5, Me.btnRefresh.Location.Y)
        Me.btnBackup.Location = New Point(Me.btnUnInstall.Right + 5, Me.btnBackup.Location.Y)
        ' The backup-list button is only repositioned while it is shown.
        If Me.btnBackupList.Visible Then
            Me.btnBackupList.Location = New Point(Me.btnBackup.Right + 5, Me.btnBackupList.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Queues rows for uninstall and makes sure a worker thread is running to process them.
    ''' </summary>
    Private Sub SubmitEvent(ByVal lstRows As List(Of DataGridViewRow))
        Dim rowTemp As DataGridViewRow
        Dim i, j As Integer
        Dim btn As tbDataGridViewButtonCell
        Dim cellStatus As DataGridViewCell

        If lstRows Is Nothing Then
            Return
        End If

        rowTemp = Nothing
        ' Exchange sort by grid Index, so rows are queued in on-screen order whatever order the
        ' selection gave; for example, indices 5, 2, 7 become 2, 5, 7.
        For i = 0 To lstRows.Count - 2
            For j = i + 1 To lstRows.Count - 1
                If lstRows(i).Index > lstRows(j).Index Then
                    rowTemp = lstRows(i)
                    lstRows(i) = lstRows(j)
                    lstRows(j) = rowTemp
                End If
            Next
        Next

        For Each row As DataGridViewRow In lstRows
            ' The status cell is set to "Waiting" before the enabled check below, so skipped rows
            ' get this text too.
            cellStatus = row.Cells("colStatus")
            cellStatus.Value = "Waiting"
            btn = CType(row.Cells("colUnInstall"), tbDataGridViewButtonCell)
            If btn IsNot Nothing Then
                ' Rows with a disabled button are neither marked by SetRowStatus nor queued.
                If Not btn.Enabled Then
                    Continue For
                End If
                Me.SetRowStatus(UnInstallStatus.Waiting, btn, row, "")
            End If

            ' The lock is shared with the worker through mQueueRows; Contains prevents a row from
            ' being queued twice.
            SyncLock Me.mLockObj
                If Not Me.mQueueRows.Contains(row) Then
                    Me.mQueueRows.Enqueue(row)
                End If
            End SyncLock
        Next

        ' Any thread state other than Stopped counts as alive, so the rows just queued are left in
        ' the shared queue for the existing thread.
        If Me.mThreadUnInstall IsNot Nothing AndAlso Me.mThreadUnInstall.ThreadState <> System.Threading.ThreadState.Stopped Then
            Return
        End If

        Me.mThreadUnInstall = New Thread(AddressOf Me.UnInstallThread)
        With Me.mThreadUnInstall
            ' A background thread does not keep the process running after the last foreground
            ' thread ends.
            .IsBackground = True
            .Start()
        End With
    End Sub

    Private dgvUnInstall As tbDataGridView
    ''' <summary>
    ''' Guards every read and write of mQueueRows.
    ''' </summary>
    Private mLockObj As Object
    ''' <summary>
    ''' Rows waiting for uninstall, filled by SubmitEvent.
    ''' </summary>
    Private mQueueRows As Queue(Of DataGridViewRow)
    ''' <summary>
    ''' The current worker thread; it is replaced only after it has stopped.
    ''' </summary>
    Private mThreadUnInstall As Thread
    ''' <summary>
    ''' Created on first backup and reused by later backups.
    ''' </summary>
    Private mAdvanceBackupForm As iPhoneSoftAdvanceBackupForm

End Class
End Namespace
