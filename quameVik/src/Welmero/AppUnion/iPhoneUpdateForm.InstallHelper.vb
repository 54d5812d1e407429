' Drives the per-row state of an app update grid. The status handler turns each download,
' authorization, transfer and install state into a label and flags on the row's result button and
' progress cell, and it drops a row once its install succeeds. A click on an enabled result cell
' either starts a download at once, when the row has one update choice, or opens a context menu of
' choices. Picking a menu item routes that choice into downloadAppFromList. CurrentInstallApps,
' the grid and the device identifier are shared by these paths, and the result button's Enabled
' flag decides whether a click is acted on.
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Collect
Imports PkgInstaller
Imports Welmero.Device
Imports Welmero.Components
Namespace Welmero.AppUnion
#Region "差异应用升级"
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Grid holding one row per app; rows are cleared on list reload and removed one by one on
    ''' successful install.
    ''' </summary>
    Dim _uIDataGridView As tbDataGridView
    ''' <summary>
    ''' Created on the first click that offers several choices, then reused; its items are rebuilt
    ''' on every such click.
    ''' </summary>
    Dim ReplaceinstallContextMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Keyed by the value of the row's identifier column; the entry is removed when that row's
    ''' install succeeds.
    ''' </summary>
    Dim CurrentInstallApps As Dictionary(Of String, UpdateAppData.RowData)
    ''' <summary>
    ''' Reset to False on every list reload.
    ''' </summary>
    Dim sortOrderAscending As Boolean
    ''' <summary>
    ''' Supplies the language strings for the menu header item.
    ''' </summary>
    Dim moApp As IApplication
    ''' <summary>
    ''' Its Identifier scopes the install-task deletions in MultiThreadDownloadDB to this device.
    ''' </summary>
    Dim _device As iPhoneDevice
    ''' <summary>
    ''' Maps one status onto the row's result button and progress cell. A Nothing row is ignored.
    ''' The argument args is read only for InstallUnSucceed, Transfering, Installing and
    ''' InstallSucceed.
    ''' </summary>
    Private Sub _registerInstallapphelper(ByVal state As Status, ByVal row As DataGridViewRow, Optional ByVal args As InstallArgs = Nothing)
        ' Every branch below reads cells of the row, so a missing row simply ends the call.
        If row Is Nothing Then Exit Sub
        ' Both cells are found by column name, so each status branch updates the same button and
        ' progress pair of this row.
        Dim _InstallResultButton As tbDataGridViewButtonCell = row.Cells(tbInstallResultCol.Name)
        Dim _processbar As tbDataGridViewProgressCell = row.Cells(tbOperationCol.Name)
        Dim packageName As String
        Select Case state
            Case Status.DownloadFailed
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                _InstallResultButton.tbIsShowAlayse = False
                _InstallResultButton.Value = Language.GetString("DownloadFailed")
                ' Formatting with an empty argument leaves the tip's placeholder blank.
                _processbar.tbInstallFailedText = String.Format(Language.GetString("download_failed_tip"), "")
            ' A normal row gets the same display as a finished download.
            Case Status.DownloadSucceed, Status.Nomal
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                _InstallResultButton.tbIsShowAlayse = False
                _InstallResultButton.Value = Language.GetString("DownloadSucceed")
                SetCellEnable(_processbar, False)
            ' Reads args.ErrorMsg and args.FailFilePath, so args must be supplied for this status.
            Case Status.InstallUnSucceed
                _InstallResultButton.Value = Language.GetString("uninstall")
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                SetButtonCellEnable(_InstallResultButton, False)
                SetCellEnable(_processbar, False)
                _processbar.tbInstallFailedText = args.ErrorMsg
                ' Deletes the stored install task for the failed file on this device.
                MultiThreadDownloadDB.GetInstance.Delete_InstallTask(args.FailFilePath, _device.Identifier)
            Case Status.DownloadDeleted
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                _InstallResultButton.tbIsShowAlayse = False
                _InstallResultButton.Value = Language.GetString("downdeleted")
                _processbar.tbIsWaiting = False
            Case Status.CheckFamilyUnPass
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                _InstallResultButton.tbIsShowAlayse = False
                _InstallResultButton.Value = Language.GetString("family_unpass")
                _processbar.tbInstallFailedText = Language.GetString("family_unpass_tip")
            Case Status.DownloadCancel
                If Not _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = True
                End If
                SetButtonCellEnable(_InstallResultButton, False)
                _InstallResultButton.Value = Language.GetString("fileAlreadyExist")
                _processbar.tbIsWaiting = False
            ' The progress value comes directly from args.TransferProgress, and the remaining-size
            ' text is cleared.
            Case Status.Transfering
                _InstallResultButton.Value = Language.GetString("transbegin")
                SetButtonCellEnable(_InstallResultButton, True)
                _processbar.tbIsWaiting = False
                _processbar.Value = args.TransferProgress
                _processbar.tbLeftFileSize = ""
            Case Status.Installing
                ' A disabled result button makes the cell click handler return early, so clicks
                ' during install do nothing.
                If _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = False
                End If
                _InstallResultButton.tbIsShowAlayse = True
                ' Installing expects args to be an InstallApplicationEventArgs. The conversion is
                ' checked only at run time.
                Dim installArg As InstallApplicationEventArgs = args.InstallApplicationEventArgs
                Select Case installArg.InstallProgress
                    Case InstallapplicationProgress.EndTransfer
                        SetCellEnable(_processbar, True)
                        _InstallResultButton.Value = Language.GetString("Installing")
                    Case InstallapplicationProgress.BeginInstall
                        _processbar.tbIsWaiting = False
                        _InstallResultButton.Value = Language.GetString("begin_install")
                    Case InstallapplicationProgress.EndInstall
                        SetCellEnable(_processbar, True)
                        _InstallResultButton.Value = Language.GetString("install_success")
                    ' The Transfer stage changes nothing here.
                    Case InstallapplicationProgress.Transfer
                    Case InstallapplicationProgress.UnSignature
                        ' The cell is flagged as failed only when there is message text; that flag
                        ' is what makes a progress-cell click open the failure description page.
                        If (args.ErrorMsg.Length > 0) Then
                            _processbar.tbIsInstallFailed = True
                            _processbar.tbInstallFailedText = args.ErrorMsg
                        End If
                End Select
            Case Status.InstallSucceed
                ' The identifier must be read before RemoveRow takes the row out of the grid.
                packageName = CStr(row.Cells(tbIdentifierCol.Name).Value)
                If CurrentInstallApps.ContainsKey(packageName) Then
                    CurrentInstallApps.Remove(packageName)
                End If
                _uIDataGridView.RemoveRow(CType(row, tbDataGridViewRow))
                ' As with a failed install, the stored task for this file and device is deleted.
                MultiThreadDownloadDB.GetInstance.Delete_InstallTask(args.FailFilePath, _device.Identifier)
                ' The status strip is refreshed after the row is gone.
                SetStatusStripText()
                _processbar.tbIsWaiting = False
            Case Status.Waiting
                If _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = False
                End If
                SetButtonCellEnable(_InstallResultButton, True)
                ' A paused label is kept; any other label becomes waiting. So a row already
                ' showing the pause text keeps it while it waits.
                If _InstallResultButton.Value <> Language.GetString("Type_Pause") Then
                    _InstallResultButton.Value = Language.GetString("Type_Waiting")
                End If
                _processbar.tbIsInstallFailed = False
            Case Status.FileNotExist
                If _InstallResultButton.Enabled = False Then
                    _InstallResultButton.Enabled = True
                End If
                _InstallResultButton.Value = Language.GetString("notexist")
                _processbar.tbInstallFailedText = (Language.GetString("ipa_notexist"))
                _processbar.tbIsWaiting = False
            Case Status.AuthBegin
                If _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = False
                End If
                _InstallResultButton.tbIsShowAlayse = True
                _InstallResultButton.Value = Language.GetString("begin_Auth")
                _processbar.tbIsInstallFailed = False
            Case Status.Downloading
                If _InstallResultButton.Enabled Then
                    _InstallResultButton.Enabled = False
                End If
                _InstallResultButton.tbIsShowAlayse = True
                ' A row already showing the Type_Downloading text keeps it, so only other labels
                ' are replaced.
                If _InstallResultButton.Value <> Language.GetString("Type_Downloading") Then
                    _InstallResultButton.Value = Language.GetString("Downloading")
                End If
        End Select
    End Sub
#Region "IApplication Function Define"
    ''' <summary>
    ''' Clears every row, resets the sort flag, raises ListLoad with 0, and then starts recording
    ''' installed software in that order.
    ''' </summary>
    Private Sub _listToupdate(ByVal sender As Object, ByVal e As EventArgs)
        _uIDataGridView.Rows.Clear()
        Me.sortOrderAscending = False
        RaiseEvent ListLoad(0)
        Me.Start2RecordInstalledSoft()
    End Sub
    ''' <summary>
    ''' Any exception raised while handling the click is caught and ignored.
    ''' </summary>
    Private Sub _uIDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            Dim _datagridview As tbDataGridView = sender
            ' Row index -1 is the header row, which carries no cells to act on.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            Dim _CurrentcellName As String = _datagridview.Columns(e.ColumnIndex).Name
            If _datagridview.Columns(tbInstallResultCol.Name).Name = _CurrentcellName Then
                Dim _currentrow As DataGridViewRow = _datagridview.Rows(e.RowIndex)
                Dim _installresultbutton As tbDataGridViewButtonCell = _currentrow.Cells(tbInstallResultCol.Name)
                ' Rows whose button was disabled by a status (Installing, AuthBegin, Downloading,
                ' Waiting) ignore the click.
                If Not _installresultbutton.Enabled Then
                    Exit Sub
                End If
                _InstallResultButtoncellhander(_currentrow)
            ElseIf _datagridview.Columns(tbOperationCol.Name).Name = _CurrentcellName Then
                Dim _progressbar As tbDataGridViewProgressCell = _uIDataGridView.Rows(e.RowIndex).Cells(tbOperationCol.Name)
                ' Only a progress cell flagged as failed, for example by the UnSignature stage
                ' with a message, opens the failure description URL.
                If _progressbar.tbIsInstallFailed Then
                    Common.OpenExplorer(WebUrl.InstallFailDescriptionUrl)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between a direct download prompt and a choice menu based on how many update
    ''' parameters the row's data holds.
    ''' </summary>
    Private Sub _InstallResultButtoncellhander(ByVal gridRow As DataGridViewRow)
        Dim _datarow As UpdateAppData.RowData = getDataRowCorresponRow(CType(gridRow, tbDataGridViewRow))
        ' A row with no update parameters has nothing to offer, so the click ends here.
        If _datarow.UpdateParas Is Nothing Then
            Exit Sub
        End If
        If _datarow.UpdateParas.Count = 0 Then
            Exit Sub
        End If
        If _datarow.UpdateParas Is Nothing OrElse _datarow.UpdateParas.Count <= 0 Then
            Exit Sub
        End If
        ' With exactly one choice, no menu is shown; the row's picture and app info go straight to
        ' SetDownLoadAlert.
        If _datarow.UpdateParas.Count = 1 Then
            SetDownLoadAlert(_datarow.UpdateParas(0), CType(gridRow.Cells(tbPicCol.Name).Value, Image), gridRow, _datarow.AppInfo)
            Exit Sub
        End If
        gridRow.Cells(tbInstallResultCol.Name).Value = Language.GetString("modifyInstallPath")
        ' The menu is created lazily, and its items are cleared each time so only the clicked
        ' row's choices appear.
        If ReplaceinstallContextMenu Is Nothing Then
            ReplaceinstallContextMenu = New ContextMenuStrip
        End If
        ReplaceinstallContextMenu.Items.Clear()
        ' The header item and the separator get no Tag and no click handler; only the choice items
        ' below do.
        ReplaceinstallContextMenu.Items.Add(New ToolStripMenuItem(moApp.Language.GetString("select_install_path")))
        ReplaceinstallContextMenu.Items.Add(New ToolStripSeparator())
        Dim _listString As New List(Of String)
        For Each _para As SoftUpdatePara In _datarow.UpdateParas
            ' The same list instance is passed to every GetItemText call in this loop and is
            ' discarded once the loop ends.
            Dim _toolstripitem As ToolStripItem = ReplaceinstallContextMenu.Items.Add(CheckDownloadUrlHelper.GetItemText(Language, _para.ShortHandType, _listString))
            ' The Tag packs the chosen parameter at index 0 and the row data at index 1;
            ' menuItem_Click unpacks them by position.
            _toolstripitem.Tag = New Object() {_para, _datarow}
            ' Removing before adding keeps at most one Click subscription per item.
            RemoveHandler _toolstripitem.Click, AddressOf menuItem_Click
            AddHandler _toolstripitem.Click, AddressOf menuItem_Click
        Next
        _listString.Clear()
        _listString = Nothing
        ' The menu opens at a point computed from the clicked row.
        ReplaceinstallContextMenu.Show(GetRowMenuLocation(gridRow))
        gridRow.Cells(tbInstallResultCol.Name).Value = Language.GetString("modifyInstallPath")
    End Sub
#End Region
    ''' <summary>
    ''' Handles a choice item from the row menu. For example, a row with three parameters yields a
    ''' header, a separator and three items, and picking the second passes that second parameter on.
    ''' </summary>
    Public Sub menuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim args As Object() = DirectCast(DirectCast(sender, ToolStripItem).Tag, Object())
        ' A Tag that is Nothing or not a two-element pair is ignored.
        If Not args Is Nothing AndAlso args.Length = 2 Then
            Dim dataViewRow As UpdateAppData.RowData = DirectCast(args(1), UpdateAppData.RowData)
            ' The menu path calls downloadAppFromList, while a row with a single choice goes
            ' through SetDownLoadAlert instead.
            Me.downloadAppFromList(CType(args(0), SoftUpdatePara), CType(dataViewRow.Row.Cells(tbPicCol.Name).Value, Image), dataViewRow.Row, dataViewRow.AppInfo)
        End If
    End Sub

End Class
#End Region
End Namespace
