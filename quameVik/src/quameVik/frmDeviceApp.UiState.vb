' Keeps the form's layout, action buttons, status strip and per-row progress cells in step with
' install, uninstall and repair work. The three busy flags are read by the refresh-button logic,
' so refresh stays off while any of those operations is running. Methods that check InvokeRequired
' call themselves again on the UI thread through Invoke with a matching delegate, then change the
' controls. The two progress setters skip that step, so their callers must already be on the UI
' thread. Layout changes are followed by Application.DoEvents so the new sizes paint before work
' continues.
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Busy flags: if any one of them is true, SetButtonsEnabled and UpdateRefreshButton both leave
    ''' btnRefresh disabled.
    ''' </summary>
    Private installing As Boolean
    Private uninstalling As Boolean
    Private repairing As Boolean

    ''' <summary>
    ''' Switches tpnlContent between its two columns by giving one 100 percent and the other 0, so
    ''' only one pane shows: en True shows column 1 and False shows column 0.
    ''' </summary>
    Private Sub SetContentLayout(ByVal en As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New ContentLayoutHandler(AddressOf SetContentLayout), en)
        Else
            If en Then
                ' The width check skips a redundant relayout and DoEvents when column 1 already
                ' fills the panel.
                If Not Me.tpnlContent.ColumnStyles(1).Width = 100 Then
                    Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(0).Width = 0
                    Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(1).Width = 100
                    ' DoEvents makes the column change paint at once, but it also handles pending
                    ' messages, so other form events can run before this method returns.
                    Application.DoEvents()
                End If
            Else
                If Not Me.tpnlContent.ColumnStyles(0).Width = 100 Then
                    Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(0).Width = 100
                    Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                    Me.tpnlContent.ColumnStyles(1).Width = 0
                    Application.DoEvents()
                End If
            End If
        End If
    End Sub

    Private Sub SetButtonsEnabled(ByVal en As Boolean)
        ' Any exception from Invoke or from the control updates is discarded, so callers never see
        ' a failure from this method.
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New EnableButtonsHandler(AddressOf SetButtonsEnabled), en)
            Else
                Me.btnInstall.Enabled = en
                Me.btnUninstall.Enabled = en
                Me.btnRepair.Enabled = en
                Me.txtSearch.Enabled = en

                ' Enabling does not simply turn refresh on: with repairing True and en True,
                ' install, uninstall, repair and search become enabled, but btnRefresh keeps its
                ' previous state.
                If en Then
                    If Not installing AndAlso Not uninstalling AndAlso Not repairing Then Me.btnRefresh.Enabled = True
                Else
                    Me.btnRefresh.Enabled = False
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restyles the row's ProgressColumn cell for an uninstall stage. The cast requires that column
    ''' to hold tbDataGridViewProgressCellEx, and text is used only by the Message case.
    ''' </summary>
    Private Sub SetUninstallProgress(ByVal state As UninstallState, ByVal row As DataGridViewRow, Optional ByVal text As String = "")
        Dim progressCell As tbDataGridViewProgressCellEx = CType(row.Cells("ProgressColumn"), tbDataGridViewProgressCellEx)
        Select Case state
            ' Cancel brings back the button style and clears ExtraColumn, but keeps tbText, unlike
            ' the install Cancel case.
            Case UninstallState.Cancel
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Button
                row.Cells("ExtraColumn").Value = ""
            Case UninstallState.Fail
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = True
                progressCell.tbProgressStyle = ProgressStyle.Text
                progressCell.tbText = Me.Language.GetString("Fail")
            ' Start disables the cell and shows indeterminate progress while the uninstall runs.
            Case UninstallState.Start
                progressCell.Enabled = False
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.UnsureProgress
                progressCell.tbText = Me.Language.GetString("Uninstalling...")
            ' Finish only re-enables the cell and hides cancel, so the style and text from the
            ' previous state remain.
            Case UninstallState.Finish
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
            Case UninstallState.Message
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Text
                progressCell.tbText = text
        End Select
    End Sub

    ''' <summary>
    ''' Install counterpart of SetUninstallProgress. Only Install and Download read value, which is
    ''' copied as given, so the default of -1 reaches tbProgressValue unchanged.
    ''' </summary>
    Private Sub SetInstallProgress(ByVal state As InstallProgressState, ByVal row As DataGridViewRow, Optional ByVal value As Integer = -1, Optional ByVal text As String = "")
        Dim progressCell As tbDataGridViewProgressCellEx = CType(row.Cells("ProgressColumn"), tbDataGridViewProgressCellEx)
        Select Case state
            Case InstallProgressState.Cancel
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Button
                row.Cells("ExtraColumn").Value = ""
                progressCell.tbText = ""
            Case InstallProgressState.Fail
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = True
                progressCell.tbProgressStyle = ProgressStyle.Text
                progressCell.tbText = Me.Language.GetString("Fail")
            Case InstallProgressState.Install
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Progress
                progressCell.tbProgressValue = value
                progressCell.tbText = Me.Language.GetString("Installing...")
            ' Download shows the cancel button, as Fail does; no other progress state shows it.
            Case InstallProgressState.Download
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = True
                progressCell.tbProgressStyle = ProgressStyle.Progress
                progressCell.tbProgressValue = value
                progressCell.tbText = Me.Language.GetString("Downloading...")
            Case InstallProgressState.Backup
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.BackupFolder
                progressCell.tbText = Me.Language.GetString("Backing up...")
            Case InstallProgressState.Finish
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Text
                progressCell.tbText = Me.Language.GetString("Finish")
            Case InstallProgressState.Message
                progressCell.Enabled = True
                progressCell.tbShowCancelButton = False
                progressCell.tbProgressStyle = ProgressStyle.Text
                ' An empty text falls back to the localized "Current Directory" label.
                If text.Length > 0 Then
                    progressCell.tbText = text
                Else
                    progressCell.tbText = Me.Language.GetString("Current Directory")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes refresh availability from the busy flags alone, whereas SetButtonsEnabled also
    ''' needs en to be True before it enables refresh.
    ''' </summary>
    Private Sub UpdateRefreshButton()
        If Me.InvokeRequired Then
            Me.Invoke(New RefreshButtonHandler(AddressOf UpdateRefreshButton))
        Else
            If Me.installing OrElse Me.uninstalling OrElse Me.repairing Then
                Me.btnRefresh.Enabled = False
            Else
                Me.btnRefresh.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the status strip in row 2 of tpnlContent. True sets the label text and a
    ''' fixed height of 30, while False collapses the row to 0 and leaves the old text in place.
    ''' </summary>
    Private Sub SetState(ByVal en As Boolean, ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New StateHandler(AddressOf SetState), en, text)
        Else
            If en Then
                Me.lblState.Text = text
                If Not Me.tpnlContent.RowStyles(2).Height = 30 Then
                    Me.tpnlContent.RowStyles(2).SizeType = SizeType.Absolute
                    Me.tpnlContent.RowStyles(2).Height = 30
                    Application.DoEvents()
                End If
            Else
                ' Hiding always reapplies the height and calls DoEvents, without the already-sized
                ' check that showing uses.
                Me.tpnlContent.RowStyles(2).SizeType = SizeType.Absolute
                Me.tpnlContent.RowStyles(2).Height = 0
                Application.DoEvents()
            End If
        End If
    End Sub

End Class
End Namespace
