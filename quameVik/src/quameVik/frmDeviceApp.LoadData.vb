' Code-behind for the device application list form: it responds to the per-row buttons in the
' grid, shows tooltips over them, keeps the action buttons laid out, accepts dropped install files
' and starts the background load of the app list. Button clicks turn one grid row into a one-item
' list and pass it to the same backup, uninstall or install calls used for batches. Each row's Tag
' carries its package info. Its "Backup" and "BackupPath" cells record where that row's backup was
' written. Cancelling an action is recorded in shared lists keyed by identifier plus version, or
' in a flag for the app currently being processed.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    Private app As IApplication
    Private dgvwAppList As tbDataGridViewEx
    Private device As iPhoneDevice
    ''' <summary>
    ''' The thread that runs RefreshApps; LoadData replaces it on each call.
    ''' </summary>
    Private threadLoadData As Thread
    ''' <summary>
    ''' Rows waiting for the install side; Cancel on a row showing the removing label only acts if
    ''' the row is still in this queue.
    ''' </summary>
    Private packagesToInstall As Generic.Queue(Of DataGridViewRow)
    Private packagesToUnInstall As Generic.Queue(Of DataGridViewRow)
    ''' <summary>
    ''' Holds identifier+version keys of cancelled backup rows; the key for identifier "a.b" and
    ''' version "2.0" is "a.b2.0".
    ''' </summary>
    Private listIdentifyInstalled As List(Of String)
    ''' <summary>
    ''' Compared with a row's Identifier when its backup is cancelled, to tell whether that row is
    ''' the one being processed now.
    ''' </summary>
    Private sCurrentAppIdentifier As String
    Private listInstalledList As List(Of String)
    ''' <summary>
    ''' Set when Cancel hits the app that is being processed instead of one still queued.
    ''' </summary>
    Private bHasCancelThread As Boolean
    Private currentBackupFrom As frmDeviceAppBackup
    Private m_installHelper As iPhoneInstallHelper

    Private Sub OpenFileSharingForm(ByVal pkgInfo As Welmero.CoreFoundation.FileSharingPackageInfo)
        Try
            Dim frmFileShare As New frmFile(m_appPackage, m_CurDevice, FileFormType.FileSharingApp, pkgInfo)
            Dim parent As Form = m_appPackage
            frmFileShare.StartPosition = FormStartPosition.Manual
            ' With a fixed size, the child is the parent minus 100 by 85 and sits 50 in and 75
            ' down, leaving 50 px on each side and 10 px at the bottom.
            If frmFileShare.tbAutoSetFormSize = False Then
                frmFileShare.Size = New Size(parent.Width - 100, parent.Height - 85)
                frmFileShare.Location = New Point(parent.Left + 50, parent.Top + 75)
            Else
                ' Auto-sized forms are centred horizontally. For a 600 px parent, a 560 px form
                ' fails the +20 test (580) but passes the +65 test (625), so it is bottom-aligned
                ' 40 px below the parent's top.
                If frmFileShare.Height + 20 >= parent.Height Then
                    frmFileShare.Location = New Point(parent.Left + (parent.Width - frmFileShare.Width) / 2, parent.Top + 20)
                ElseIf frmFileShare.Height + 65 >= parent.Height Then
                    frmFileShare.Location = New Point(parent.Left + (parent.Width - frmFileShare.Width) / 2, parent.Bottom - frmFileShare.Height)
                Else
                    frmFileShare.Location = New Point(parent.Left + (parent.Width - frmFileShare.Width) / 2, parent.Top + (parent.Height - frmFileShare.Height) / 2)
                End If
            End If
            frmFileShare.Show(m_appPackage)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles one button inside one grid row; the clicked row comes from the event's cell index
    ''' and its Tag gives the package.
    ''' </summary>
    Private Sub app_CellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Try
            Dim row As DataGridViewRow = m_dgvDeviceApp.Rows(e.Cell.RowIndex)

            Select Case e.CellButton
                Case CellButtonStyle.Backup
                    If Not HasBackupInfo(row) Then Return
                    Dim pkgInfo As Welmero.CoreFoundation.FileSharingPackageInfo = CType(row.Tag, Welmero.CoreFoundation.FileSharingPackageInfo)
                    ' An empty folder string means no backup was made, so nothing is recorded or
                    ' started.
                    Dim sFolder As String = FileSharingBackup(pkgInfo, 1, False)
                    If sFolder.Length > 0 Then
                        Dim sBackupFile As String = IO.Path.Combine(sFolder, GetBackupFileName(pkgInfo, m_frmBackup.ckbBackAllRecord.Checked))
                        ' The chosen "all records" setting is stored with the path so the row
                        ' keeps both, and BackupPath is set to the file itself, not the folder.
                        row.Cells("Backup").Tag = New BackupInfo(sBackupFile, m_frmBackup.ckbBackAllRecord.Checked)
                        row.Cells("BackupPath").Value = sBackupFile
                        Dim rows As New List(Of DataGridViewRow)
                        rows.Add(row)
                        StartBackupApps(rows)
                    End If

                Case CellButtonStyle.Uninstall
                    Dim message As String = String.Format(Language.GetString("确定取消安装$1吗？"), m_dgvDeviceApp.Rows(e.Cell.RowIndex).Cells("ApplicationName").Value)
                    Dim result As DialogResult = tbMessageBox.Show(m_appPackage, message, Language.GetString("系统提示"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
                    If result = Windows.Forms.DialogResult.OK Then
                        Dim rows As New List(Of DataGridViewRow)
                        rows.Add(row)
                        UnInstallApps(rows)
                    End If

                Case CellButtonStyle.Cancel
                    ' Which operation is cancelled depends on the status text currently shown in
                    ' the row's action-result column.
                    Dim sCellValue As String = row.Cells(DataGridViewButtonCellEx.ActionResultColName).Value & ""
                    Select Case sCellValue
                        Case DataGridViewButtonCellEx.InstallingLabel
                            m_Bpinstall.CancelInstallApp(CType(row.Tag, Welmero.CoreFoundation.PackageInfo))
                        Case DataGridViewButtonCellEx.RemovingLabel
                            Dim pkgInfo As Welmero.CoreFoundation.FileSharingPackageInfo = CType(row.Tag, Welmero.CoreFoundation.FileSharingPackageInfo)
                            ' The identifier+version key is added once; a row already recorded or
                            ' no longer queued is left unchanged.
                            If packagesToInstall.Contains(row) AndAlso Not listInstalledList.Contains(pkgInfo.Identifier & pkgInfo.Version) Then
                                listInstalledList.Add(pkgInfo.Identifier & pkgInfo.Version)
                                SetInstallStatus(row, "")
                            End If
                        Case frmInstallAppBackup.BackupLabel
                            Dim pkgInfo As Welmero.CoreFoundation.FileSharingPackageInfo = CType(row.Tag, Welmero.CoreFoundation.FileSharingPackageInfo)
                            ' A row still queued is recorded and its status reset; otherwise, if
                            ' it is the app in progress, only the flag is raised.
                            If packagesToUnInstall.Contains(row) AndAlso Not listIdentifyInstalled.Contains(pkgInfo.Identifier & pkgInfo.Version) Then
                                listIdentifyInstalled.Add(pkgInfo.Identifier & pkgInfo.Version)
                                SetStatus(row, -1, "")
                            ElseIf sCurrentAppIdentifier = pkgInfo.Identifier Then
                                bHasCancelThread = True
                            End If
                            Dim cell As tbDataGridViewProgressCellEx = row.Cells("Progress")
                    End Select

                Case CellButtonStyle.BackupFolder
                    Dim sFolder As String = row.Cells("BackupPath").Value
                    ' File.Exists is used because BackupPath holds the backup file written above,
                    ' which is then shown in Explorer.
                    If Not String.IsNullOrEmpty(sFolder) AndAlso IO.File.Exists(sFolder) Then
                        Common.OpenExplorer(sFolder)
                    Else
                        tbMessageBox.Show(Me, Language.GetString("系统未有任何该应用的备份信息。"), Language.GetString("提 示"), MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If

                Case CellButtonStyle.Reinstall
                    Dim packageInfo2 As Welmero.CoreFoundation.PackageInfo = CType(m_dgvDeviceApp.Rows(e.Cell.RowIndex).Tag, Welmero.CoreFoundation.PackageInfo)
                    If packageInfo2 Is Nothing Then Return
                    Dim pinfo As New List(Of PackageInfo)
                    pinfo.Add(packageInfo2)
                    ' The row shows the waiting label before the install call starts.
                    m_dgvDeviceApp.Rows(e.Cell.RowIndex).Cells(DataGridViewButtonCellEx.ActionResultColName).Value = DataGridViewButtonCellEx.WaitingForInstallLabel
                    m_Bpinstall.InstallApplication(pinfo, False)

                Case CellButtonStyle.Failed
                    ' The help address is formatted with the current language name so the page
                    ' matches the UI language.
                    Dim strOpenPath As String = String.Format(WebUrl.InstallFailedUrl, Language.CurrentLanguage.LangName)
                    Common.OpenExplorer(strOpenPath)

                Case CellButtonStyle.Document
                    Dim pfi As Welmero.CoreFoundation.FileSharingPackageInfo = CType(m_dgvDeviceApp.Rows(e.Cell.RowIndex).Tag, Welmero.CoreFoundation.FileSharingPackageInfo)
                    If pfi Is Nothing Then Return
                    OpenFileSharingForm(pfi)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub app_CellMouseEnter(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Try
            Dim row As DataGridViewRow = m_dgvDeviceApp.Rows(e.Cell.RowIndex)
            Dim ptMouse As Point = MousePosition
            Dim ptClient As Point = Me.PointToClient(ptMouse)
            ' The tooltip appears 10 px right of and below the cursor, in this form's client
            ' coordinates.
            Dim ptTip As New Point(ptClient.X + 10, ptClient.Y + 10)
            Dim sTip As String = CStr(row.Cells("ApplicationName").Value)
            Select Case e.CellButton
                ' Backup and Uninstall return without showing or hiding any tooltip, so whatever
                ' tooltip is already up stays.
                Case CellButtonStyle.Backup, CellButtonStyle.Uninstall
                    Return
                Case CellButtonStyle.Cancel
                    tipDgvCell.Show(Language.GetString("Cancel"), Me, ptTip)
                Case CellButtonStyle.BackupFolder
                    tipDgvCell.Show(Language.GetString("打开文件所在位置"), Me, ptTip)
                Case CellButtonStyle.None
                    tipDgvCell.Hide(Me)
                Case CellButtonStyle.Document
                    tipDgvCell.Show("Open documents", Me, ptTip)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnInstall_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstall.SizeChanged
        ' Install, Uninstall and Backup run left to right from x=10 with 10 px gaps. An 80 px
        ' Install puts Uninstall at x=100.
        btnInstall.Location = New Point(10, Me.btnUninstall.Top)
        btnUninstall.Location = New Point(btnInstall.Right + 10, btnInstall.Top)
        btnBackup.Location = New Point(btnUninstall.Right + 10, btnBackup.Top)
    End Sub

    Private Sub btnRepair_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepair.Resize
        ' Keeps Repair 5 px left of Refresh, on Install's row.
        Me.btnRepair.Location = New Point(Me.btnRefresh.Left - Me.btnRepair.Width - 5, Me.btnInstall.Top)
    End Sub

    Private Sub dgvwAppList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only file drops are accepted; for any other data the drop effect is not changed here.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub dgvwAppList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim strFiles() As String
        strFiles = e.Data.GetData(DataFormats.FileDrop)
        Dim clsts As New List(Of String)
        ' Extensions are matched case-insensitively. Files that are not .ipa or .app.zip are
        ' dropped from the list quietly when at least one valid file is present.
        For Each strFile As String In strFiles
            If strFile.ToLower.EndsWith(".ipa") Then
                clsts.Add(strFile)
            ElseIf strFile.ToLower.EndsWith(".app.zip") Then
                clsts.Add(strFile)
            End If
        Next
        If clsts.Count > 0 Then
            ' All valid files go to the installer in one call.
            m_Bpinstall.InstallApplication(clsts, False, False)
        Else
            tbMessageBox.Show(Me, Language.GetString("请拖放合法的应用文件。(.ipa, .appzip)"), Language.GetString("系统提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

    End Sub

    Private Sub DeleteAllApplicationsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmUninstall.Click
        UninstallSelectedApps()
    End Sub

    ''' <summary>
    ''' Starts a fresh load of the app list on a background thread; bRefresh is passed through to
    ''' RefreshApps.
    ''' </summary>
    Private Sub LoadData(ByVal bRefresh As Boolean)
        Try
            ' A load still running is aborted first so two loads never run at once; errors from
            ' this step are ignored.
            If threadLoadData IsNot Nothing Then
                If threadLoadData.ThreadState <> ThreadState.Stopped Then
                    threadLoadData.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
        threadLoadData = New Thread(AddressOf RefreshApps)
        With threadLoadData
            ' As a background thread it does not keep the process alive when the form's app exits.
            .IsBackground = True
            .Start(bRefresh)
        End With
    End Sub

End Class
End Namespace
