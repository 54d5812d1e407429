' Drives the update table: it filters and searches the app grid, starts downloads or server
' installs for rows, and resets download state. IsItemInList first checks whether a matching
' package is already stored locally, and starts a download or a server install only when none is
' found. The update button opens a two-item menu whose choice, like the background worker, feeds
' the selected rows to BeginUpdateApps. Search requests replace any earlier filter thread, and
' that thread hands the work back to the UI thread. BindApps then hides ignored packages and rows
' that do not match.
Imports Welmero.CoreFoundation
Imports System.Threading
Imports System.IO
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

#Region "update table"
    Dim mController As frmApp 'mdi controller

    ''' <summary>
    ''' Grid control type kept for the table; the methods below work on BinDgv.
    ''' </summary>
    Dim mDataView As tbDataGridViewEx 'ui show datas
    ''' <summary>
    ''' Chooses which FunctionKey BindApps reports its search result under: device updates or server
    ''' updates.
    ''' </summary>
    Dim mShowDeviceData As Boolean
    ''' <summary>
    ''' Last filter thread, kept so a new search can abort it before starting another.
    ''' </summary>
    Dim mShowThread As Thread
    ''' <summary>
    ''' Compared with "UNIQUE_CODE" to pick how a local package is looked up, and used as the key
    ''' for the ignore list.
    ''' </summary>
    Dim mUniqueCode As String

    ''' <summary>
    ''' Nothing means "reload from AppDeviceDB on the next BindApps"; RunAppUpdateDataAsync resets
    ''' it for each search.
    ''' </summary>
    Private mCached_IgnorePackages As List(Of String)

    ''' <summary>
    ''' When set, a row's SoftUpdatePara.WelmeroVersion replaces item.Version as the version to look
    ''' up locally.
    ''' </summary>
    Dim mCached_Scaned As Boolean

#End Region

#Region "load view"

    ''' <summary>
    ''' Returns True when a local package already exists, since no download is needed. Otherwise it
    ''' returns the result of DownloadAppleSoft, or of UpdateFromWelmero when installAction is set.
    ''' </summary>
    Private Function IsItemInList(ByVal row As tbDataGridViewRow, ByVal installAction As Boolean, Optional ByVal loginName As String = "") As Boolean

        Dim ret As Boolean
        Dim item As UpdatePackageInfo
        Dim ver As String
        Dim localPackage As PackageInfo
        Dim rowPackage As PackageInfo
        Dim itemCell As tbDataGridViewTextBoxCell
        Dim progressCell As tbDataGridViewProgressCellEx
        Dim deviceId As String

        ret = True
        item = CType(row.Tag, UpdatePackageInfo)

        If Len(loginName) > 0 Then
            item.LoginAppleId = loginName
        End If

        ' The row shows Waiting before any lookup, so even the local-package paths pass through
        ' this state.
        Me.__SetDownloadStatus(row, DownloadStatus.Waiting, Nothing, 0)

        If Me.mUniqueCode = "UNIQUE_CODE" Then

            ver = item.Version
            If Me.mCached_Scaned Then
                If item.SoftUpdatePara IsNot Nothing Then
                    ver = item.SoftUpdatePara.WelmeroVersion
                End If
            End If

            localPackage = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(mApplication, item.Identifier, False, ver)

            If Not localPackage Is Nothing Then

                ' With no device attached, the row gets a text button instead of being pointed at
                ' the local file.
                If Me.mDevice Is Nothing Then
                    progressCell = CType(row.Cells("DGV_PROGRESS"), tbDataGridViewProgressCellEx)
                    progressCell.tbShowButton = True
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbTextShow = Language.GetString("PROGRESS_TEXT")
                Else
                    'package is downloaded, update the package path and refresh the row
                    rowPackage = CType(row.Tag, PackageInfo)
                    rowPackage.PackagePath = localPackage.PackagePath
                    Me.RefreshProgressView(row)
                End If

                Return ret
            End If

        Else

            ver = item.Version
            If Me.mCached_Scaned Then
                If item.SoftUpdatePara IsNot Nothing Then
                    ver = item.SoftUpdatePara.WelmeroVersion
                End If
            End If

            localPackage = Me.TestDownloadedIPAPackage(item.Identifier, ver, installAction)

            If Not localPackage Is Nothing Then
                'package is downloaded, update the package path and refresh the row
                rowPackage = CType(row.Tag, PackageInfo)
                rowPackage.PackagePath = localPackage.PackagePath
                Me.RefreshProgressView(row)

                Return ret
            End If

        End If

        itemCell = CType(row.Cells.Item("DGV_APPNAME"), tbDataGridViewTextBoxCell)
        ' Records on the name cell whether this row came from an install or an update request, so
        ' later handlers can tell the two apart.
        itemCell.Tag = IIf(installAction, SoftUpdateSource.kWelmeroServerInstall, SoftUpdateSource.kWelmeroServerUpdate)
        OnUpdateBegin(item, True)

        ' Stays empty when no device is connected, so the request is still sent without a device
        ' id.
        deviceId = ""
        If Not Me.mDevice Is Nothing Then
            deviceId = Me.mDevice.Identifier
        End If

        If Not installAction Then
            item.DeviceId = deviceId
            ret = mUpdateHelper.DownloadAppleSoft(item)

            ' Only the download path reports failure here; a False result from UpdateFromWelmero
            ' is just returned.
            If Not ret Then
                'error when download
                OnDownloadError(item, "")
            End If
        Else
            item.DeviceId = deviceId
            ret = mUpdateHelper.UpdateFromWelmero(item)
        End If

        Return ret

    End Function

#End Region

#Region "double-clicked"
    Private Sub menuUpdateAll_Opening(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Keeps the ignore button 5 pixels left of the refresh button, e.g. refresh at Left 400
        ' and width 80 puts it at X 315.
        Me.btnIngore.Location = New Point(Me.btnRefresh.Left - btnIngore.Width - 5, btnIngore.Top)

    End Sub


    Private Sub OnupdateAllClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAll.Click

        Dim managedAppItem As ToolStripMenuItem, userSelected As ToolStripMenuItem

        ' With no rows selected, neither menu choice would have anything to update, so the menu is
        ' not shown.
        If Me.BinDgv.SelectedRows.Count = 0 Then
            tbMessageBox.Show(Me, "设备已拔出", Language.GetString("MESSAGE_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The menu is rebuilt on each click, so items never pile up. Both items share one handler
        ' and differ only by Name.
        Me.menuUpdateAll.Items.Clear()

        userSelected = CType(Me.menuUpdateAll.Items.Add("选中APP", Nothing, AddressOf Me.OnMenuItemClickedRequestUpdate), ToolStripMenuItem)
        userSelected.Name = "selected"
        userSelected.Tag = sender

        managedAppItem = CType(Me.menuUpdateAll.Items.Add("选中 APP", Nothing, AddressOf Me.OnMenuItemClickedRequestUpdate), ToolStripMenuItem)
        managedAppItem.Name = "all"
        managedAppItem.Tag = sender

        ' Opens just below the clicked button, 3 pixels under its bottom edge.
        Me.menuUpdateAll.Show(CType(sender, Control), New Point(0, CInt(sender.Height + 3)))

    End Sub

    Private Sub OnMenuItemClickedRequestUpdate(ByVal sender As Object, ByVal e As EventArgs)

        Dim select_Updates As Boolean
        Dim menuItem As ToolStripMenuItem

        menuItem = CType(sender, ToolStripMenuItem)

        select_Updates = True
        ' The match ignores case; any name other than "selected" (here "all") passes False to
        ' BeginUpdateApps.
        If String.Compare(menuItem.Name, "selected", True) <> 0 Then
            select_Updates = False
        End If

        Me.BeginUpdateApps(Me.BinDgv.SelectedRows, select_Updates)

    End Sub

#End Region

#Region "update table data"
    Private Sub UpdateTableDataWithWorker(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Try
            ' e.Argument carries the Boolean passed to RunWorkerAsync; an exception is logged and
            ' leaves e.Result unset.
            e.Result = Me.BeginUpdateApps(Me.BinDgv.SelectedRows, CBool(e.Argument))

        Catch ex As Exception

            Utility.Error(ex.ToString())
        End Try

    End Sub

    Private Sub UpdateTableDataWithWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        If CBool(Not e.Result) Then
            tbMessageBox.Show(Me, Language.GetString("FIND_DOWNDLOAD_PACKAGE_FAILED"), Language.GetString("LOAD_TONGBUAPI_FAILED"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Re-enabled whatever the outcome, so the button is usable again after each run.
        btnUpdateAll.Enabled = True

    End Sub

#End Region

#Region "runasync"

    Private Sub RunAppUpdateDataAsync(ByVal appName As Object)

        Try
            ' Any running filter is aborted so that only the latest search text is applied. Errors
            ' from the abort are ignored so a new thread always starts.
            If Not mShowThread Is Nothing Then
                If mShowThread.ThreadState = ThreadState.Stopped Then
                Else

                    mShowThread.Abort()
                End If
            End If
        Catch ex As Exception

        End Try

        mCached_IgnorePackages = Nothing
        mShowThread = New Thread(AddressOf ThreadUpdateData)
        With mShowThread
            ' Background thread, so it never keeps the process alive on exit.
            .IsBackground = True
            .Start(appName)
        End With

    End Sub

    Private Sub ThreadUpdateData(ByVal appName As Object)

        ' Started on a worker thread, this posts itself to the UI thread and returns at once. The
        ' pause, the clear and the binding therefore run on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New WaitCallback(AddressOf ThreadUpdateData), appName)
            Return
        End If

        Try
            'wait for a small time...
            Utility.WaitSeconds(0.3)

            Me.BinDgv.ClearSelection()

            BindApps(CStr(appName))

        Catch ex As System.Exception
            Utility.Error(ex.ToString())

        End Try

    End Sub

    Private Sub BindApps(ByVal appName As String)
        Dim strPY As String
        Dim strEN As String
        Dim strCN As String

        Dim gridRow As tbDataGridViewRow
        Dim bindCount As Integer

        ' Name, pinyin forms and search text are all lowercased, so matching ignores case.
        appName = appName.ToLower()
        bindCount = 0

        If mCached_IgnorePackages Is Nothing Then
            mCached_IgnorePackages = AppDeviceDB.GetInstance().Get_Ignore_Package_Info(mUniqueCode)
        End If

        Me.BinDgv.SuspendLayout()

        For Each gridRow In Me.BinDgv.Rows

            ' Group header rows keep their visibility and are not counted.
            If gridRow.isGroup = True Then Continue For

            Dim item As UpdatePackageInfo = CType(gridRow.Tag, UpdatePackageInfo)

            'this is used to filter
            If mCached_IgnorePackages.Contains(item.Identifier) Then
                gridRow.Visible = False
                Continue For
            End If

            If appName.Length = 0 Then
                gridRow.Visible = True
                bindCount += 1

                Continue For
            End If

            ' Appending "" turns a Nothing cell value into an empty string before ToLower.
            strCN = (gridRow.Cells.Item("DGV_APPNAME").Value & "").ToString().ToLower()

            strPY = PinYinClass.MakePinYin(strCN, PinYinOptions.kPinYinFirstLetterForUnicode).ToLower()
            strEN = PinYinClass.MakePinYin(strCN, PinYinOptions.kPinEnForAll).ToLower()

            ' A row is shown when any of the three forms contains the text. For example, "ab"
            ' matches a name "ABC Tool" through strCN "abc tool".
            If strCN.Contains(appName) OrElse strPY.Contains(appName) OrElse strEN.Contains(appName) Then
                gridRow.Visible = True
                bindCount += 1
            Else
                gridRow.Visible = False
            End If
        Next

        Me.BinDgv.ResumeLayout()

        ' An empty search clears the message; otherwise it reports how many rows matched, e.g. 3.
        If appName.Length = 0 Then
            Me.mController.ShowInfoMsg(CType(IIf(Me.mShowDeviceData, FunctionKey.kApp_Search_DeviceUpdates, FunctionKey.kApp_Search_ServerUpdates), FunctionKey), "")
        Else
            Me.mController.ShowInfoMsg(CType(IIf(Me.mShowDeviceData, FunctionKey.kApp_Search_DeviceUpdates, FunctionKey.kApp_Search_ServerUpdates), FunctionKey), String.Format(Language.GetString("APP_SEARCH_RESULTCOUNT"), bindCount.ToString()))
        End If

    End Sub
#End Region

#Region "scan all..."

    Private Sub OnScanAppAsync(ByVal gridRows As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Try

            Dim packageIDS As Dictionary(Of String, FileSharingPackageInfo)

            ' Any exception is logged, which leaves Result unset.
            packageIDS = mDevice.InstalledApplications(ApplicationType.kAppStoreInstalledApps, False)

            ' The dictionary of App Store installed apps, handed to the worker's completion
            ' handler.
            e.Result = packageIDS

        Catch ex As Exception
            Utility.Error(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' reloads the device apps, or puts every downloaded row back to its downloaded state
    ''' </summary>
    ''' <param name="checked"></param>
    ''' <remarks></remarks>
    Private Sub MarkAllNeedInstallUserAppStatus(ByVal checked As Boolean)
        Dim gridRow As tbDataGridViewRow
        Dim progressCell As tbDataGridViewProgressCellEx

        Try

            ' True starts a fresh device app scan. False refreshes rows that finished downloading
            ' and detaches the install helper.
            If checked Then

                If Me.bgwGetDeviceApp.IsBusy Then
                    'first cancel it and then do new work
                    Me.bgwGetDeviceApp.CancelAsync()
                    ' Gives the cancelled worker a short time to stop. If it is still busy
                    ' afterwards, no new scan starts on this call.
                    Utility.WaitSeconds(0.2)
                End If

                If Not Me.bgwGetDeviceApp.IsBusy Then
                    Me.bgwGetDeviceApp.RunWorkerAsync()

                End If
            Else

                Dim needRefreshPackages As List(Of tbDataGridViewRow)
                needRefreshPackages = New List(Of tbDataGridViewRow)

                For Each gridRow In Me.BinDgv.Rows

                    If gridRow.isGroup = True Then Continue For

                    progressCell = CType(gridRow.Cells("DGV_PROGRESS"), tbDataGridViewProgressCellEx)

                    If progressCell.DownloadStatus = DownloadStatus.DownloadSucceed Then
                        needRefreshPackages.Add(gridRow)
                    End If

                Next

                ' Re-applying DownloadSucceed redraws each finished row's progress cell in its
                ' downloaded state.
                For i As Integer = needRefreshPackages.Count - 1 To 0 Step -1
                    Me.__SetDownloadStatus(needRefreshPackages(i), DownloadStatus.DownloadSucceed, Nothing, 0)
                Next

                If Not mInstallHelper Is Nothing Then
                    ' Unhooked before release, so install events stop reaching this form.
                    RemoveHandler mInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler
                    mInstallHelper = Nothing
                End If

                needRefreshPackages.Clear()
                needRefreshPackages = Nothing

            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
End Namespace
