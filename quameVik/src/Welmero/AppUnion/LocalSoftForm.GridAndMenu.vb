' Fills the software grid from PackageInfo objects and handles the grid's clicks and its
' context-menu commands for install, delete, open-in-explorer, copy identifier and share. Rows
' added here are also recorded in _dictSoft under the package path as a pair of package and row,
' and the menu handlers work on the selected or current rows of dgvSoft. Grid updates are moved to
' the UI thread before the rows are touched. The install button caption follows the number of
' selected rows, and a search thread can be aborted while it is still running.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Returns every row it inserted or updated, in input order. A package that throws is skipped
    ''' and the loop goes on with the rest, so the list can be shorter than arrPackages.
    ''' </summary>
    Protected Overridable Function AddItemToDatagridview(ByVal arrPackages() As PackageInfo, ByVal isAddAtFirst As Boolean, ByVal isLoading As Boolean) As List(Of DataGridViewRow)
        Dim lstRow As New List(Of DataGridViewRow)
        Try
            If Me.InvokeRequired Then
                ' A call from a worker thread runs again on the UI thread through Invoke, and that
                ' result is returned in place of this one.
                Return Me.Invoke(New AddItemHandler(AddressOf AddItemToDatagridview), arrPackages, isAddAtFirst, isLoading)
            End If

            Dim row As tbDataGridViewRow
            dgvSoft.SuspendLayout()
            For Each p As PackageInfo In arrPackages
                Try
                    row = Nothing
                    Dim exist As Boolean = False
                    ' When the package is already listed, Contain supplies its existing row, and
                    ' only the icon and source cells of that row are reset.
                    If Not isLoading Then
                        'isLoading的时候，在OnLoadingItem中已经检测过是否存在了，不用再判断
                        exist = Contain(p.PackagePath, row)
                    End If

                    Dim img As Image = My.Resources.download_software_40

                    If IniSetting.GetLoadAppIcon() Then
                        ' The icon is cloned, so the grid row holds its own image rather than the
                        ' one owned by the PackageInfo.
                        If p.AppIcon IsNot Nothing Then img = CType(p.AppIcon.Clone(), Image)
                    End If

                    If Not exist Then
                        ' The order of these values must match the column order of dgvSoft. For
                        ' example, an empty Name, a path of C:\a\Foo.ipa and an AppleId of 12 give
                        ' "Foo-12" in the name column.
                        Dim values() As Object = New Object() { _
                                                                        img, _
                                                                        IIf(p.Name.Length > 0, p.Name, Path.GetFileNameWithoutExtension(p.PackagePath)) & "-" & p.AppleId, _
                                                                        p.Version, _
                                                                        GetDeviceFamilyText(p.UIDeviceFamily), _
                                                                        p.LastModifyDate.ToString("yyyy-MM-dd HH:mm:ss"), _
                                                                        p.Identifier, _
                                                                        "", _
                                                                        p.FileSizeDisplay, _
                                                                         p.PackagePath, _
                                                                         "", _
                                                                        p.Genre, _
                                                                        "" _
                                                                        }
                        ' By default the row is appended at the end of the grid; isAddAtFirst puts
                        ' it at index 0 instead.
                        Dim nRowAdd As Integer = dgvSoft.Rows.Count

                        If isAddAtFirst Then
                            nRowAdd = 0
                        End If

                        dgvSoft.Rows.Insert(nRowAdd, values)
                        row = DirectCast(dgvSoft.Rows(nRowAdd), tbDataGridViewRow)
                    Else
                        row.Cells(ColumnName.ColSoftIcon).Value = img
                        row.Cells(ColumnName.ColSoftSource).Value = ""
                    End If

                    DirectCast(row.Cells(ColumnName.ColSoftName), tbDataGridViewTextBoxCell).CrackedInfo = p.CrackedInfo
                    DirectCast(row.Cells(ColumnName.ColSoftIcon), tbDataGridViewImageCell).tbIconShadow = True
                    ' Writing by key means a repeated package path replaces the earlier pair
                    ' instead of adding a second entry.
                    _dictSoft(p.PackagePath) = New Object() {p, row}
                    lstRow.Add(row)
                Catch exp As Exception
                End Try
            Next
            dgvSoft.ResumeLayout()
        Catch exp As Exception

        End Try

        Return lstRow
    End Function

    Protected Sub UpdateInterTimeOfSearch()
        Dim searchInterval As Integer = 1

        If dgvSoft.Rows IsNot Nothing Then
            Dim rowCount As Integer = dgvSoft.Rows.Count
            If rowCount > 5000 Then
                searchInterval = 1
            ElseIf rowCount > 3000 Then
                searchInterval = 1
            ElseIf rowCount > 1000 Then
                searchInterval = 1
            End If
        End If

        ' With the branches above, the timer interval ends as 1 whatever the row count.
        tbSearch.TimerInterval = searchInterval
    End Sub

    Protected Overridable Sub btnInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstall.Click
        If dgvSoft.RowCount = 0 Then
            MessageBox.Show(Language.GetString("InstallWithoutMousePosition"), Language.GetString("Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ShowInstallMenu(Point.Empty)
    End Sub

    ''' <summary>
    ''' The count of selected rows is shown in brackets, for example "(3)" for three rows. The text
    ''' is only set when it would change, and with no selection the plain caption is used.
    ''' </summary>
    Protected Sub SetInstallButtonText(ByVal dgv As tbDataGridView, Optional ByVal isNotSelectedItem As Boolean = False)
        If dgv.SelectedRows.Count <= 0 Then
            Me.btnInstall.Text = CONST_INSTALL_STRING
        ElseIf Me.btnInstall.Text <> CONST_INSTALL_STRING & String.Format("({0})", dgv.SelectedRows.Count) Then
            Me.btnInstall.Text = CONST_INSTALL_STRING & String.Format("({0})", dgv.SelectedRows.Count)
        End If
    End Sub

    Protected Overridable Sub dgvList_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' A click on the header row has index -1 and does nothing.
        If e.RowIndex = -1 Then
            Return
        End If

        Dim columnName As String = dgvSoft.Columns(e.ColumnIndex).Name
        If dgvSoft.Columns(Welmero.AppUnion.ColumnName.ColSoftName).Name = columnName Then
            ' Opens the install menu just below the clicked row's name cell, in screen
            ' coordinates.
            ShowInstallMenu(GetScreenPointFromDatagridViewCell(dgvSoft, e.RowIndex))
        ElseIf dgvSoft.Columns(Welmero.AppUnion.ColumnName.ColSoftSource).Name = columnName Then
            Dim progressCell As tbDataGridViewProgressCell = DirectCast(dgvSoft.Rows(e.RowIndex).Cells(Welmero.AppUnion.ColumnName.ColSoftSource), tbDataGridViewProgressCell)

            ' Only a progress cell marked as a failed install opens the install failure log
            ' location.
            If progressCell.tbIsInstallFailed Then
                Common.OpenExplorer(CStr(GetInstallFailedLogPath()))
            End If
        End If
    End Sub

    ''' <summary>
    ''' 计算屏幕上的位置
    ''' </summary>
    ''' <param name="dgv">tbdatagridview 控件</param>
    ''' <param name="nRowIndex">dgv上的行数</param>
    ''' <returns>计算屏幕上的位置</returns>
    Private Function GetScreenPointFromDatagridViewCell(ByVal dgv As tbDataGridView, ByVal nRowIndex As Integer) As Point
        Dim cellRect As Rectangle = dgv.GetCellDisplayRectangle(dgv.Columns(ColumnName.ColSoftName).Index, nRowIndex, False)
        ' The point is 7 pixels right of the cell's left edge and two thirds of its height plus 2
        ' pixels down. For a 30-pixel cell that is (7, 22) from the cell's top-left corner.
        Dim ptCell As Point = cellRect.Location + New Size(7, CInt(cellRect.Height * 2 / 3 + 2))
        Return dgv.PointToScreen(ptCell)
    End Function

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim dgv As tbDataGridView = CType(sender, tbDataGridView)
        If dgv Is Nothing Then
            Return
        End If

        If e.RowIndex = -1 Then
            Return
        End If

        ' A double-click on the name column is ignored here, since a single click on that column
        ' already opens the install menu.
        If dgv.Columns(ColumnName.ColSoftName).Name = dgv.Columns(e.ColumnIndex).Name Then
            Return
        End If

        Dim path As String = CStr(dgv.Rows(e.RowIndex).Cells(ColumnName.ColSoftPath).Value)
        ' Explorer is opened only when the file in the path column still exists on disk.
        If File.Exists(path) Then
            Common.OpenExplorer(path)
        End If
    End Sub

    Private Sub ResetSearchResultCount(ByVal sender As Object, ByVal e As EventArgs)
        ' DirectCast throws if the sender is not a tbDataGridView.
        Dim dgv As tbDataGridView = DirectCast(sender, tbDataGridView)
        SetInstallButtonText(dgv, False)
    End Sub

    Private Sub dgv_Sorted(ByVal sender As Object, ByVal e As EventArgs)
        ' Reloads the software information after the grid is re-sorted.
        ReloadSoftInfo(True)
    End Sub

    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateButtonState()
    End Sub

    Protected Sub MenuDelete() Handles menuItemDelete.Click
        If dgvSoft.SelectedRows Is Nothing Then
            Return
        End If

        If dgvSoft.SelectedRows.Count = 0 Then
            Return
        End If

        ' One selected row gets a message that includes its name; several rows get a general
        ' multi-delete message.
        Dim [sure] As String = CStr(IIf(dgvSoft.SelectedRows.Count = 1, _
            String.Format(Language.GetString("Delete"), dgvSoft.SelectedRows(0).Cells(ColumnName.ColSoftName).Value & ""), _
            Language.GetString("multidelapp")))

        ' The default button is No (Button2), so pressing Enter cancels the delete.
        If MessageBox.Show([sure], Language.GetString("Tip"), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Return
        End If

        ' The selected rows are copied into a new list, so OnDeleteSoft gets a fixed set that does
        ' not change if the selection does.
        Dim list As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In dgvSoft.SelectedRows
            list.Add(row)
        Next
        OnDeleteSoft(dgvSoft, list, True)
    End Sub

    Private Sub MenuItem_OpenExplorer(ByVal sender As Object, ByVal e As EventArgs) Handles menuItemOpenExplorer.Click
        Dim dgv As tbDataGridView = dgvSoft
        If dgv Is Nothing Then
            Return
        End If

        If dgv.CurrentRow Is Nothing Then
            Return
        End If

        ' Works on the current row (the focused one), not on the whole selection.
        Dim path As String = CStr(dgv.CurrentRow.Cells(ColumnName.ColSoftPath).Value)
        If File.Exists(path) Then
            Common.OpenExplorer(path)
        End If
    End Sub

    ''' <summary>
    ''' 菜单点击事件
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An <see cref="EventArgs" /> that contains the event data.</param>
    Private Sub menuItemGetIdentifier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuItemGetIdentifier.Click
        Dim row As DataGridViewRow = dgvSoft.CurrentRow
        If row Is Nothing Then
            Return
        End If

        Dim psi As PackageInfo = GetPackageInfoByDataGridViewRow(DirectCast(row, tbDataGridViewRow))

        If psi Is Nothing Then
            Return
        End If

        Try
            ' The package identifier goes to the clipboard, then a tip naming the package is
            ' shown. Errors from the clipboard or the tip form are swallowed.
            System.Windows.Forms.Clipboard.SetText(psi.Identifier)
            CType(TipsForm.Instanse(), TipsForm).ShowForm(String.Format(Language.GetString("GetPackageIdentifierDesc"), psi.Name))
        Catch exp As Exception
        End Try
    End Sub

    Private Sub tsmi_OpenSharesPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuItemShareApp.Click
        Dim dgv As tbDataGridView = dgvSoft
        If dgv Is Nothing Then
            Return
        End If

        If dgv.CurrentRow Is Nothing Then
            Return
        End If

        Dim row As DataGridViewRow = dgv.CurrentRow

        Dim service As IPluginWebSite = Nothing
        ' When the application provides no IPluginWebSite service, nothing happens.
        service = DirectCast(_application.GetService(GetType(IPluginWebSite)), IPluginWebSite)
        If service Is Nothing Then
            Return
        End If
        service.ShareSoft2TonbugTui(GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow)))
    End Sub

    Private Sub OnActionSearchBarButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Surrounding spaces are trimmed from the search text before the search runs.
        SearchSoft(tbSearch.Text.Trim())
    End Sub

    Private Sub KillSearchThread()
        Try
            If _tdSearch IsNot Nothing Then
                ' Abort is called only on a thread that has not yet stopped, and any exception it
                ' raises is swallowed.
                If _tdSearch.ThreadState <> System.Threading.ThreadState.Stopped Then
                    _tdSearch.Abort()
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

End Class
End Namespace
