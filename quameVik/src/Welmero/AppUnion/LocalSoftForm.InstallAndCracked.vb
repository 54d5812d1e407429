' Shows install progress and a crack-status filter in the software list grid of this form. Install
' events may come from any thread; they are moved onto the UI thread and written into the status
' cell of the row whose file path matches the event. A drop-down under btnCracked picks the
' filter. Each pick stores the choice in the button's Tag and Text, runs the search again with the
' current search text, and then sorts the grid again.
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private Sub SortAppList()
        ' Sorts by ColSoftID, highest first, so the rows come back in one fixed order after every
        ' filter change. It then refreshes the displayed row count.
        dgvSoft.Sort(dgvSoft.Columns(ColumnName.ColSoftID), System.ComponentModel.ListSortDirection.Descending)
        UpdateDataGridviewRowsCount(Nothing)
    End Sub

    Protected Overridable Sub OnInstall(ByVal sender As Object, ByVal args As InstallArgs)
        ' A page whose window is not made yet, or is gone, has no rows to update.
        If Not IsHandleCreated OrElse IsDisposed Then Return
        ' Events raised off the UI thread are queued with BeginInvoke, so the caller does not
        ' wait. When the queued call runs, it arrives with the same sender and args, and
        ' InvokeRequired is then false.
        If InvokeRequired Then
            BeginInvoke(New EventHandler(Of InstallArgs)(AddressOf OnInstall), New Object() {sender, args})
            Return
        End If
        ' The row is found by args.FailFilePath. If no row matches, the event is dropped.
        Dim row As DataGridViewRow = GetDatagridRowByFilePath(args.FailFilePath)
        If row Is Nothing Then
            Return
        End If
        ' A row that is not in the grid's row collection reports Index -1, and its cells are not
        ' updated.
        If (row.Index < 0) Then
            Return
        End If

        ' Every branch casts the ColumnName.ColSoftSource cell, so that cell must be a
        ' tbDataGridViewProgressCell.
        Select Case (args.InstallState)
            Case InstallState.Installing
                ' While installing, only the failed progress value changes the cell. Other
                ' progress values are ignored here.
                If args.InstallApplicationEventArgs.InstallProgress = Device.InstallapplicationProgress.InstallFailed Then
                    Dim progressCell As tbDataGridViewProgressCell = CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell)
                    progressCell.tbIsInstallFailed = True
                    SetCellStatusText(progressCell, args.ErrorMsg)
                End If
            Case InstallState.AuthBegin
                Dim progressCell As tbDataGridViewProgressCell = CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell)
                SetCellStatusText(progressCell, Me.Language.GetString("AppInstall_AuthBegin"))
                progressCell.tbIsInstallFailed = False
            Case InstallState.Waiting
                Dim progressCell As tbDataGridViewProgressCell = CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell)
                SetCellStatusText(progressCell, Me.Language.GetString("AppInstall_WaitingInstall"))
                progressCell.tbIsInstallFailed = False
            Case InstallState.UnSucceed
                ' A cancelled install only clears the text and leaves tbIsInstallFailed as it was.
                ' If it was not cancelled and ErrorMsg is empty, the cell is left unchanged.
                If args.Cancel Then
                    CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell).tbInstallFailedText = ""
                ElseIf args.ErrorMsg.Length > 0 Then
                    Dim progressCell As tbDataGridViewProgressCell = CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell)
                    SetCellStatusText(progressCell, args.ErrorMsg)
                    progressCell.tbIsInstallFailed = True
                End If
            Case InstallState.HaveNotInstall
                ' Sets the message but leaves the failed flag untouched.
                SetCellStatusText(CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell), args.ErrorMsg)
            Case InstallState.Succeed
                Dim progressCell As tbDataGridViewProgressCell = CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell)
                progressCell.tbIsInstallFailed = False
                ' The success text is written straight to tbInstallFailedText instead of going
                ' through SetCellStatusText.
                CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell).tbInstallFailedText = Me.Language.GetString("AppInstall_Succeed")
            Case InstallState.Nomal
                CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell).tbInstallFailedText = ""
            Case InstallState.CheckFamilySharingStatus
                ' Only a failed family-sharing check writes a message. Any other result leaves the
                ' cell as it is.
                If CheckFamilySharingStatus.UnPass = args.CheckFamilySharingStatus Then
                    CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell).tbInstallFailedText = Me.Language.GetString("FamilySharing AppleId Limited")
                End If
        End Select
    End Sub


    ''' <summary>
    ''' An empty overridable hook, so a derived form can react to install count updates.
    ''' </summary>
    Protected Overridable Sub OnUpdateInstallCount(ByVal sender As Object, ByVal args As UpdateInstallCountArgs)
    End Sub

    Private Sub menuItemCracked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCracked.Click
        Dim senderControl As Control = CType(sender, System.Windows.Forms.Control)
        ' Opens the menu at the button's lower-left corner. For a button 24 pixels high, the point
        ' is (0, 24) relative to the button. sender.Height is resolved late-bound on Object.
        Me.menuCracked.Show(senderControl, New Point(0, CInt(sender.Height)))

    End Sub

    Private Sub menuCrackInfoAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCrackInfoAll.Click
        ' Each of the three filter handlers checks exactly one menu item. It stores the matching
        ' CrakedInfo in btnCracked.Tag, then runs the search before sorting, so the sort applies
        ' to the rows the search leaves.
        menuCrackInfoAll.Checked = True
        menuCrackInfoCraked.Checked = False
        menuCrackInfoUnCraked.Checked = False
        btnCracked.Text = Me.Language.GetString("All")
        btnCracked.Tag = Welmero.CoreFoundation.CrakedInfo.All
        Me.SearchSoft(Trim(tbSearch.Text))
        Me.SortAppList()
    End Sub

    Private Sub menuCrackInfoUnCraked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCrackInfoUnCraked.Click
        menuCrackInfoAll.Checked = False
        menuCrackInfoCraked.Checked = False
        menuCrackInfoUnCraked.Checked = True
        btnCracked.Text = Me.Language.GetString("UnCracked")
        btnCracked.Tag = Welmero.CoreFoundation.CrakedInfo.UnCracked
        Me.SearchSoft(Trim(tbSearch.Text))
        Me.SortAppList()
    End Sub

    Private Sub menuCrackInfoCraked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCrackInfoCraked.Click
        menuCrackInfoAll.Checked = False
        menuCrackInfoCraked.Checked = True
        menuCrackInfoUnCraked.Checked = False
        btnCracked.Text = Me.Language.GetString("Cracked")
        btnCracked.Tag = Welmero.CoreFoundation.CrakedInfo.Cracked
        Me.SearchSoft(Trim(tbSearch.Text))
        Me.SortAppList()
    End Sub
End Class
End Namespace
