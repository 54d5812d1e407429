' Handles the cell buttons, tooltips and group menu of a device's update grid, turning clicks into
' ignore, download, install or cancel actions. Each row's Tag holds its package info, and the Tag
' of its "ProgressColumn" cell holds a DownloadStatus. That status decides whether a click
' installs an already downloaded file, starts an update through UpdateAppClick, or cancels work in
' progress. Group rows open a two-item menu; each item carries the group row, so the choice can be
' applied to every eligible row in that group. The private properties below re-run their getters
' on every read, so callers always see the current grid, ignored list, device id, downloader and
' install helper.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

    Private ReadOnly Property m_dataGridViewEx As tbDataGridViewEx
        Get
            Return BinDgv
        End Get
    End Property
    Private ReadOnly Property m_lstIgnoredPackageInfo As List(Of UpdatePackageInfo)
        Get
            Return IgnoredList()
        End Get
    End Property
    Private ReadOnly Property m_strDeviceId As String
        Get
            Return IgnoreDeviceId()
        End Get
    End Property
    Private ReadOnly Property m_threadDownloader As MultiThreadDownload
        Get
            Return MultiThreadDownload.Instance()
        End Get
    End Property
    Private ReadOnly Property m_installHelper As iPhoneInstallHelper
        Get
            Return InstallHelperOfDevice()
        End Get
    End Property

#Region "忽略多选"
    ''' <summary>
    ''' Returns early when the argument is null or empty, but the loop walks the grid's current
    ''' SelectedRows. Each non-group row is hidden and added to the in-memory ignored list at most
    ''' once. Identifiers are de-duplicated before a single database insert for this device, which
    ''' is skipped when no package rows were selected. Afterwards OnIgnoredChanged and
    ''' UpdateCount(-1) run even if nothing was inserted.
    ''' </summary>
    Private Sub IngoreSelectedPackageInfos(ByVal lstRows As List(Of DataGridViewRow))
        If lstRows Is Nothing Then
            Return
        End If
        If lstRows.Count <= 0 Then
            Return
        End If
        Dim lstPackageIdentify As New List(Of String)()
        For Each row As tbDataGridViewRow In m_dataGridViewEx.SelectedRows
            If row.isGroup Then
                Continue For
            End If
            row.Visible = False
            Dim packageInfo As PackageInfo = DirectCast(row.Tag, PackageInfo)
            If Not lstPackageIdentify.Contains(packageInfo.Identifier) Then
                lstPackageIdentify.Add(packageInfo.Identifier)
            End If
            ' Contains compares the cast instance, so a package object already in the ignored list
            ' is not added a second time.
            If Not Me.m_lstIgnoredPackageInfo.Contains(DirectCast(packageInfo, UpdatePackageInfo)) Then
                Me.m_lstIgnoredPackageInfo.Add(DirectCast(packageInfo, UpdatePackageInfo))
            End If

        Next
        If lstPackageIdentify.Count > 0 Then
            AppDeviceDB.GetInstance().Insert_Ignore_Package_Info(lstPackageIdentify, m_strDeviceId)
        End If
        lstPackageIdentify.Clear()
        Me.OnIgnoredChanged()
        Me.UpdateCount(-1)
    End Sub

    ''' <summary>
    ''' Dispatches a clicked cell button to its action. OneButton and a failed cell whose text
    ''' matches TP_FAILED only show a tooltip. Other buttons change download, install or ignore
    ''' state.
    ''' </summary>
    Private Sub OnCellOneButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Select Case e.CellButton
            Case CellButtonStyle.OneButton
                Dim rowRightToLeft As Boolean = Me.IsRightToLeft(DirectCast(e.Cell.OwningRow, tbDataGridViewRow))
                ToolTipProgressCell(e, rowRightToLeft)
            Case CellButtonStyle.Ignore
                IngoreSelectedPackageInfos(m_dataGridViewEx.SelectedRows)
            Case CellButtonStyle.Backup
                Dim row As tbDataGridViewRow = DirectCast(e.Cell.OwningRow, tbDataGridViewRow)
                ' A row with an empty group name installs its local package directly. Other rows
                ' go through UpdateOrInstallRow with update set to True.
                If String.Compare(row.GroupName, "") = 0 Then
                    InstallPackageInfo(row)
                Else
                    UpdateOrInstallRow(e, True)
                End If
            Case CellButtonStyle.Uninstall
                UpdateOrInstallRow(e, False)
            Case CellButtonStyle.Document
                mdgvPackage_KeyDown(sender, e)
            Case CellButtonStyle.Info
                Dim umPackageInfo As PackageInfo = DirectCast(m_dataGridViewEx.Rows(e.Cell.RowIndex).Tag, PackageInfo)
                Me.tipDgvCell.Hide(Me)
                iPhoneDeviceHelper.ShowSoftDetail(umPackageInfo, Me.Language, True, mApplication)
            Case CellButtonStyle.Cancel
                Dim rowCancel As tbDataGridViewRow = DirectCast(e.Cell.OwningRow, tbDataGridViewRow)
                Dim cellUninstall As tbDataGridViewProgressCellEx = DirectCast(rowCancel.Cells("ProgressColumn"), tbDataGridViewProgressCellEx)
                ' Cancelling depends on the row's progress status. A running download is stopped
                ' through the download item kept in the Tag of the DownloadProgressCell. A
                ' transfer or queued install is cancelled through the install helper. Any other
                ' status leaves the click with no effect.
                If cellUninstall.Tag = DownloadStatus.Downloading Then
                    Dim downloadProgressCell As tbDataGridViewTextBoxCell = DirectCast(rowCancel.Cells("DownloadProgressCell"), tbDataGridViewTextBoxCell)
                    Dim downloadItem As Welmero.CoreFoundation.MultiThreadDownloadItem = DirectCast(downloadProgressCell.Tag, Welmero.CoreFoundation.MultiThreadDownloadItem)
                    m_threadDownloader.Stop(downloadItem)
                    Return
                End If
                If cellUninstall.Tag = DownloadStatus.Transfering OrElse cellUninstall.Tag = DownloadStatus.Waiting Then
                    Dim singleInstallCancelPackage As PackageInfo = DirectCast(m_dataGridViewEx.Rows(e.Cell.RowIndex).Tag, PackageInfo)
                    m_installHelper.CancelInstallApp(singleInstallCancelPackage)
                    Return
                End If
            Case CellButtonStyle.Failed
                Dim cellInstall As tbDataGridViewProgressCellEx = DirectCast(e.Cell, tbDataGridViewProgressCellEx)
                ' The comparison is case-sensitive against the localized failure text. Any other
                ' text opens the install-failure page, formatted with the current language name.
                If String.Compare(cellInstall.tbText, Language.GetString("TP_FAILED"), False) = 0 Then
                    Dim rowInstall As tbDataGridViewRow = DirectCast(e.Cell.OwningRow, tbDataGridViewRow)
                    Dim rowRightToLeft As Boolean = Me.IsRightToLeft(rowInstall)
                    ToolTipProgressCell(e, rowRightToLeft)
                    Exit Sub
                Else
                    Dim faildMessage As String = String.Format(WebUrl.InstallFailedUrl, Language.CurrentLanguage.LangName)
                    Welmero.CoreFoundation.Common.OpenExplorer(faildMessage)
                End If
        End Select
    End Sub
#End Region

#Region "安装升级包"

    ''' <summary>
    ''' A row whose download already succeeded installs the local file without downloading again.
    ''' Otherwise UpdateAppClick starts the update with an empty account, so no Apple ID from an
    ''' earlier row is passed on.
    ''' </summary>
    Private Sub UpdateOrInstallRow(ByVal e As CellButtonEventArgs, ByVal update As Boolean)
        Dim row As tbDataGridViewRow = DirectCast(e.Cell.OwningRow, tbDataGridViewRow)
        Dim progressCell As tbDataGridViewProgressCellEx = DirectCast(row.Cells("ProgressColumn"), tbDataGridViewProgressCellEx)
        If progressCell.Tag = DownloadStatus.DownloadSucceed Then
            InstallPackageInfo(row)
        Else
            UpdateAppClick(row, update, "")
        End If
    End Sub

    ''' <summary>
    ''' Installs one package from its saved path. If the file has gone missing, the row is marked
    ''' FileNotExist and no install is attempted.
    ''' </summary>
    Private Sub InstallPackageInfo(ByVal row As tbDataGridViewRow)
        Dim updatePkg As UpdatePackageInfo = DirectCast(row.Tag, UpdatePackageInfo)
        If Not System.IO.File.Exists(updatePkg.PackagePath) Then
            Me.ChangeCellStatus(row, DownloadStatus.FileNotExist, Nothing, 0)
            Exit Sub
        End If
        ' The path is wrapped in a one-element list because the helper takes a list of paths.
        m_installHelper.InstallApplication(New List(Of String)(New String() {updatePkg.PackagePath}), False, True)
    End Sub

    ''' <summary>
    ''' Installs each row in order; every row gets its own file-existence check in
    ''' InstallPackageInfo.
    ''' </summary>
    Private Sub InstallPackageInfos(ByVal listRows As List(Of DataGridViewRow))
        If listRows.Count = 0 Then
            Exit Sub
        End If
        For Each row As tbDataGridViewRow In listRows
            InstallPackageInfo(row)
        Next
    End Sub

#End Region

#Region "Tooltip显示"

    ''' <summary>
    ''' Shows a hover tooltip chosen by the button type under the cursor. Hovering over no button
    ''' (None) hides the tooltip.
    ''' </summary>
    Private Sub OnCellShowToolTip(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Dim row As tbDataGridViewRow = DirectCast(m_dataGridViewEx.Rows(e.Cell.RowIndex), tbDataGridViewRow)
        Dim point2 As Point = System.Windows.Forms.Cursor.Position
        Dim p2 As Point = Me.PointToClient(point2)
        ' The cursor position is converted to form client coordinates and offset by 10 pixels
        ' right and down. For example, a cursor at client point (200, 50) places the tip at (210,
        ' 60), so it does not sit under the pointer.
        Dim tipPoint As Point = New Point(p2.X + 10, p2.Y + 10)
        Dim updateItem As UpdatePackageInfo = DirectCast(row.Tag, UpdatePackageInfo)
        Dim tipText As String = String.Empty
        Dim crackedText As String
        Select Case e.CellButton
            Case CellButtonStyle.Info
                Me.tipDgvCell.Show(Me.Language.GetString("TP_INFO"), Me, tipPoint)
            Case CellButtonStyle.CrakedInfo
                ' Starts from the generic version text. A Craked or Cracked value on the package
                ' replaces it with its own localized string.
                crackedText = Me.Language.GetString("VERSION_INFO")
                If updateItem.CrackedInfo = CrakedInfo.Craked Then
                    crackedText = Me.Language.GetString("VERSION_CRARKED")
                ElseIf updateItem.CrackedInfo = CrakedInfo.Cracked Then
                    crackedText = Me.Language.GetString("VERSION_CRACKED")
                End If
                Me.tipDgvCell.Show(crackedText, Me, tipPoint)
            Case CellButtonStyle.Ignore
                Me.tipDgvCell.Show(Me.Language.GetString("TP_IGNORE"), Me, tipPoint)
            Case CellButtonStyle.Document
                Me.tipDgvCell.Show(Me.Language.GetString("TP_CONTENT"), Me, tipPoint)
            Case CellButtonStyle.Backup
                If updateItem.SoftUpdatePara IsNot Nothing Then
                    tipText = String.Format("", updateItem.SoftUpdatePara.WelmeroVersion)
                    If updateItem.SoftUpdatePara.CrackedInfo = CrakedInfo.Cracked Then
                        tipText = String.Format("", updateItem.SoftUpdatePara.WelmeroVersion)
                    ElseIf updateItem.SoftUpdatePara.CrackedInfo = CrakedInfo.Craked Then
                        tipText = String.Format("", updateItem.SoftUpdatePara.WelmeroVersion)
                    End If
                End If
                ' The Backup tooltip is shown only when some text was produced; the Uninstall case
                ' below always calls Show.
                If tipText.Length > 0 Then
                    Me.tipDgvCell.Show(tipText, Me, tipPoint)
                End If
            Case CellButtonStyle.Uninstall
                tipText = ""
                If updateItem.SoftUpdatePara IsNot Nothing Then
                    tipText = String.Format("", updateItem.SoftUpdatePara.WelmeroVersion)
                End If
                Me.tipDgvCell.Show(tipText, Me, tipPoint)
            Case CellButtonStyle.None
                Me.tipDgvCell.Hide(Me)
        End Select
    End Sub

#End Region

#Region "右键菜单"

    ''' <summary>
    ''' For a group row with an empty group name, every row in its group is installed at once and no
    ''' menu appears. Otherwise the shared menu is cleared and rebuilt, so items from an earlier
    ''' group do not pile up.
    ''' </summary>
    Private Sub OnMouseEntercellTextShowMenu(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim groupRow As tbDataGridViewRow = DirectCast(sender, tbDataGridViewRow)
        If String.Compare(groupRow.GroupName, "") = 0 Then
            Me.InstallPackageInfos(groupRow.Group.Rows)
            Return
        End If
        menuUpdateAll.Items.Clear()
        Dim firstItem As ToolStripMenuItem = DirectCast(menuUpdateAll.Items.Add("", Nothing, AddressOf OnMenuItemClick), ToolStripMenuItem)
        firstItem.Name = "MENU_IGNORE_UPDATE_ALL"
        ' Storing the group row in each item's Tag lets OnMenuItemClick find the group without
        ' keeping extra form state.
        firstItem.Tag = sender
        Dim secondItem As ToolStripMenuItem = DirectCast(menuUpdateAll.Items.Add("", Nothing, AddressOf OnMenuItemClick), ToolStripMenuItem)
        secondItem.Name = "MENU_CANCEL_GROUP"
        secondItem.Tag = sender
        Dim row As tbDataGridViewRow = DirectCast(sender, tbDataGridViewRow)
        Dim location As Point = Me.PointToScreen(GetCellRectangle(row).Location)
        ' The menu opens below the group's click area. Its top is the cell's screen position plus
        ' the click-rect height plus 40 pixels.
        location.Y += row.GroupClickRect.Height + 40
        menuUpdateAll.Show(location)
    End Sub

    Private Sub OnMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim menu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim chk As Boolean
        ' The name match ignores case. MENU_IGNORE_UPDATE_ALL passes True as the update flag; any
        ' other item passes False.
        If String.Compare(menu.Name, "MENU_IGNORE_UPDATE_ALL", True) = 0 Then
            chk = True
        Else
            chk = False
        End If
        Dim grow As tbDataGridViewRow = DirectCast(menu.Tag, tbDataGridViewRow)
        Me.ApplyPackageProgressToAllSelectedItem(grow.Group.Rows, chk)
    End Sub

#End Region

#Region "计算选中的框的状态"
    ''' <summary>
    ''' Sorts the group's rows ascending, then keeps visible non-group rows whose progress status is
    ''' empty, Nomal, DownloadFailed or DownloadSucceed. Rows that are downloading, waiting or
    ''' transferring are skipped. Returns False only when no row qualifies. Once any row qualifies
    ''' it returns True, even if an update call failed.
    ''' </summary>
    Private Function ApplyPackageProgressToAllSelectedItem(ByVal lstRows As List(Of DataGridViewRow), ByVal update As Boolean) As Boolean
        If lstRows.Count > 0 Then
            lstRows.Sort(New DataGridViewRowComparer(SortType.ASC))
        End If
        Dim mlistSelected As New List(Of tbDataGridViewRow)()
        For Each row As tbDataGridViewRow In lstRows
            If row.Visible = False Then
                Continue For
            End If
            If row.isGroup Then
                Continue For
            End If
            Dim cellProgress As tbDataGridViewProgressCellEx = DirectCast(row.Cells("ProgressColumn"), tbDataGridViewProgressCellEx)
            ' A null Tag counts as eligible, so rows that were never started are included.
            If Not (cellProgress.Tag Is Nothing OrElse cellProgress.Tag = DownloadStatus.Nomal OrElse cellProgress.Tag = DownloadStatus.DownloadFailed OrElse cellProgress.Tag = DownloadStatus.DownloadSucceed) Then
                Continue For
            End If
            mlistSelected.Add(row)
        Next
        If mlistSelected.Count = 0 Then
            Return False
        End If
        Dim successed As Boolean = True
        Dim account As String = String.Empty
        For Each row As tbDataGridViewRow In mlistSelected
            ' The stop check runs at the top of the next pass. For example, with three rows where
            ' the second call fails, the first two are processed and the third is skipped.
            If successed = False Then
                Exit For
            End If
            successed = Me.UpdateAppClick(row, update, account)
            Dim updateitem As UpdatePackageInfo = DirectCast(row.Tag, UpdatePackageInfo)
            ' The first non-empty LoginAppleId found is passed to every later UpdateAppClick call
            ' in this batch, so later rows reuse that account.
            If account.Length = 0 Then
                account = updateitem.LoginAppleId
            End If
        Next
        mlistSelected.Clear()
        Return True
    End Function
#End Region
End Class
End Namespace
