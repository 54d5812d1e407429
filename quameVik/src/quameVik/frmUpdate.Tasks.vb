Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate

    ' Needs __SetDownloadStatus (frmUpdate.RowStatus), IsItemInList (frmUpdate.UpdateTable) and
    ' CheckRowCanUpdate (frmUpdate.ActionCell).

    ''' <summary>A download task changed (the download list's TaskUpdate): its row shows the task's state.</summary>
    Private Sub UpdateTaskStatus(ByVal item As MultiThreadDownloadItem)
        Select Case item.ItemInfo.Status
            Case TaskState.Waiting
                __SetDownloadStatus(item, DownloadStatus.Waiting, 0)
            Case TaskState.Downloading
                __SetDownloadStatus(item, DownloadStatus.Downloading, item.ItemInfo.Progress)
            Case TaskState.Failure
                __SetDownloadStatus(item, DownloadStatus.DownloadFailed, 0)
            Case TaskState.Completed, TaskState.SyncToiPod
                __SetDownloadStatus(item, DownloadStatus.DownloadSucceed, 0)
            Case Else
                __SetDownloadStatus(item, DownloadStatus.Nomal, 0)
        End Select
    End Sub

    ''' <summary>A download task was deleted from the download list: its row shows it.</summary>
    Private Sub DeleteViewInstalDowing(ByVal item As MultiThreadDownloadItem)
        __SetDownloadStatus(item, DownloadStatus.DownloadDeleted, 0)
    End Sub

    ''' <summary>The row's package is on disk (its PackagePath is set): the row shows it downloaded, ready to install.</summary>
    Private Sub RefreshProgressView(ByVal row As tbDataGridViewRow)
        __SetDownloadStatus(row, DownloadStatus.DownloadSucceed, Nothing, 0)
    End Sub

    ''' <summary>
    ''' The package of the app in that version that is already on disk among the local packages (the
    ''' package reader's list), or Nothing; an install takes any version when that one is missing.
    ''' </summary>
    Private Function TestDownloadedIPAPackage(ByVal identifier As String, ByVal version As String, ByVal installAction As Boolean) As PackageInfo
        Dim package As PackageInfo = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(mApplication, identifier, False, version)
        If package Is Nothing AndAlso installAction Then
            package = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(mApplication, identifier, False)
        End If
        If package IsNot Nothing AndAlso Not System.IO.File.Exists(package.PackagePath) Then
            Return Nothing
        End If
        Return package
    End Function

    ''' <summary>The update of the app is asked for (begin: its row waits for the download) or given up (the row is back to normal).</summary>
    Private Sub OnUpdateBegin(ByVal item As UpdatePackageInfo, ByVal begin As Boolean)
        __SetDownloadStatus(item.Identifier, item.Version, If(begin, DownloadStatus.Waiting, DownloadStatus.Nomal), 0)
    End Sub

    ''' <summary>The download of the update could not start: its row shows the failure and the reason (or the default one).</summary>
    Private Sub OnDownloadError(ByVal item As UpdatePackageInfo, ByVal reason As String)
        Dim row As tbDataGridViewRow = GetAppRow(item.Identifier, item.Version, -1)
        If row Is Nothing Then
            Return
        End If
        If String.IsNullOrEmpty(reason) Then
            reason = Language.GetString(FormRes.update_file_fail_default)
        End If
        Dim cell As tbDataGridViewProgressCellEx = CType(row.Cells(FormRes.col_Status), tbDataGridViewProgressCellEx)
        cell.Enabled = True
        cell.tbShowCancelButton = False
        cell.tbProgressStyle = ProgressStyle.Failed
        cell.tbText = Language.GetString(FormRes.update_download_failed)
        cell.tbTextFail = reason
    End Sub

    ''' <summary>
    ''' Updates the selected rows (selectedOnly) or every update row of the list that can be updated;
    ''' False when any of them could not be started.
    ''' </summary>
    Private Function BeginUpdateApps(ByVal selectedRows As DataGridViewSelectedRowCollection, ByVal selectedOnly As Boolean) As Boolean
        Dim rows As New List(Of tbDataGridViewRow)
        If selectedOnly Then
            For Each row As DataGridViewRow In selectedRows
                rows.Add(CType(row, tbDataGridViewRow))
            Next
        Else
            For Each row As DataGridViewRow In Me.BinDgv.Rows
                rows.Add(CType(row, tbDataGridViewRow))
            Next
        End If
        Dim result As Boolean = True
        For Each row As tbDataGridViewRow In rows
            If row.isGroup OrElse Not row.Visible OrElse TypeOf row.Tag IsNot UpdatePackageInfo OrElse Not CheckRowCanUpdate(row) Then
                Continue For
            End If
            If Not IsItemInList(row, False) Then
                result = False
            End If
        Next
        Return result
    End Function

    ' The list flow of frmUpdate.InitViewAndConnect: the update list of the local packages.

    ''' <summary>The cell values of a group row: the columns' names (a group row is drawn as one band with its group text).</summary>
    Private Function GetColumnNames() As Object()
        Dim names As New List(Of Object)
        For Each column As DataGridViewColumn In Me.BinDgv.Columns
            names.Add(column.Name)
        Next
        Return names.ToArray()
    End Function

    ''' <summary>
    ''' Reads the updates of the local packages (the package reader's list, checked by the update
    ''' helper) into mdicPackages, by identifier, and shows them; in auto update mode it starts them.
    ''' </summary>
    Private Sub ReloadPackage()
        Try
            If mPackageReader Is Nothing Then
                mPackageReader = TryCast(mApplication.GetService(GetType(IApplePackageReader)), ApplePackageReader)
                If mPackageReader IsNot Nothing Then
                    AddHandler mPackageReader.PackageReloadCompleted, AddressOf mPackageReader_PackageReloadCompleted
                End If
            End If
            If mUpdateHelper Is Nothing Then
                mUpdateHelper = CoreUpdateHelper.Instance()
            End If
            Dim packages As List(Of PackageInfo) = Nothing
            If mPackageReader IsNot Nothing Then
                packages = mPackageReader.Packages(False)
            End If
            Dim dict As New Dictionary(Of String, UpdatePackageInfo)
            If packages IsNot Nothing AndAlso packages.Count > 0 Then
                Dim updates As List(Of UpdatePackageInfo) = mUpdateHelper.CheckLocalSoftUpdate(packages)
                If updates IsNot Nothing Then
                    For Each update As UpdatePackageInfo In updates
                        dict(update.Identifier) = update
                    Next
                End If
            End If
            mdicPackages = dict
            If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
                Return
            End If
            Me.Invoke(New MethodInvoker(AddressOf ShowReloadedPackages))
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    ''' <summary>Shows the updates ReloadPackage read (on the UI thread); in auto update mode it starts them.</summary>
    Private Sub ShowReloadedPackages()
        __SetDataDict(mdicPackages, True)
        If mblnIsAutoUpdate Then
            StartAutoUpdate()
        End If
    End Sub

    ''' <summary>Starts the update of every update row that can be updated.</summary>
    Private Sub StartAutoUpdate()
        BeginUpdateApps(Me.BinDgv.SelectedRows, False)
    End Sub

    ''' <summary>The package reader read the local packages again: the update list is read again.</summary>
    Private Sub mPackageReader_PackageReloadCompleted(ByVal packages As List(Of PackageInfo), ByVal tg As String)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() ddlGuide(mblnCanDownGuide)))
        Else
            ddlGuide(mblnCanDownGuide)
        End If
    End Sub

    ''' <summary>
    ''' The phone came (True: its apps are read again) or went (False: the downloaded rows show the
    ''' state they have without a phone).
    ''' </summary>
    Private Sub SetDeviceConnected(ByVal connected As Boolean)
        MarkAllNeedInstallUserAppStatus(connected)
    End Sub

    ''' <summary>
    ''' A button of a row's status cell: the action button installs the downloaded package on the
    ''' phone (or starts the update when it is not downloaded), a failed download is asked for again,
    ''' cancel stops the row's download.
    ''' </summary>
    Private Sub mUpdateView_CellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Try
            If e.Cell Is Nothing OrElse e.Cell.RowIndex < 0 Then
                Return
            End If
            Dim row As tbDataGridViewRow = CType(Me.BinDgv.Rows(e.Cell.RowIndex), tbDataGridViewRow)
            Dim item As UpdatePackageInfo = TryCast(row.Tag, UpdatePackageInfo)
            If item Is Nothing Then
                Return
            End If
            Select Case CType(e.CellButton, CellButtonStyle)
                Case CellButtonStyle.OneButton
                    If mDevice IsNot Nothing AndAlso Not String.IsNullOrEmpty(item.PackagePath) AndAlso System.IO.File.Exists(item.PackagePath) Then
                        If mInstallHelper Is Nothing Then
                            mInstallHelper = iPhoneInstallHelper.GetInstance(mDevice)
                            AddHandler mInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler
                        End If
                        Dim packages As New List(Of PackageInfo)
                        packages.Add(item)
                        mInstallHelper.InstallApplication(packages, False)
                    Else
                        IsItemInList(row, False)
                    End If
                Case CellButtonStyle.Failed
                    IsItemInList(row, False)
                Case CellButtonStyle.Cancel
                    Dim download As MultiThreadDownload = MultiThreadDownload.Instance()
                    For Each task As MultiThreadDownloadItem In download.GetItems(ResourceClass.ResourceClass_Application, ResourceType.All, TaskState.All)
                        Dim info As MultiThreadDownloadItemInfo = task.ItemInfo
                        If info IsNot Nothing AndAlso String.Compare(info.Identifier, item.Identifier, True) = 0 Then
                            download.Stop(task)
                        End If
                    Next
                    __SetDownloadStatus(row, DownloadStatus.DownloadCancel, Nothing, 0)
            End Select
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    ''' <summary>The tip of a status cell's button under the mouse: cancel, or why the download failed.</summary>
    Private Sub mUpdateView_ShowToolTip(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        Try
            Dim ptClient As Point = Me.PointToClient(MousePosition)
            Dim ptTip As New Point(ptClient.X + 10, ptClient.Y + 10)
            Select Case CType(e.CellButton, CellButtonStyle)
                Case CellButtonStyle.Cancel
                    tipDgvCell.Show(Language.GetString(FormRes.update_status_cancel), Me, ptTip)
                Case CellButtonStyle.Failed
                    Dim cell As tbDataGridViewProgressCellEx = TryCast(e.Cell, tbDataGridViewProgressCellEx)
                    If cell IsNot Nothing AndAlso Not String.IsNullOrEmpty(cell.tbTextFail) Then
                        tipDgvCell.Show(cell.tbTextFail, Me, ptTip)
                    End If
                Case Else
                    tipDgvCell.Hide(Me)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The link text of a group row: every update of the group is started.</summary>
    Private Sub GroupClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim group As tbDataGridViewRow = TryCast(sender, tbDataGridViewRow)
        If group Is Nothing Then
            Return
        End If
        For Each row As tbDataGridViewRow In New List(Of tbDataGridViewRow)(group.Rows)
            If TypeOf row.Tag Is UpdatePackageInfo AndAlso CheckRowCanUpdate(row) Then
                IsItemInList(row, False)
            End If
        Next
    End Sub

    Private Delegate Sub InstallEventCallback(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)

    ''' <summary>
    ''' An install event of the program's install helper (for this page's phone): handed to the
    ''' row's install state (v_restoreManiaProgress) on the UI thread, in the other version's terms.
    ''' </summary>
    Private Sub OnInstallEventHandler(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        Dim helper As iPhoneInstallHelper = TryCast(sender, iPhoneInstallHelper)
        If helper IsNot Nothing AndAlso mDevice IsNot Nothing AndAlso helper.DeviceIdentifier <> mDevice.Identifier Then
            Return
        End If
        If Me.IsDisposed OrElse Not Me.IsHandleCreated OrElse args.PackageInfo Is Nothing Then
            Return
        End If
        If Me.InvokeRequired Then
            Me.BeginInvoke(New InstallEventCallback(AddressOf OnInstallEventHandler), sender, args)
            Return
        End If
        Dim converted As InstallArgs = InstallArgs.FromProgram(args)
        If converted IsNot Nothing Then v_restoreManiaProgress(sender, converted)
    End Sub

End Class
End Namespace
