' Drives the install page for a connected device: it loads package files from a package reader
' into the dgvSoft grid, marks each row by comparing the package identifier and version against
' the device, and hands chosen rows to an iPhoneInstallHelper that performs the installs. Startup
' goes through a timer tick that starts a background thread to request the device's application
' list and then initialise services. Package-reader callbacks and helper events may arrive off the
' UI thread, so most methods that touch controls re-enter themselves through Invoke first.
' _dictSoft maps each package path to its info and row; it is rebuilt on reload, updated on add,
' and pruned when an install succeeds. The install button, the ColProcess progress cell and the
' ColAciton tag together carry each row's visible state.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPhoneInstallForm

    ''' <summary>
    ''' Background thread started by LoadOnStart; InitControls and BeforeFormClose abort it while it
    ''' is still running, so a re-initialised or closing form does not leave an older loader
    ''' working.
    ''' </summary>
    Private m_ThreadLoading As Thread
    ''' <summary>
    ''' Every install, cancel and installed-state check in this class goes through this helper, and
    ''' its DeviceIdentifier is what OnInstall and OnUpdateInstallCount use to ignore events meant
    ''' for other devices.
    ''' </summary>
    Private m_InstallHelper As iPhoneInstallHelper
    ''' <summary>
    ''' Cached result of CheckIsIPad: 0 means not yet checked, 1 means the product type matched, 2
    ''' means it did not.
    ''' </summary>
    Private m_IPadState As Integer

    ''' <summary>
    ''' Aborts any earlier loader thread first so only one runs, then starts TmrLoad so the heavier
    ''' loading happens on a later tick rather than inside this initialisation call.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        If m_ThreadLoading IsNot Nothing AndAlso m_ThreadLoading.ThreadState <> Threading.ThreadState.Stopped Then
            m_ThreadLoading.Abort()
        End If
        ' Removing before adding stops repeated InitControls calls from stacking extra
        ' subscriptions through AddHandler.
        RemoveHandler Me.TmrLoad.Tick, AddressOf LoadOnStart
        AddHandler Me.TmrLoad.Tick, AddressOf LoadOnStart
        Me.TmrLoad.Start()
    End Sub

    ''' <summary>
    ''' Stopping the timer first makes the tick one-shot; the work moves to a background thread so
    ''' the UI stays responsive and the thread does not keep the process alive on exit.
    ''' </summary>
    Private Sub LoadOnStart(ByVal sender As Object, ByVal e As EventArgs) Handles TmrLoad.Tick
        Me.TmrLoad.Stop()
        m_ThreadLoading = New Thread(AddressOf InitThatNeedRuningInTimer)
        m_ThreadLoading.IsBackground = True
        m_ThreadLoading.Start()
    End Sub

    ''' <summary>
    ''' Body of m_ThreadLoading: requests the device's application list with the UnLoadApplications
    ''' type and refresh flag False, then initialises services; any exception is written to the log
    ''' instead of ending the thread with an unhandled error.
    ''' </summary>
    Private Sub InitThatNeedRuningInTimer()
        Try
            Dim t As Date = Date.Now()
            ' ReloadSoftInfo makes this same request with True when the user refreshes; here the
            ' non-refresh form is used for the first load.
            Me._iPhone.InstalledApplications(ApplicationType.UnLoadApplications, False)
            Me.InitServices()
        Catch ex As Exception
            Common.Log("iPhoneInstall.vb中LoadOnStart执行超时" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Extends the base grid setup so each grid accepts dropped files; each remove-then-add pair
    ''' keeps a drag handler attached once however often this runs.
    ''' </summary>
    Protected Overrides Sub InittbDataGridView(ByVal dgv As tbDataGridView, ByVal name As String)
        MyBase.InittbDataGridView(dgv, name)
        Dim dgvCurrent As tbDataGridView = dgv
        RemoveHandler dgv.DragEnter, AddressOf dgv_DragEnter
        AddHandler dgv.DragEnter, AddressOf dgv_DragEnter
        RemoveHandler dgv.DragDrop, AddressOf dgv_DragDrop
        AddHandler dgv.DragDrop, AddressOf dgv_DragDrop
        dgvCurrent = Nothing
    End Sub

    ''' <summary>
    ''' On close, detaches the package-reader events so the reader no longer calls into this form,
    ''' then aborts the search thread and the loading thread; abort errors are swallowed so closing
    ''' continues either way.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        ' The reader is taken from the application's service lookup here rather than relying on
        ' whatever the field currently holds.
        Me._packageReader = CType(Me._application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        If Not Me._packageReader Is Nothing Then
            RemoveHandler Me._packageReader.PackageReload, AddressOf Me.OnPackageReload
            RemoveHandler Me._packageReader.PackageReloadCompleted, AddressOf Me.OnPackageReloadCompleted
        End If
        Try
            If Not Me._tdSearch Is Nothing AndAlso Me._tdSearch.IsAlive Then
                Me._tdSearch.Abort()
            End If
        Catch : End Try
        Try
            If Not Me.m_ThreadLoading Is Nothing AndAlso Me.m_ThreadLoading.IsAlive Then
                Me.m_ThreadLoading.Abort()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub DisposeResources()
        MyBase.DisposeResources()
    End Sub

#Region "底部菜单"

    ''' <summary>
    ''' Shortcut with an empty message, which the two-argument overload replaces with the default
    ''' localized text when showing.
    ''' </summary>
    Private Sub ShowSoftLoading(ByVal isLoading As Boolean)
        ShowSoftLoading(isLoading, String.Empty)
    End Sub

    Private Delegate Sub ShowSoftLoadingHandler(ByVal isLoading As Boolean, ByVal msg As String)
    ''' <summary>
    ''' Shows or hides the loading panel and locks the refresh button while it is visible; it can be
    ''' called from any thread because it re-enters itself on the UI thread through Invoke. When
    ''' hiding, the label text is left as it was.
    ''' </summary>
    Private Sub ShowSoftLoading(ByVal isLoading As Boolean, ByVal msg As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ShowSoftLoadingHandler(AddressOf ShowSoftLoading), New Object() {isLoading, msg})
        Else
            Me.pnlLoading.Visible = isLoading
            Me.btnRefresh.Enabled = Not isLoading
            Me.btnRefresh.tbTextEnable = Not isLoading
            If Not isLoading Then
                Exit Sub
            End If

            ' An empty message falls back to the localized default text before it is shown.
            If msg.Length = 0 Then msg = Me.Language.GetString("正在获取设备")
            Me.lblLoading.Text = msg
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Installs the selected rows whose install button is enabled. With more than one row selected,
    ''' rows tagged InstallHighter (a higher version already on the device) are skipped so a bulk
    ''' install does not downgrade; a single selected row is let through, so one package can still
    ''' be downgraded on purpose. For example, selecting three rows where one has a disabled button
    ''' and one is tagged InstallHighter queues only the third.
    ''' </summary>
    Protected Overrides Sub btnInstall_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.dgvSoft.SelectedRows.Count = 0 Then
            MessageBox.Show(Me.Language.GetString("请选择要安装的软件"), Me.Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        Dim lstRemoveDataGridViewRow As List(Of DataGridViewRow) = New List(Of DataGridViewRow)()
        For Each row As tbDataGridViewRow In Me.dgvSoft.SelectedRows
            Dim cell As tbDataGridViewButtonCell = CType(row.Cells("ColInstall"), tbDataGridViewButtonCell)
            If Not cell.Enabled Then Continue For
            If Me.dgvSoft.SelectedRows.Count > 1 Then
                ' SetRowStateByInstalled writes the InstallHighter tag; concatenating with an
                ' empty string turns a missing tag into an empty string so the comparison below
                ' works on rows without a tag.
                Dim strState As String = CStr(row.Tag & "")
                If strState.ToLower().Trim() = PackageInstallState.InstallHighter.ToString().ToLower() Then
                    Continue For
                End If
            End If
            lstRemoveDataGridViewRow.Add(row)
        Next

        If lstRemoveDataGridViewRow.Count > 0 Then
            Me.InstallRows(lstRemoveDataGridViewRow)
            ' Use of the install function is recorded only when at least one row was actually
            ' queued.
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.InstallAll)
        End If
    End Sub

    ''' <summary>
    ''' Handles grid clicks: on the progress column of a failed row it opens the failure help page,
    ''' and on the install column it either cancels an install in progress or starts installing that
    ''' one row. Header clicks (RowIndex -1) and any exception end the handler without effect.
    ''' </summary>
    Protected Overrides Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            Dim dgvCurrent As tbDataGridView = CType(sender, tbDataGridView)
            If dgvCurrent Is Nothing OrElse e.RowIndex = -1 Then Exit Sub

            ' Columns are compared by name to decide which column received the click.
            If dgvCurrent.Columns("ColProcess").Name = dgvCurrent.Columns(e.ColumnIndex).Name Then
                Dim cellProgress As tbDataGridViewProgressCell = CType(Me.dgvSoft.Rows(e.RowIndex).Cells("ColProcess"), tbDataGridViewProgressCell)
                If cellProgress.tbIsInstallFailed Then
                    Common.OpenExplorer(WebUrl.InstallFailDescriptionUrl)
                End If
                Exit Sub
            End If

            If dgvCurrent.Columns("ColInstall").Name <> dgvCurrent.Columns(e.ColumnIndex).Name Then
                Exit Sub
            End If

            Dim currentRow As DataGridViewRow = dgvCurrent.Rows(e.RowIndex)
            Dim currentInfo As PackageInfo = Me.GetPackageInfoByDataGridViewRow(CType(currentRow, tbDataGridViewRow))
            Dim currentCell As tbDataGridViewButtonCell = CType(currentRow.Cells("ColInstall"), tbDataGridViewButtonCell)
            If Not currentCell.Enabled Then Exit Sub

            ' A click on a row the helper is already installing means cancel: the path is added to
            ' AbandonSoftList once, and the button shows the cancel-install text, disabled, until
            ' the helper reports a later state.
            If Me.m_InstallHelper.IsInstalling(currentInfo.PackagePath) Then
                If Not Me.m_InstallHelper.AbandonSoftList.Contains(currentInfo.PackagePath) Then
                    Me.m_InstallHelper.AbandonSoftList.Add(currentInfo.PackagePath)
                End If
                Me.SetInstallState(InstallState.CancelInstall, currentCell, currentRow, "", False)
                Exit Sub
            End If

            ' Starting the row again removes any earlier cancel mark, so the helper does not
            ' abandon this new request.
            If Me.m_InstallHelper.AbandonSoftList.Contains(currentInfo.PackagePath) Then Me.m_InstallHelper.AbandonSoftList.Remove(currentInfo.PackagePath)

            Dim lstRows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)()
            lstRows.Add(dgvCurrent.Rows(e.RowIndex))
            Me.InstallRows(lstRows)
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.InstallAll)
            currentRow = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key runs the shared MenuDelete action.
    ''' </summary>
    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            Me.MenuDelete()
        End If
    End Sub

    ''' <summary>
    ''' Re-evaluates the first row whose package matches both identifier and version, with
    ''' isCheckInstall True so an Installed result disables its button; rows without package info
    ''' are skipped and later matches are not touched.
    ''' </summary>
    Public Sub UpdateUnInstallSoft(ByVal identifier As String, ByVal version As String)
        Dim pkg As PackageInfo
        Dim currentRow As DataGridViewRow
        Dim strMsg As String
        For Each row As DataGridViewRow In Me.dgvSoft.Rows
            pkg = Me.GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
            If pkg Is Nothing OrElse pkg.Identifier <> identifier Then
                Continue For
            ElseIf pkg.Version <> version Then
                Continue For
            End If

            currentRow = row
            strMsg = ""
            ' isFit comes from the helper's device-family check for the package, so an unsuitable
            ' package is shown as not applicable rather than by its install state.
            Me.CheckRowInstallState(currentRow, identifier, version, Me.m_InstallHelper.CheckPackageFitDeviceProductType(pkg.UIDeviceFamily), True, strMsg)
            Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' Only one grid exists on this form, so every grid maps to index 0 and every index maps back
    ''' to dgvSoft.
    ''' </summary>
    Private Function GetDataGridViewIndex(ByVal dgv As DataGridView) As Integer
        Return 0
    End Function

    Private Function GetDataGridViewByIndex(ByVal idx As Integer) As DataGridView
        Return dgvSoft
    End Function

    ''' <summary>
    ''' Writes load progress to this device's node in the main tree, only when a node with the
    ''' device identifier exists; OnPackageReloadCompleted passes -1 when loading ends.
    ''' </summary>
    Protected Overrides Sub SetTreeNodeLoadProgress(ByVal value As Integer)
        If _iPhone IsNot Nothing AndAlso _application.MainTreeView.Nodes.IndexOfKey(Me._iPhone.Identifier) >= 0 Then
            _application.MainTreeView.Nodes(Me._iPhone.Identifier).ProgressValue = value
        End If
    End Sub

    ''' <summary>
    ''' Sets the count text on the device node; UpdateInstallCount passes an empty string to clear
    ''' it.
    ''' </summary>
    Private Sub SetTreeNodeCountNumber(ByVal count As String)
        If Me._iPhone IsNot Nothing AndAlso Me._application.MainTreeView.Nodes(Me._iPhone.Identifier) IsNot Nothing Then
            Me._application.MainTreeView.Nodes(Me._iPhone.Identifier).NodeCountNumber = count
        End If
    End Sub

    ''' <summary>
    ''' Tests the device product type once and caches the answer in m_IPadState so later calls skip
    ''' the string test. For example, a product type containing "ipad" in any letter case stores 1
    ''' and returns True; anything else stores 2 and returns False.
    ''' </summary>
    Private Function CheckIsIPad() As Boolean
        Dim isIPad As Boolean = False
        If Me.m_IPadState = 0 Then
            If Me._iPhone.ProductType.ToLower().Contains("ipad") Then
                isIPad = True
            End If
            If isIPad Then
                Me.m_IPadState = 1
            Else
                Me.m_IPadState = 2
            End If
        ElseIf Me.m_IPadState = 1 Then
            isIPad = True
        End If
        Return isIPad
    End Function

    ''' <summary>
    ''' Looks up this device's node in the main tree by device identifier; callers check the result
    ''' for Nothing before using it.
    ''' </summary>
    Private Function GetDeviceTreeNode() As tbTreeNode
        Return _application.MainTreeView.Nodes(Me._iPhone.Identifier)
    End Function

    ''' <summary>
    ''' Marks the device node as syncing while installs are pending and shows the pending count. For
    ''' example, count 3 sets InSync True and text "3"; count 0 sets InSync False and clears the
    ''' text.
    ''' </summary>
    Private Sub UpdateInstallCount(ByVal count As Integer)
        Dim node As tbTreeNode = Me.GetDeviceTreeNode()
        If node IsNot Nothing Then
            node.InSync = count > 0
        End If
        Me.SetTreeNodeCountNumber(CStr(IIf(count > 0, count, "")))
    End Sub

    ''' <summary>
    ''' Maps an install state to the row's appearance: the install button's text, enabled flag and
    ''' tbIsShowAlayse flag, plus the ColProcess cell's waiting and failure display. Succeed removes
    ''' the row from the grid and from _dictSoft instead of restyling it. Callers are expected to be
    ''' on the UI thread; the DoEvents at the end repaints at once during long install runs.
    ''' </summary>
    Private Sub SetInstallState(ByVal state As InstallState, ByVal cellButton As tbDataGridViewButtonCell, ByVal row As DataGridViewRow, Optional ByVal strFailMsg As String = "", Optional ByVal isCancel As Boolean = False)
        Select Case state
            Case InstallState.Transfering
                Dim cellTransfer As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                If cellTransfer Is Nothing Then
                    Exit Sub
                End If
                cellTransfer.tbIsWaiting = False
                ' Transfering arrives repeatedly during a copy, so the button is rewritten to the
                ' cancel text only when it does not already show it, and not at all when the
                ' helper reports the transfer as cancelled.
                If Not isCancel AndAlso cellButton.Value <> Me.Language.GetString("取消") Then
                    cellButton.Value = Me.Language.GetString("取消")
                    cellButton.Enabled = True
                    cellButton.tbIsShowAlayse = True
                End If

            Case InstallState.UnSucceed
                Dim cellFailed As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                If cellFailed.tbIsWaiting Then
                    cellFailed.tbIsWaiting = False
                End If
                ' With no message the row only gets the failure button text; with one, the
                ' progress cell switches to its failed display, which dgvList_CellClick checks to
                ' open the help page, and the helper shows a tooltip formatted with the package
                ' name and version.
                If strFailMsg.Length > 0 Then
                    cellFailed.tbInstallFailedText = strFailMsg
                    cellFailed.tbIsInstallFailed = True
                    Dim info As PackageInfo = Me.GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
                    Me.m_InstallHelper.SetToolTip(String.Format("已转码失败_或_安装失败" & Me.Language.GetString("help_安装失败_通用_+_安装失败说明链接"), info.Name, info.Version))
                End If
                cellButton.Value = Me.Language.GetString("失败")
                cellButton.Enabled = True
                cellButton.tbIsShowAlayse = False

            Case InstallState.Installing
                cellButton.Value = Me.Language.GetString("安装中")
                cellButton.Enabled = False
                cellButton.tbIsShowAlayse = True
                Dim cellInstalling As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                cellInstalling.tbIsWaiting = True

            Case InstallState.Succeed
                ' The category count and the _dictSoft entry are updated before the row is
                ' removed, while the row can still be mapped back to its package.
                Dim infoSucceed As PackageInfo = Me.GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
                If infoSucceed IsNot Nothing Then
                    Me.ReSetCategoryNumberAfterRemove(infoSucceed.GenreId)
                    If Me._dictSoft.ContainsKey(infoSucceed.PackagePath) Then
                        Me._dictSoft.Remove(infoSucceed.PackagePath)
                    End If
                End If
                Me.dgvSoft.RemoveGroupItem(CType(row, tbDataGridViewRow))
                ' Refreshes the footer count once the row is gone.
                Me.UpdateDataGridviewRowsCount(Nothing)

            Case InstallState.Waiting
                cellButton.Enabled = True
                cellButton.tbIsShowAlayse = True
                cellButton.Value = Me.Language.GetString("等待中")

            Case InstallState.AuthBegin
                cellButton.Enabled = False
                cellButton.tbIsShowAlayse = True
                cellButton.Value = Me.Language.GetString("授权中")

            Case InstallState.RestoreContainer
                cellButton.Value = Me.Language.GetString("注入程序")
                cellButton.Enabled = False
                cellButton.tbIsShowAlayse = True

            Case InstallState.CheckFamilySharingStatus
                cellButton.Enabled = True
                cellButton.tbIsShowAlayse = True
                cellButton.Value = Me.Language.GetString("检查中")
                ' Clearing the ColAciton tag drops the Waiting marker that InstallRows set on the
                ' row.
                If row IsNot Nothing Then
                    row.Cells("ColAciton").Tag = Nothing
                End If
                Dim cellCheck As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                cellCheck.tbInstallFailedText = CStr(Me.Language.GetString("安装失败"))

            Case InstallState.UnZipping
                cellButton.Value = Me.Language.GetString("解压中")
                cellButton.Enabled = False
                cellButton.tbIsShowAlayse = True
                Dim cellUnZip As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                cellUnZip.tbIsWaiting = True

            Case InstallState.Nomal
                cellButton.Enabled = True
                cellButton.tbIsShowAlayse = False
                cellButton.Value = Me.Language.GetString("安装")
                ' Returning to the normal install look also clears the Waiting marker in
                ' ColAciton.
                If row IsNot Nothing Then
                    row.Cells("ColAciton").Tag = Nothing
                End If

            Case InstallState.CancelInstall
                cellButton.Enabled = False
                cellButton.tbIsShowAlayse = True
                cellButton.Value = Me.Language.GetString("取消安装")
                If row IsNot Nothing Then
                    row.Cells("ColAciton").Tag = Nothing
                End If

            ' Progress value -2 leaves the current value in place, since SetCellProgress writes
            ' only values of -1 or more, while the message still becomes the cell's text.
            Case InstallState.HaveNotInstall
                If row IsNot Nothing Then
                    cellButton.Enabled = True
                    cellButton.tbIsShowAlayse = False
                    cellButton.Value = Me.Language.GetString("未越狱")
                    Me.SetRowProgress(row, -2, strFailMsg)
                End If

        End Select
        ' Forces pending paint and input messages to be handled so the new state is visible
        ' immediately.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Updates the footer label with the row count, falling back to dgvSoft when no usable grid is
    ''' passed; it re-enters itself through Invoke when called off the UI thread.
    ''' </summary>
    Protected Overrides Sub UpdateDataGridviewRowsCount(Optional ByVal currentDgv As tbDataGridView = Nothing)
        If Me.InvokeRequired Then
            Me.Invoke(New LocalSoftForm.UpdateDataGridviewRowsCountDelegate(AddressOf UpdateDataGridviewRowsCount), New Object() {currentDgv})
        Else
            If currentDgv Is Nothing OrElse currentDgv.Rows Is Nothing Then
                currentDgv = Me.dgvSoft
            End If
            ' The interim counting text only stays visible when the grid is still unusable after
            ' the fallback; otherwise the next assignment replaces it at once.
            Me.lblInfo.Text = Me.Language.GetString("正在统计")
            If currentDgv Is Nothing OrElse currentDgv.Rows Is Nothing Then
                Exit Sub
            End If
            Me.lblInfo.Text = String.Format(Me.Language.GetString("共 {0} 个") & Me.Language.GetString("应用"), Me.ComputeRowsCount(currentDgv))
        End If
    End Sub

    Private Delegate Sub RemoveRowHandler(ByVal iRow As DataGridViewRow, ByVal dgv As DataGridView)
    ''' <summary>
    ''' Removes a row on the UI thread, only when the grid still contains it; any removal error is
    ''' swallowed.
    ''' </summary>
    Private Sub RemoveRow(ByVal iRow As DataGridViewRow, ByVal dgv As DataGridView)
        If Me.InvokeRequired Then
            Me.Invoke(New RemoveRowHandler(AddressOf RemoveRow), New Object() {iRow, dgv})
        Else
            Try
                If dgv IsNot Nothing AndAlso dgv.Rows.Contains(iRow) Then
                    dgv.Rows.Remove(iRow)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The ColPath cell's value serves as the row's key for helper lookups such as IsInstalling.
    ''' </summary>
    Private Function GetRowPackagePath(ByVal row As DataGridViewRow) As String
        Return CStr(row.Cells("ColPath").Value)
    End Function

    ''' <summary>
    ''' Starts a reload: shows the loading state, refreshes the device's application list with
    ''' refresh True, then asks the reader to load packages tagged with this form's Name. Progress
    ''' and completion come back through OnPackageReload and OnPackageReloadCompleted, which ignore
    ''' loads tagged with another source. Without a reader nothing happens.
    ''' </summary>
    Protected Overrides Sub ReloadSoftInfo(ByVal isRefresh As Boolean)
        ' Stays False until OnPackageReloadCompleted has rebuilt the list.
        Me._isReloadCategory = False
        If _packageReader Is Nothing Then Exit Sub
        Me.SetLoadingState(True)
        Me.lblLoading.Text = Me.Language.GetString("正在刷新应用")
        Me._iPhone.InstalledApplications(ApplicationType.UnLoadApplications, True)
        Me._packageReader.Load(Me.Name, isRefresh)
    End Sub

    Private Delegate Sub SetLoadingStateHandler(ByVal isLoading As Boolean)
    ''' <summary>
    ''' Locks both toolbar buttons and shows the loading panel, or the reverse;
    ''' OnPackageReloadCompleted undoes the locked state by setting the controls directly.
    ''' </summary>
    Private Sub SetLoadingState(ByVal isLoading As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLoadingStateHandler(AddressOf SetLoadingState), New Object() {isLoading})
        Else
            Me.btnInstallSoftList.Enabled = Not isLoading
            Me.btnRefresh.Enabled = Not isLoading
            Me.btnRefresh.tbTextEnable = Not isLoading
            Me.pnlLoading.Visible = isLoading
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Reader progress callback, marshalled to the UI thread; only loads started under this form's
    ''' Name update the tree progress and label. For example, index 50 of 200 packages sets progress
    ''' to 25.
    ''' </summary>
    Protected Overrides Sub OnPackageReload(ByVal package As PackageInfo, ByVal index As Integer, ByVal PackagesCount As Integer, ByVal strSource As String)
        If Me.InvokeRequired Then
            Me.Invoke(New LocalSoftForm.PackageReloadHandler(AddressOf OnPackageReload), New Object() {package, index, PackagesCount, strSource})
        Else
            If String.Compare(strSource, Me.Name, True) <> 0 Then
                Exit Sub
            End If
            Me.SetTreeNodeLoadProgress(CInt(index / PackagesCount * 100))
            Me.lblLoading.Text = String.Format(Me.Language.GetString("正在加载应用 {0}/{1}{2}"), index, PackagesCount, "")
        End If
    End Sub

    ''' <summary>
    ''' A single new package is inserted at the top with install checking, then categories and the
    ''' count are refreshed.
    ''' </summary>
    Protected Overrides Sub OnPackageAdd(ByVal package As PackageInfo)
        If Me.InvokeRequired Then
            Me.Invoke(New LocalSoftForm.OnPackageAddHandler(AddressOf OnPackageAdd), New Object() {package})
        Else
            Me.AddPackagesToDataGridView(New PackageInfo() {package}, True, True)
            Me.SetSoftCategory()
            Me.UpdateDataGridviewRowsCount(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Final reader callback: replaces the grid contents with the full list, clears the tree
    ''' progress, re-enables the buttons, sorts by modification date newest first, and rebuilds
    ''' categories and search timing before marking the category reload done.
    ''' </summary>
    Protected Overrides Sub OnPackageReloadCompleted(ByVal lstPackages As List(Of PackageInfo), ByVal strSource As String)
        If Me.InvokeRequired Then
            Me.Invoke(New LocalSoftForm.PackageReloadCompletedEventHandler(AddressOf OnPackageReloadCompleted), New Object() {lstPackages, strSource})
        Else
            If String.Compare(strSource, Me.Name, True) <> 0 Then
                Return
            End If
            ' _dictSoft is cleared together with the rows so it does not keep entries for removed
            ' rows.
            Me._dictSoft.Clear()
            Me.dgvSoft.Rows.Clear()
            ' isAddAtFirst False appends in list order; the sort below then decides display order.
            Me.AddPackagesToDataGridView(lstPackages.ToArray(), False, True)
            Me.SetTreeNodeLoadProgress(-1)
            Me.pnlLoading.Visible = False
            Me.btnRefresh.Enabled = True
            Me.btnInstallSoftList.Enabled = True
            Me.UpdateDataGridviewRowsCount(Nothing)
            Me.dgvSoft.Sort(Me.dgvSoft.Columns("ColModifyDate"), System.ComponentModel.ListSortDirection.Descending)
            Me.SetSoftCategory()
            Me.UpdateInterTimeOfSearch()
            Me._isReloadCategory = True
        End If
    End Sub

    Private Delegate Sub AddPackagesHandler(ByVal arrPackages As PackageInfo(), ByVal isAddAtFirst As Boolean, ByVal isCheckInstall As Boolean)
    ''' <summary>
    ''' Adds or refreshes grid rows for packages. With isCheckInstall, packages that do not fit the
    ''' device are skipped, as are new packages already installed at the same version; without it,
    ''' every package gets a row in the default uninstalled state. A row already holding the same
    ''' package path is reused and updated instead of duplicated. Each processed package is stored
    ''' in _dictSoft with its row, and rows the helper has queued get their Waiting, Transfering or
    ''' Installing look back. Errors are swallowed per package so one bad entry does not stop the
    ''' rest.
    ''' </summary>
    Private Sub AddPackagesToDataGridView(ByVal arrPackages As PackageInfo(), ByVal isAddAtFirst As Boolean, ByVal isCheckInstall As Boolean)
        Dim img As Image
        Dim info As PackageInfo
        Dim strMsg As String
        Dim installState As PackageInstallState
        Dim isContain As Boolean
        Dim isFit As Boolean
        Dim row As tbDataGridViewRow
        Dim strInstalledVersion As String
        Dim values As Object()
        Dim rowIndex As Integer
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New AddPackagesHandler(AddressOf AddPackagesToDataGridView), New Object() {arrPackages, isAddAtFirst, isCheckInstall})
                Return
            End If

            Me.dgvSoft.SuspendLayout()
            If isAddAtFirst Then
                ' Inserting each package at index 0 reverses the order, so the array is reversed
                ' first to keep its original order at the top. For example [A, B, C] becomes [C,
                ' B, A], and inserting each at 0 leaves A, B, C from the top down.
                Array.Reverse(arrPackages)
            End If
            img = Nothing
            For Each info In arrPackages
                strMsg = ""
                Try
                    isFit = True
                    strInstalledVersion = ""
                    installState = PackageInstallState.UnInstalled
                    If isCheckInstall Then
                        isFit = Me.m_InstallHelper.CheckPackageFitDeviceProductType(info.UIDeviceFamily)
                        If Not isFit Then
                            Continue For
                        End If
                        installState = Me.m_InstallHelper.CheckPackageInstalled(info.Identifier, info.Version, strInstalledVersion)
                    End If

                    ' Default icon, replaced by a clone of the package icon when icon loading is
                    ' enabled so the grid does not share the package's image instance.
                    img = My.Resources.download_software_40
                    If IniSetting.GetLoadAppIcon() AndAlso info.AppIcon IsNot Nothing Then
                        img = CType(CType(info.AppIcon, Image).Clone(), Image)
                    End If

                    row = Nothing
                    ' Contain looks the path up and hands back the existing row through the ByRef
                    ' argument.
                    isContain = Me.Contain(info.PackagePath, row)
                    If Not isContain Then
                        If isCheckInstall AndAlso PackageInstallState.Installed = installState Then
                            Continue For
                        End If
                        values = New Object() {img, _
                                               IIf(info.Name.Length > 0, info.Name, Path.GetFileNameWithoutExtension(info.PackagePath)) & vbCrLf & info.AppleId, _
                                               info.FileSizeDisplay, _
                                               info.Version, _
                                               info.DateDisplay.ToString("yyyy-MM-dd"), _
                                               info.LastModifyDate.ToString("yyyy-MM-dd HH:mm"), _
                                               Me.Language.GetString("安装"), _
                                               -1, _
                                               info.PackagePath, _
                                               "", _
                                               info.PinyinSort, _
                                               ""}
                        ' New rows are appended at the end, or inserted at the top when
                        ' isAddAtFirst.
                        rowIndex = Me.dgvSoft.Rows.Count
                        If isAddAtFirst Then
                            rowIndex = 0
                        End If
                        Me.dgvSoft.Rows.Insert(rowIndex, values)
                        row = CType(Me.dgvSoft.Rows(rowIndex), tbDataGridViewRow)
                    Else
                        Try
                            row.Cells("ColIcon").Value = img
                            row.Cells("ColAciton").Value = ""
                            ' An existing row is moved to the top for isAddAtFirst only while it
                            ' is still attached to the grid.
                            If isAddAtFirst AndAlso row.Index >= 0 Then
                                Me.dgvSoft.Rows.Remove(row)
                                Me.dgvSoft.Rows.Insert(0, row)
                            End If
                            Me.SetRowStateByInstalled(row, isFit, installState, strInstalledVersion, Me.dgvSoft, isCheckInstall, strMsg)
                        Catch ex As Exception
                        End Try
                    End If

                    ' A row that is not in the grid (index below 0) is neither styled nor
                    ' recorded.
                    If row.Index < 0 Then
                        Continue For
                    End If

                    CType(row.Cells("ColName"), tbDataGridViewTextBoxCell).CrackedInfo = info.CrackedInfo
                    CType(row.Cells("ColIcon"), tbDataGridViewImageCell).tbIconShadow = True

                    ' Rows the helper is not handling take their state from the install check; the
                    ' one currently being processed shows Transfering or Installing according to
                    ' the helper's transfer flag; other queued rows show Waiting.
                    If Not Me.m_InstallHelper.IsInstalling(info.PackagePath) Then
                        Me.SetRowStateByInstalled(row, isFit, installState, strInstalledVersion, Me.dgvSoft, isCheckInstall, strMsg)
                    ElseIf Me.m_InstallHelper.CurrentInstallPath = info.PackagePath Then
                        If Me.m_InstallHelper.IsCurrentTransfering Then
                            Me.SetInstallState(Welmero.AppUnion.InstallState.Transfering, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)
                        Else
                            Me.SetInstallState(Welmero.AppUnion.InstallState.Installing, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)
                        End If
                    Else
                        Me.SetInstallState(Welmero.AppUnion.InstallState.Waiting, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)
                    End If

                    ' Indexer assignment adds or overwrites, so seeing the same path again
                    ' replaces the entry rather than failing on a duplicate key.
                    Me._dictSoft(info.PackagePath) = New Object() {info, row}
                Catch ex As Exception
                End Try
            Next
            Me.dgvSoft.ResumeLayout()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks the helper how the given identifier and version compare with the copy on the device,
    ''' then applies that result to the row.
    ''' </summary>
    Private Function CheckRowInstallState(ByVal row As DataGridViewRow, ByVal identifier As String, ByVal version As String, ByVal isFit As Boolean, ByVal isCheckInstall As Boolean, ByRef strMsg As String) As Boolean
        Dim strInstalledVersion As String = ""
        Dim installState As PackageInstallState = Me.m_InstallHelper.CheckPackageInstalled(identifier, version, strInstalledVersion)
        Return Me.SetRowStateByInstalled(row, isFit, installState, strInstalledVersion, Nothing, isCheckInstall, strMsg)
    End Function

    ''' <summary>
    ''' Sets a row's install button and progress text from an install-check result. Rows the helper
    ''' is installing are left alone so an ongoing install's display is not overwritten. An unfit
    ''' package is disabled as not applicable before the state is considered, and Installed only
    ''' changes the row when isCheckInstall is set.
    ''' </summary>
    Private Function SetRowStateByInstalled(ByVal row As DataGridViewRow, ByVal isFit As Boolean, ByVal installState As PackageInstallState, ByVal strInstalledVersion As String, ByVal dgv As DataGridView, ByVal isCheckInstall As Boolean, ByRef strMsg As String) As Boolean
        Dim result As Boolean = False
        Dim strPackagePath As String = Me.GetRowPackagePath(row)
        If Me.m_InstallHelper.IsInstalling(strPackagePath) Then
            Return result
        End If

        Dim cellButton As tbDataGridViewButtonCell = CType(row.Cells("ColInstall"), tbDataGridViewButtonCell)
        If cellButton Is Nothing Then
            Return False
        End If

        If Not isFit Then
            cellButton.Enabled = False
            cellButton.Value = Me.Language.GetString("不适用")
            strMsg = Me.Language.GetString("该应用不适用于当前设备")
            ' -2 keeps the progress value and only sets the not-applicable text.
            Me.SetRowProgress(row, -2, strMsg)
            Return result
        End If

        Select Case installState
            Case PackageInstallState.InstallHighter
                cellButton.Enabled = True
                cellButton.Value = Me.Language.GetString("降级")
                Me.SetRowProgress(row, -2, String.Format(Me.Language.GetString("设备上已安装更高版本 {0}"), strInstalledVersion))
                ' btnInstall_Click reads this tag to leave the row out of multi-row installs.
                row.Tag = "InstallHighter"

            Case PackageInstallState.Installed
                If isCheckInstall Then
                    cellButton.Enabled = False
                    cellButton.Value = Me.Language.GetString("已安装")
                    ' -1 is written as the progress value; the empty message leaves the existing
                    ' text untouched.
                    Me.SetRowProgress(row, -1, "")
                End If

            Case PackageInstallState.InstallLower
                cellButton.Enabled = True
                cellButton.Value = Me.Language.GetString("升级")
                Dim cellProgress As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
                cellProgress.tbForColorStyle = tbDataGridViewProgressCell.ForColorStyle.Gray
                ' Format with no arguments returns the localized text unchanged.
                Me.SetRowProgress(row, -2, String.Format(Me.Language.GetString("可升级"), New Object() {}))

            Case PackageInstallState.UnInstalled
                cellButton.Enabled = True
                cellButton.Value = Me.Language.GetString("安装")

        End Select
        Return result
    End Function

    ''' <summary>
    ''' Queues rows for install in grid order. Rows are sorted by index, the first becomes the
    ''' selection and current cell, each row gets the Waiting tag in ColAciton, and rows with an
    ''' enabled button get the Waiting look and have their package added to one list passed to the
    ''' helper in a single call. Rows with a disabled button are skipped for the install but still
    ''' keep the Waiting tag.
    ''' </summary>
    Private Sub InstallRows(ByVal lstRows As List(Of DataGridViewRow))
        If lstRows Is Nothing Then
            Return
        End If

        Dim tmpRow As DataGridViewRow = Nothing
        ' Exchange sort by row index so the helper receives packages top to bottom; for example
        ' rows with indexes 5, 2, 7 become 2, 5, 7.
        For i As Integer = 0 To lstRows.Count - 2
            For j As Integer = i + 1 To lstRows.Count - 1
                If lstRows(i).Index > lstRows(j).Index Then
                    tmpRow = lstRows(i)
                    lstRows(i) = lstRows(j)
                    lstRows(j) = tmpRow
                End If
            Next
        Next

        Dim lstPackages As List(Of PackageInfo) = New List(Of PackageInfo)()
        For index As Integer = 0 To lstRows.Count - 1
            Dim row As DataGridViewRow = lstRows(index)
            ' Only the first row after sorting becomes the selection and current cell; setting
            ' CurrentCell can throw, for example on a cell that is not visible, and that is
            ' ignored.
            If index = 0 Then
                Try
                    Me.dgvSoft.ClearSelection()
                    Me.dgvSoft.CurrentCell = row.Cells(0)
                    row.Selected = True
                Catch ex As Exception
                End Try
            End If

            Dim cellState As DataGridViewCell = row.Cells("ColAciton")
            cellState.Tag = InstallState.Waiting.ToString()
            Dim cellButton As tbDataGridViewButtonCell = CType(row.Cells("ColInstall"), tbDataGridViewButtonCell)
            If cellButton IsNot Nothing Then
                If Not cellButton.Enabled Then
                    Continue For
                End If
                Me.SetInstallState(InstallState.Waiting, cellButton, row, "", False)
            End If

            Dim info As PackageInfo = Me.GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
            lstPackages.Add(info)
        Next

        ' The helper is called only when at least one package was collected.
        If lstPackages.Count > 0 Then
            Me.m_InstallHelper.InstallApplication(lstPackages)
        End If
    End Sub

    ''' <summary>
    ''' Handles family-sharing check events: start and end show and hide the loading panel, and
    ''' UnPass restyles the failing row with the state the helper supplied in args.
    ''' </summary>
    Private Sub OnCheckFamilySharing(ByVal args As InstallArgs)
        Select Case args.CheckFamilySharingStatus
            Case CheckFamilySharingStatus.CheckStart
                Me.ShowSoftLoading(True, CStr(Me.Language.GetString("正在检查家庭共享")))

            Case CheckFamilySharingStatus.CheckEnd
                Me.ShowSoftLoading(False, String.Empty)

            Case CheckFamilySharingStatus.UnPass
                Dim row As tbDataGridViewRow = CType(Me.GetDatagridRowByFilePath(args.FailFilePath), tbDataGridViewRow)
                If row Is Nothing Then
                    Exit Sub
                End If
                If row.Index <= -1 Then
                    Exit Sub
                End If
                Me.SetInstallState(args.InstallState, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)

        End Select
    End Sub

    ''' <summary>
    ''' Count events from a helper for a different device are ignored by comparing DeviceIdentifier.
    ''' </summary>
    Protected Overrides Sub OnUpdateInstallCount(ByVal sender As Object, ByVal args As UpdateInstallCountArgs)
        Dim helper As iPhoneInstallHelper = CType(sender, iPhoneInstallHelper)
        If helper.DeviceIdentifier <> Me.m_InstallHelper.DeviceIdentifier Then
            Return
        End If
        Me.UpdateInstallCount(args.InstallCount)
    End Sub

    ''' <summary>
    ''' Turns install events from the helper into row updates, dropping events for other devices.
    ''' Every state except Add2DataGridView needs the row for args.FailFilePath and stops when it is
    ''' missing or detached; Add2DataGridView carries new packages instead and adds them at the top
    ''' without install checks.
    ''' </summary>
    Protected Overrides Sub OnInstall(ByVal sender As Object, ByVal args As InstallArgs)
        Dim helper As iPhoneInstallHelper = CType(sender, iPhoneInstallHelper)
        If helper.DeviceIdentifier <> Me.m_InstallHelper.DeviceIdentifier Then
            Return
        End If

        Dim row As tbDataGridViewRow = Nothing
        If args.InstallState <> InstallState.Add2DataGridView Then
            row = CType(Me.GetDatagridRowByFilePath(args.FailFilePath), tbDataGridViewRow)
            If row Is Nothing Then
                Exit Sub
            End If
            If row.Index < 0 Then
                Return
            End If
        End If

        Select Case args.InstallState
            Case InstallState.Nomal
                Me.SetInstallState(InstallState.Nomal, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)

            Case InstallState.Waiting
                Me.SetInstallState(InstallState.Waiting, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)

            Case InstallState.HaveNotInstall
                Me.SetInstallState(InstallState.HaveNotInstall, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, args.ErrorMsg, False)

            Case InstallState.Transfering
                ' args.Cancel keeps the button from switching to the cancel text; the transfer
                ' percentage then goes to the progress cell.
                Me.SetInstallState(InstallState.Transfering, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", args.Cancel)
                Me.SetRowProgress(row, args.TransferProgress, "")

            Case InstallState.Installing
                Me.SetInstallProgress(row, args.InstallApplicationEventArgs)

            Case InstallState.Succeed
                Dim cellProgress As DataGridViewCell = row.Cells("ColProcess")
                Me.SetInstallState(InstallState.Succeed, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)

            Case InstallState.UnSucceed
                Me.SetInstallState(InstallState.UnSucceed, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, args.ErrorMsg, False)

            Case InstallState.Ready2Install
                ' Clears the Waiting tag that InstallRows set on the row.
                Dim cellState As DataGridViewCell = row.Cells("ColAciton")
                cellState.Tag = Nothing

            Case InstallState.Add2DataGridView
                Me.AddPackagesToDataGridView(args.LstPackageInfos.ToArray(), True, False)
                Me.UpdateDataGridviewRowsCount(Nothing)
                Me.SetSoftCategory()

            Case InstallState.CheckFamilySharingStatus
                Me.OnCheckFamilySharing(args)

            Case InstallState.AuthBegin
                Me.SetInstallState(InstallState.AuthBegin, CType(row.Cells("ColInstall"), tbDataGridViewButtonCell), row, "", False)

        End Select
    End Sub

    Private Delegate Sub SetInstallProgressHandler(ByVal row As tbDataGridViewRow, ByVal args As InstallApplicationEventArgs)
    ''' <summary>
    ''' Maps the helper's detailed install-progress value to a row state on the UI thread; on
    ''' failure the shown message joins the localized failure text and args.LastErrMsg.
    ''' </summary>
    Private Sub SetInstallProgress(ByVal row As tbDataGridViewRow, ByVal args As InstallApplicationEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New SetInstallProgressHandler(AddressOf SetInstallProgress), New Object() {row, args})
            Exit Sub
        End If

        Dim cellButton As tbDataGridViewButtonCell = CType(row.Cells("ColInstall"), tbDataGridViewButtonCell)
        Dim strMsg As String
        Select Case args.InstallProgress
            Case InstallapplicationProgress.Succeed
                Me.SetInstallState(InstallState.Succeed, cellButton, row, "", False)

            Case InstallapplicationProgress.Failed
                strMsg = CStr(Me.Language.GetString("安装失败")) & ": " & args.LastErrMsg
                Me.SetInstallState(InstallState.UnSucceed, cellButton, row, strMsg, False)

            Case InstallapplicationProgress.OnUnzip
                Me.SetInstallState(InstallState.UnZipping, cellButton, row, "", False)

            Case InstallapplicationProgress.OnInstall
                Me.SetInstallState(InstallState.Installing, cellButton, row, "", False)

            Case InstallapplicationProgress.OnRestoreContainer
                Me.SetInstallState(InstallState.RestoreContainer, cellButton, row, "", False)

            Case InstallapplicationProgress.OnTransfer
                Me.SetInstallState(InstallState.Transfering, cellButton, row, "", False)

        End Select
    End Sub

    ''' <summary>
    ''' Index-based form of SetRowProgress for the given grid.
    ''' </summary>
    Private Sub SetProgressByIndex(ByVal dgv As DataGridView, ByVal rowIndex As Integer, ByVal value As Integer, Optional ByVal strMsg As String = "")
        Me.SetRowProgress(dgv.Rows(rowIndex), value, strMsg)
    End Sub

    ''' <summary>
    ''' Clears the progress cell's waiting display before writing, so the value or message replaces
    ''' it.
    ''' </summary>
    Private Sub SetRowProgress(ByVal row As DataGridViewRow, ByVal value As Integer, Optional ByVal strMsg As String = "")
        Dim cellProgress As tbDataGridViewProgressCell = CType(row.Cells("ColProcess"), tbDataGridViewProgressCell)
        If cellProgress.tbIsWaiting Then
            cellProgress.tbIsWaiting = False
        End If
        Me.SetCellProgress(cellProgress, value, strMsg)
    End Sub

    ''' <summary>
    ''' Values of -1 and above are written and anything lower, such as the -2 used elsewhere, leaves
    ''' the current value; an empty message leaves the existing text. For example value -2 with a
    ''' message changes only the text.
    ''' </summary>
    Private Sub SetCellProgress(ByVal cellProgress As tbDataGridViewProgressCell, ByVal value As Integer, Optional ByVal strMsg As String = "")
        If cellProgress Is Nothing Then
            Exit Sub
        End If
        If value >= -1 Then
            cellProgress.Value = value
        End If
        If strMsg <> "" Then
            cellProgress.tbInstallFailedText = strMsg
        End If
    End Sub

    ''' <summary>
    ''' Only file drops get an effect; other drag data keeps the default effect, so the drop is
    ''' refused.
    ''' </summary>
    Private Sub dgv_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' Keeps only package files from the drop and passes them to the helper with True; a drop
    ''' without any shows a prompt instead.
    ''' </summary>
    Private Sub dgv_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        files = Me.FilterPackageFiles(files)
        If files.Length <= 0 Then
            MessageBox.Show(Me.Language.GetString("请拖入安装包文件"), Me.Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        Dim lstFiles As List(Of String) = New List(Of String)()
        For Each strFile As String In files
            lstFiles.Add(strFile)
        Next
        Me.m_InstallHelper.InstallApplication(lstFiles, True)
    End Sub

    ''' <summary>
    ''' Keeps files by extension, ignoring case: .ipa, .pxl and .deb. For example "a.IPA" and
    ''' "b.deb" pass while "c.zip" is dropped.
    ''' </summary>
    Private Function FilterPackageFiles(ByVal files As String()) As String()
        Dim lstFiles As List(Of String) = New List(Of String)()
        For Each strFile As String In files
            If strFile.ToLower().EndsWith(".ipa") Then
                lstFiles.Add(strFile)
            ElseIf strFile.ToLower().EndsWith(".pxl") Then
                lstFiles.Add(strFile)
            ElseIf strFile.ToLower().EndsWith(".deb") Then
                lstFiles.Add(strFile)
            End If
        Next
        Return lstFiles.ToArray()
    End Function

    ''' <summary>
    ''' Installs from a chosen XML list: reads identifiers from the file, matches them to packages
    ''' the reader knows, adds those packages to the top of the grid without install checks, and
    ''' queues their rows. The user is told when the list is empty, nothing matched, no rows were
    ''' found, or only part of the list matched.
    ''' </summary>
    Private Sub iPhoneInstallForm_BtnInstallClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstallSoftList.Click
        Dim ofdPackagePath As OpenFileDialog = New OpenFileDialog()
        With ofdPackagePath
            .Filter = "插件列表(*.xml)|*.xml"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Title = "选择插件列表"
            If .ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
        End With

        Dim dictIdentifier As Dictionary(Of String, PackageInfo) = iPhoneSoftXmlManager.GetSoftDictoryFromXml(ofdPackagePath.FileName)
        If dictIdentifier Is Nothing OrElse dictIdentifier.Keys.Count = 0 Then
            MessageBox.Show("插件包正在安装或当前设备没有可安装的插件", Me.Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        Dim lstInstallSoft As List(Of PackageInfo) = Me.GetInstallSoftList(dictIdentifier)
        If lstInstallSoft Is Nothing OrElse lstInstallSoft.Count = 0 Then
            MessageBox.Show("选择的文件的设备与当前设备不符合", CStr(Me.Language.GetString("提示")), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        Dim lstRows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)()
        Me.AddPackagesToDataGridView(lstInstallSoft.ToArray(), True, False)
        For Each infoInstall As PackageInfo In lstInstallSoft
            ' Each matched package is looked up again by path, so only rows that actually landed
            ' in the grid are queued, each once.
            Dim rowInstall As DataGridViewRow = CType(Me.GetDatagridRowByFilePath(infoInstall.PackagePath), DataGridViewRow)
            If rowInstall IsNot Nothing AndAlso rowInstall.Index >= 0 AndAlso Not lstRows.Contains(rowInstall) Then
                lstRows.Add(rowInstall)
            End If
        Next

        If lstRows.Count <= 0 Then
            MessageBox.Show("请选择插件文件", Me.Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' Partial match notice: for example 10 entries with 7 matched reports 3 not found, and
        ' installation still goes ahead for the 7.
        If lstInstallSoft.Count <> dictIdentifier.Count Then
            MessageBox.Show(String.Format("列表中共有 {0} 个插件{1}{2} 个插件未找到", dictIdentifier.Count, "，其中 ", dictIdentifier.Count - lstInstallSoft.Count), Me.Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        Me.m_InstallHelper.SetToolTip(CStr(Me.Language.GetString("正在安装插件")))
        Me.InstallRows(lstRows)
    End Sub

    ''' <summary>
    ''' Resolves each list entry to a package known to the reader, updating the passed dictionary in
    ''' place. Package identifiers are lowered before lookup, so entries match only under lower-case
    ''' keys. An entry holding Nothing takes the first matching package; an entry already holding
    ''' one is replaced when the version comparison returns the candidate's version. Entries still
    ''' Nothing at the end are left out, and the same package object is added once.
    ''' </summary>
    Private Function GetInstallSoftList(ByVal dicIdentifier As Dictionary(Of String, PackageInfo)) As List(Of PackageInfo)
        Dim lstPackages As List(Of PackageInfo)
        Dim lstNewInstall As List(Of PackageInfo) = New List(Of PackageInfo)()
        lstPackages = Me._packageReader.Packages(False)
        Dim info As PackageInfo
        Dim infoInList As PackageInfo
        Dim strIdentifier As String = ""
        info = Nothing
        infoInList = Nothing
        ' With no known packages nothing can match, so the empty list is returned.
        If lstPackages Is Nothing OrElse lstPackages.Count = 0 Then
            Return lstNewInstall
        End If

        For index As Integer = 0 To lstPackages.Count - 1
            info = lstPackages(index)
            strIdentifier = info.Identifier.ToLower()
            If dicIdentifier.ContainsKey(strIdentifier) Then
                infoInList = dicIdentifier(strIdentifier)
                If infoInList Is Nothing Then
                    dicIdentifier(strIdentifier) = info
                ElseIf VersionCompare.CompareVersion(info.Version, infoInList.Version) = info.Version Then
                    dicIdentifier(strIdentifier) = info
                End If
            End If
        Next

        For Each key As String In dicIdentifier.Keys
            infoInList = dicIdentifier(key)
            If infoInList IsNot Nothing AndAlso Not lstNewInstall.Contains(infoInList) Then
                lstNewInstall.Add(infoInList)
            End If
        Next
        Return lstNewInstall
    End Function

End Class
End Namespace
