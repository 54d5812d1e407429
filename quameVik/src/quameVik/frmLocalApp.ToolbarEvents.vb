' Event handlers for the local app list form: the grid's cell-button tooltips, the favourite
' toggle, the toolbar, the search box and the add menu. Install requests from the toolbar button
' and the menu both go through InstallSelectedApps, which filters the selected grid rows, orders
' them and passes each row's PackageInfo Tag to the install helper. The sort button and
' SortByUpdateTime share mSortDirection: the click flips it and the sort reads it.
' FunctionMappingKey decides whether the favourites view hides a row once it is un-collected, and
' which reload arguments the search clear uses. The layout handlers place each control relative to
' other controls.
Imports System.ComponentModel
Imports System.Threading
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

#Region "Process SortListLayout"

    ''' <summary>
    ''' Places the tooltip 10 px right of and below the cursor, in form client coordinates; a client
    ''' position of (100,50) gives (110,60). The None style hides any tooltip already showing.
    ''' </summary>
    Private Sub Dgv_ShowToolTip(ByVal sender As System.Object, ByVal e As CellButtonEventArgs)
        Dim row As DataGridViewRow = Me.dgvApp.Rows(e.Cell.RowIndex)
        Dim mousePos As Point = Control.MousePosition
        Dim clientPos As Point = Me.PointToClient(mousePos)
        Dim tipPos As New Point(clientPos.X + 10, clientPos.Y + 10)
        Dim style As CellButtonStyle = e.CellButton

        If style = CellButtonStyle.Info Then
            Me.tipDgvCell.Show(Language.GetString(""), Me, tipPos)
        ElseIf style = CellButtonStyle.CrakedInfo Then
            Dim cell As tbDataGridViewTextBoxCellEx = row.Cells("")
            ' Starts from a default text that is kept for any CrackedInfo value other than the two
            ' checked below.
            Dim tipText As String = Language.GetString("")
            If cell.CrackedInfo = Welmero.CoreFoundation.CrakedInfo.Craked Then
                tipText = Language.GetString("")
            ElseIf cell.CrackedInfo = Welmero.CoreFoundation.CrakedInfo.UnCraked Then
                tipText = Language.GetString("")
            End If
            Me.tipDgvCell.Show(tipText, Me, tipPos)
        ElseIf style = CellButtonStyle.None Then
            Me.tipDgvCell.Hide(Me)
        End If
    End Sub

    ''' <summary>
    ''' Flips the favourite state of the row's package and then tells mFrmApp the new state, which
    ''' is the inverse of the value read before the database call. SelectedIndexChanged(-1) runs
    ''' after every toggle.
    ''' </summary>
    Private Sub SetAppCollect(ByVal rowIndex As Integer)
        Dim dgRow As DataGridViewRow = Me.dgvApp.Rows(rowIndex)
        Dim cell As tbDataGridViewCollectCell = dgRow.Cells("Collect")
        ' Read before the database call, because both the branch taken and the state passed to
        ' mFrmApp come from this value.
        Dim oldIsCollect As Boolean = cell.IsCollect
        Dim app As Welmero.CoreFoundation.PackageInfo = Me.dgvApp.Rows(rowIndex).Tag
        Dim lstPackge As New List(Of Welmero.CoreFoundation.PackageInfo)
        lstPackge.Add(app)
        If lstPackge.Count > 0 Then
            If oldIsCollect Then
                Welmero.CoreFoundation.SoftManageDB.GetInstance().RemoveFromFavourite(lstPackge)
                If Me.FunctionMappingKey = CatlogDisplayType.CollectApps Then
                    ' In the favourites view an un-collected row is hidden, not removed, so the
                    ' indexes of the other rows do not change.
                    Me.dgvApp.Rows(rowIndex).Visible = False
                End If
            Else
                Welmero.CoreFoundation.SoftManageDB.GetInstance().Add2Favourite(lstPackge)
            End If
            Me.mFrmApp.IsDevicesAppInfoChanged(app, Not oldIsCollect)
            lstPackge.Clear()
            lstPackge = Nothing
            Me.SelectedIndexChanged(-1)
        End If
    End Sub

#End Region

#Region "Toolbar Event"

    Private Sub btnAddApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the add menu at the form's left edge, just below the add button.
        Me.menuAdd.Show(Me, New Point(0, Me.btnAddApp.Bottom))
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshLocal()
    End Sub

    Private Sub txtSearch_ClearClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Text is cleared only when it holds non-blank characters. The current filter is then
        ' re-applied and the list reloaded; only the first reload argument depends on the view.
        If Me.txtSearch.Text.Trim.Length > 0 Then
            Me.txtSearch.Text = ""
        End If
        Me.AppFilter.SetFilter(Me.AppFilter.Filter)
        If Me.FunctionMappingKey = CatlogDisplayType.CollectApps Then
            Me.ReloadAppList(False, True)
        Else
            Me.ReloadAppList(True, True)
        End If
    End Sub

    Private Sub btnRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The authorize helper is created on first use, so later repair clicks reuse it.
        If Me.mAuthorizeHelper Is Nothing Then
            Me.InitAuthorizeHelper(True)
        End If
        Me.mAuthorizeHelper.Authorize(True)
    End Sub

    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Me.InstallSelectedApps()
    End Sub

    Private Sub InstallSelectedApps()
        ' With no grid or no selected rows, a tip box is shown and nothing is installed.
        If Me.dgvApp Is Nothing OrElse Me.dgvApp.SelectedRows.Count = 0 Then
            tbMessageBox.Show(mApplication, Language.GetString("m.app.local.selectapps"), Language.GetString("c.common.tip"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lstRows As New List(Of DataGridViewRow)
        For Each r As DataGridViewRow In Me.dgvApp.SelectedRows
            If Not Me.CanInstallRow(r) Then Continue For
            lstRows.Add(r)
        Next
        If lstRows.Count = 0 Then
            Exit Sub
        End If
        Dim row As DataGridViewRow = Nothing
        ' SelectedRows follows selection order, so this exchange sort puts the rows in ascending
        ' grid index. Indexes 5,2,7 become 2,5,7 after one swap at start 0.
        For start As Integer = 0 To lstRows.Count - 2
            For last As Integer = start + 1 To lstRows.Count - 1
                If lstRows(start).Index > lstRows(last).Index Then
                    row = lstRows(start)
                    lstRows(start) = lstRows(last)
                    lstRows(last) = row
                End If
            Next
        Next
        Dim lstPackageInfos As New List(Of Welmero.CoreFoundation.PackageInfo)
        For Each r As DataGridViewRow In lstRows
            lstPackageInfos.Add(r.Tag)
        Next
        If lstPackageInfos.Count > 0 Then
            Dim silentInstall As Boolean = False
            ' Silent install is chosen only for a single package whose Icon cell text equals the
            ' installing key.
            If lstPackageInfos.Count = 1 Then
                Dim pgCell As tbDataGridViewProgressCellEx = lstRows(0).Cells("Icon")
                If pgCell.Text = "s.common.installing" Then
                    silentInstall = True
                End If
            End If
            Me.mInstallHelper.InstallApplication(lstPackageInfos, silentInstall)
        End If
        lstRows.Clear()
    End Sub

    ''' <summary>
    ''' A row is rejected when its progress cell is disabled or when the second checked cell's Value
    ''' equals the empty string.
    ''' </summary>
    Private Function CanInstallRow(ByVal row As DataGridViewRow) As Boolean
        Dim canInstall As Boolean = True
        Dim pgCell As tbDataGridViewProgressCellEx = row.Cells("")
        Dim cell As Welmero.Components.tbDataGridViewCell = row.Cells("")
        If Not pgCell.Enabled Then
            canInstall = False
        ElseIf cell.Value = "" Then
            canInstall = False
        End If
        Return canInstall
    End Function

#End Region

    Private Sub OnViewChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Disables the not-installed checkbox while the filter panel and its web-browser tool panel
    ''' are shown.
    ''' </summary>
    Private Sub ShowFilterPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.chkNotInstall.Enabled = False
        Me.SetAppFilterPanel(True)
        Me.pnlLocalWebBrowserTools.Visible = True
    End Sub

    Private Sub btnTimeSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click flips the direction before sorting, so clicks alternate between ascending and
        ' descending.
        Select Case Me.mSortDirection
            Case ListSortDirection.Ascending
                Me.mSortDirection = ListSortDirection.Descending
            Case ListSortDirection.Descending
                Me.mSortDirection = ListSortDirection.Ascending
        End Select
        Me.SortByUpdateTime()
    End Sub

    Private Sub SortByUpdateTime()

        ' When called off the UI thread, the method re-runs itself there through Invoke, and the
        ' off-thread call returns without doing anything.
        If Me.InvokeRequired = True Then
            Me.Invoke(New ThreadStart(AddressOf SortByUpdateTime))
            Return
        End If

        Select Case Me.mSortDirection
            ' The icon shows the arrow opposite to the current direction: ascending sets the
            ' descend arrow.
            Case ListSortDirection.Ascending
                Me.btnTimeSort.tbIconImage = My.Resources.app_descend_arrow
            Case ListSortDirection.Descending
                Me.btnTimeSort.tbIconImage = My.Resources.app_ascend_arrow
        End Select

        ' Any exception from Sort is swallowed, so the selection step below still runs.
        Try
            Me.dgvApp.Sort(Me.dgvApp.Columns("UpdateTime"), Me.mSortDirection)
        Catch ex As Exception
        End Try
        Dim needClearSelect As Boolean = False
        ' When no full rows are selected after the sort, any remaining selection is cleared.
        If Me.dgvApp.SelectedRows.Count = 0 Then
            needClearSelect = True
        End If
        If needClearSelect Then
            Me.dgvApp.ClearSelection()
        End If

    End Sub

    ''' <summary>
    ''' Add button at x=10, search box 10 px to its right at the install button's top, delete button
    ''' 10 px right of the install button.
    ''' </summary>
    Private Sub ArrangeToolbar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.btnAddApp.Location = New Point(10, Me.btnAddApp.Top)

        Me.txtSearch.Location = New Point(Me.btnAddApp.Right + 10, Me.btnInstall.Top)

        Me.btnDelete.Location = New Point(Me.btnInstall.Right + 10, Me.pnlWebBrowserTools.Top)

    End Sub

    Private Sub pnlFilter_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlFilter.SizeChanged
        ' Right-aligns the checkbox 20 px inside the filter panel: panel width 800 and checkbox
        ' width 100 give x=680.
        Me.chkNotInstall.Location = New Point(Me.pnlFilter.Width - Me.chkNotInstall.Width - 20, Me.pnlLocalWebBrowserTools.Location.Y)
    End Sub

    Private Sub ArrangeRepairButton(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Keeps the repair button 5 px left of refresh: refresh at Left 600 and repair width 80
        ' give x=515.
        Me.btnRepair.Location = New Point(Me.btnRefresh.Left - Me.btnRepair.Width - 5, Me.btnInstall.Top)
    End Sub

    ''' <summary>
    ''' Uses the same install path as the toolbar button.
    ''' </summary>
    Private Sub menuInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.InstallSelectedApps()
    End Sub

    Private Sub OpenPackageFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pkgInfo As Welmero.CoreFoundation.PackageInfo = Nothing
        ' Exits when there is no current row or its Tag is Nothing; otherwise the package path is
        ' opened with Process.Start.
        If Me.dgvApp.CurrentRow Is Nothing Then Exit Sub
        pkgInfo = CType(Me.dgvApp.CurrentRow.Tag, Welmero.CoreFoundation.PackageInfo)
        If pkgInfo Is Nothing Then Exit Sub
        System.Diagnostics.Process.Start(pkgInfo.PackagePath)
    End Sub

#Region ""

    ''' <summary>
    ''' Add-menu handlers route to the same add and refresh routines that the toolbar uses.
    ''' </summary>
    Private Sub menuAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.AddAppFiles()
    End Sub

    Private Sub menuAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.AddAppFolder("")
    End Sub

    Private Sub menuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshLocal()
    End Sub

#End Region

End Class
End Namespace
