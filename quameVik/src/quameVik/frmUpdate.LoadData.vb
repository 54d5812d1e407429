' Loads installed packages into this form's update grid and fills an identifier-keyed dictionary
' of update results. LoadData asks the package reader to load for this view. ProcessPackages
' reacts only to results tagged with this form's name and calls LoadPackages, which keeps one
' version per app with FilterPackages, checks updates in batches of 100 and shows each batch in
' the grid as it arrives. The row, version and loading-status helpers marshal themselves onto the
' UI thread, so they can be called from a worker thread. The event handlers refresh, search,
' ignore, reveal and update packages from the grid.
Imports System.IO

Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate
    Inherits quameVik.frmDeviceBase

#Region " 字段定义 "

    ''' <summary>
    ''' Each property below re-reads its source on every access, so getters such as UpdatesDict()
    ''' and CoreUpdateHelper.Instance() run again each time.
    ''' </summary>
    Private ReadOnly Property mfrmMyApp As frmApp
        Get
            Return m_FormApp
        End Get
    End Property
    Private ReadOnly Property mdgvPackage As tbDataGridViewEx
        Get
            Return BinDgv
        End Get
    End Property

    ''' <summary>
    ''' Keyed by UpdatePackageInfo.Identifier; the batch loops assign by key, so a later result for
    ''' the same app replaces an earlier one instead of adding a duplicate.
    ''' </summary>
    Private ReadOnly Property mdicUpdatePackages As Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo)
        Get
            Return UpdatesDict()
        End Get
    End Property
    ''' <summary>
    ''' Given to the ignore dialog as its package list each time the dialog is shown.
    ''' </summary>
    Private ReadOnly Property mlstUpdatePackages As List(Of Welmero.CoreFoundation.UpdatePackageInfo)
        Get
            Return IgnoredList()
        End Get
    End Property

    ''' <summary>
    ''' Passed to the ignore dialog's constructor, so only its value at the moment the dialog is
    ''' first created reaches that dialog.
    ''' </summary>
    Private mboolRefresh As Boolean
    Private ReadOnly Property mApplePackage As ApplePackageReader
        Get
            Return PackageReaderOfProgram()
        End Get
    End Property

    ''' <summary>
    ''' Created on first use by btnIngore_Click and reused for every later showing.
    ''' </summary>
    Private mfrmIgnore As frmUpdateIgnore

    Private ReadOnly Property mCoreUpdateHelper As CoreUpdateHelper
        Get
            Return CoreUpdateHelper.Instance()
        End Get
    End Property

    ''' <summary>
    ''' False makes LoadPackages only redraw the grid from mdicUpdatePackages; True makes it discard
    ''' that dictionary and rebuild it from the package reader.
    ''' </summary>
    Private mboolIsViewMigrating As Boolean
    ''' <summary>
    ''' Forwarded as the last argument of every HtmlHelper.CheckSoftUpdate call below.
    ''' </summary>
    Private mboolIsOffLine As Boolean
    ''' <summary>
    ''' Read only in the rebuild branch: True splits packages by cracked state and checks them
    ''' through CheckIPSWUpdate, False uses CheckLocalSoftUpdate.
    ''' </summary>
    Private mboolIsViewDowngrade As Boolean

#End Region

#Region " 注册软件更新委托 "

    Private Delegate Sub SetRowImageHandler(ByVal dgvRow As tbDataGridViewRow, ByVal imageapp As Image)
    ''' <summary>
    ''' When called off the UI thread, it re-invokes itself through Invoke with the same two
    ''' arguments. A Nothing image leaves the icon unchanged, and any exception is discarded without
    ''' logging.
    ''' </summary>
    Private Sub SetRowImage(ByVal dgvRow As tbDataGridViewRow, ByVal imageapp As Image)
        Try
            If Me.InvokeRequired Then
                Dim newdelegate As SetRowImageHandler
                newdelegate = New SetRowImageHandler(AddressOf SetRowImage)
                Dim objs(1) As Object
                objs(0) = dgvRow
                objs(1) = imageapp
                Me.Invoke(newdelegate, objs)
            Else
                If imageapp Is Nothing Then
                    Exit Sub
                End If
                Dim tbCell As tbDataGridViewTextBoxCell = dgvRow.Cells(STR_COLUMN_ICON)
                ' The cell gets a Clone of the bitmap rather than the caller's instance.
                tbCell.tbIcon = CType(imageapp, Bitmap).Clone()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Delegate Sub SetVersionHandler(ByVal dgvRow As tbDataGridViewRow, ByVal strVersion As String)
    ''' <summary>
    ''' Marshals onto the UI thread like SetRowImage, but logs failures instead of discarding them.
    ''' </summary>
    Private Sub SetVersion(ByVal dgvRow As tbDataGridViewRow, ByVal strVersion As String)
        Try
            If Me.InvokeRequired Then
                Dim newdelegate As SetVersionHandler
                newdelegate = New SetVersionHandler(AddressOf SetVersion)
                Dim objs(1) As Object
                objs(0) = dgvRow
                objs(1) = strVersion
                Me.Invoke(newdelegate, objs)
            Else
                dgvRow.Cells(STR_COLUMN_CURRENTVER).Value = strVersion
                ' The update count is recalculated after each version change, so the count stays
                ' in step with the grid.
                RefreshUpdateCount()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

#End Region

#Region " 加载数据 "


    Private Sub LoadData()
        ' The loading view is shown first; the package reader later reports back through
        ' ProcessPackages, which matches on this form's Name.
        Me.ShowLoadingView(True)
        mApplePackage.Load(Me.Name, False)
    End Sub

    Private Sub ProcessPackages(ByVal lstPackages As List(Of PackageInfo), ByVal strViewName As String)
        ' The comparison ignores case; results for other views, or results arriving after the form
        ' is disposed, are dropped.
        If String.Compare(strViewName, Me.Name, True) <> 0 Then Exit Sub
        If Me.IsDisposed Then
            Exit Sub
        End If
        LoadPackages()
    End Sub

    Private Sub LoadPackages()
        Dim lstUpdate As List(Of PackageInfo)
        Dim lstLocalInfo As List(Of PackageInfo)
        Dim package As PackageInfo
        Dim newpackage As UpdatePackageInfo
        Dim updateinfos As List(Of UpdatePackageInfo)
        Dim i As Integer

        ' This call and the one at the end bracket the whole load; the end call also runs after
        ' the early Exit Try and after a logged exception.
        SetRefreshStatus(True)
        Try

            If Not mboolIsViewMigrating Then
                If Me.InitCompleted Then
                    LoadUpdatePackages(mdicUpdatePackages, True)
                End If
            Else
                ' Existing entries are disposed and the grid is cleared before the rebuild, so
                ' stale rows never mix with new results.
                UnLoadingData()
                SetLoadingStatus(True)
                ' Only the highest version of each identifier goes on to the update check.
                lstLocalInfo = FilterPackages(mApplePackage.Packages(False))
                If lstLocalInfo.Count = 0 Then
                    SetLoadingStatus(False)
                    ' Exit Try skips the wait below but still reaches the final
                    ' SetRefreshStatus(False).
                    Exit Try
                End If

                If mboolIsViewDowngrade Then
                    Dim lstNormal As New List(Of PackageInfo)
                    Dim lstCracked As New List(Of PackageInfo)
                    For Each package In lstLocalInfo
                        ' Both Craked and CrakedResign count as cracked; cracked packages are
                        ' checked with boolIsCydia False and all others with True.
                        If package.CrackedInfo = CrakedInfo.Craked OrElse package.CrackedInfo = CrakedInfo.CrakedResign Then
                            lstCracked.Add(package)
                        Else
                            lstNormal.Add(package)
                        End If
                    Next
                    LoadPackages(lstCracked, False)
                    LoadPackages(lstNormal, True)
                Else
                    updateinfos = New List(Of UpdatePackageInfo)
                    lstUpdate = New List(Of PackageInfo)
                    i = 0

                    For Each package In lstLocalInfo
                        lstUpdate.Add(package)
                        i = i + 1
                        ' The second test flushes the last partial batch. For example, 250
                        ' packages are checked in batches of 100, 100 and 50, at i = 100, 200 and
                        ' 250.
                        If lstUpdate.Count = 100 OrElse i = lstLocalInfo.Count Then
                            updateinfos = mCoreUpdateHelper.CheckLocalSoftUpdate(lstUpdate)

                            For Each newpackage In updateinfos
                                mdicUpdatePackages(newpackage.Identifier) = newpackage
                            Next
                            If Me.InitCompleted Then
                                LoadUpdatePackages(updateinfos, False)
                            End If
                            ' Refresh status is cleared after the first batch, so the grid can be
                            ' used while later batches are still being checked.
                            SetRefreshStatus(False)
                            lstUpdate.Clear()
                        End If
                    Next

                    updateinfos.Clear()
                    lstUpdate.Clear()
                    updateinfos = Nothing
                    lstUpdate = Nothing
                End If

                SetLoadingStatus(False)
            End If

            If Not Me.InitCompleted Then
                ' When the form's initialisation is not complete, results only land in
                ' mdicUpdatePackages, and this half-second pause follows.
                Utility.WaitSeconds(0.5)
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString, STR_TITLE_UPDATE)
        End Try
        SetRefreshStatus(False)
    End Sub

    ''' <summary>
    ''' Uses the same batching of 100 as the parameterless LoadPackages. It exits at once on a
    ''' Nothing or empty list, so no dictionary entries or grid calls happen in that case.
    ''' </summary>
    Private Sub LoadPackages(ByVal lstLocalInfo As List(Of PackageInfo), ByVal boolIsCydia As Boolean)
        Dim package As PackageInfo
        Dim updatesoft As List(Of PackageInfo)
        Dim i As Integer

        Dim dicPartUpdates As Dictionary(Of String, UpdatePackageInfo)

        If lstLocalInfo Is Nothing Then Exit Sub
        If lstLocalInfo.Count = 0 Then Exit Sub

        dicPartUpdates = New Dictionary(Of String, UpdatePackageInfo)
        updatesoft = New List(Of PackageInfo)

        i = 0

        For Each package In lstLocalInfo
            updatesoft.Add(package)
            i = i + 1
            If updatesoft.Count = 100 OrElse i = lstLocalInfo.Count Then
                ' Each batch gets a fresh dictionary from CheckIPSWUpdate; only its values are
                ' merged into mdicUpdatePackages.
                dicPartUpdates = CheckIPSWUpdate(updatesoft, boolIsCydia)

                For Each newpackage As UpdatePackageInfo In dicPartUpdates.Values
                    mdicUpdatePackages(newpackage.Identifier) = newpackage
                Next

                If Me.InitCompleted Then
                    LoadUpdatePackages(dicPartUpdates, False)
                End If

                SetRefreshStatus(False)
                updatesoft.Clear()
            End If
        Next

        updatesoft.Clear()
        dicPartUpdates.Clear()
        updatesoft = Nothing
        dicPartUpdates = Nothing
    End Sub

    ''' <summary>
    ''' Marshalled onto the UI thread. True makes the search box read-only and sets InSync to True
    ''' (the sync sign) on this view's tab node; False reverses both.
    ''' </summary>
    Private Sub SetLoadingStatus(ByVal isLoading As Boolean)
        Dim i As Integer = 0
        Dim node As tbTreeNode

        Dim newdelegate As SetLoadingStatusHandler

        If Me.InvokeRequired Then
            newdelegate = New SetLoadingStatusHandler(AddressOf SetLoadingStatus)
            Dim objs(0) As Object
            objs(0) = isLoading
            Me.Invoke(newdelegate, objs)
        Else
            Me.txtSearch.ReadOnly = isLoading
            Me.SetLoadingStatus(Me.btnIngore, isLoading)
            ' The tab node is looked up by this form's Name; if no node has that key, only the
            ' search box and button change.
            node = CType(mfrmMyApp.tabMain.Nodes(Me.Name), tbTreeNode)
            If Not node Is Nothing Then
                node.InSync = isLoading
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns one PackageInfo per Identifier. For example, A v1, A v2 and B v1 give two entries,
    ''' with A's entry being whichever version Common.CompareVer ranks higher.
    ''' </summary>
    Private Function FilterPackages(ByVal lstPackage As List(Of PackageInfo)) As List(Of PackageInfo)

        Dim dic As Dictionary(Of String, PackageInfo) = New Dictionary(Of String, PackageInfo)
        Dim lstResult As List(Of PackageInfo)
        Dim package As PackageInfo
        Dim package1 As PackageInfo
        Dim comres As Integer

        ' 过滤同一个软件的多个版本
        For Each package In lstPackage
            If dic.ContainsKey(package.Identifier) = False Then
                dic.Add(package.Identifier, package)
            Else
                package1 = dic(package.Identifier)
                comres = Common.CompareVer(package1.Version, package.Version, 4)
                ' The stored package is replaced only when it compares lower; on equal versions
                ' the first one seen stays.
                If comres < 0 Then
                    dic(package.Identifier) = package
                End If
            End If
        Next
        lstResult = New List(Of PackageInfo)
        For Each package In dic.Values
            lstResult.Add(package)
        Next
        Return lstResult
    End Function

    ''' <summary>
    ''' Returns an empty dictionary, never Nothing, for an empty list or a missing device; otherwise
    ''' the device's product, OS version, serial number and jailbreak flag go into the query.
    ''' </summary>
    Private Function CheckIPSWUpdate(ByVal lstPackages As List(Of PackageInfo), ByVal Device As Welmero.Device.iPhoneDevice) As Dictionary(Of String, UpdatePackageInfo)

        Dim dicUpdates As Dictionary(Of String, UpdatePackageInfo)
        dicUpdates = New Dictionary(Of String, UpdatePackageInfo)

        If lstPackages Is Nothing OrElse lstPackages.Count = 0 Then Return dicUpdates
        If Device Is Nothing Then Return dicUpdates
        dicUpdates = ToUpdatePackages(Welmero.CoreFoundation.HtmlHelper.CheckSoftUpdate(lstPackages, iPhoneDeviceHelper.GetDeviceProduct(Device), Device.ProductVersion, Device.SerialNumber, Device.Jailbreaked, mboolIsOffLine))

        Return dicUpdates
    End Function

    Private Function CheckIPSWUpdate(ByVal lstPackages As List(Of PackageInfo), ByVal boolIsCydia As Boolean) As Dictionary(Of String, UpdatePackageInfo)
        Dim dicUpdates As Dictionary(Of String, UpdatePackageInfo)
        dicUpdates = New Dictionary(Of String, UpdatePackageInfo)

        If lstPackages Is Nothing OrElse lstPackages.Count = 0 Then Return dicUpdates
        ' With no device, empty strings stand in for product, version and serial, and boolIsCydia
        ' is passed in the jailbreak position.
        dicUpdates = ToUpdatePackages(Welmero.CoreFoundation.HtmlHelper.CheckSoftUpdate(lstPackages, "", "", "", boolIsCydia, mboolIsOffLine))
        Return dicUpdates
    End Function

    ''' <summary>
    ''' Same query as the device overload, but it reads the form's mDevice field and first copies
    ''' the dictionary values into a List(Of PackageInfo).
    ''' </summary>
    Private Function CheckIPSWUpdate(ByVal dicInstalledSoft As Dictionary(Of String, FileSharingPackageInfo)) As Dictionary(Of String, UpdatePackageInfo)
        Dim lstPackage As List(Of PackageInfo)
        Dim package As FileSharingPackageInfo

        Dim dicUpdates As Dictionary(Of String, UpdatePackageInfo)
        dicUpdates = New Dictionary(Of String, UpdatePackageInfo)

        If dicInstalledSoft Is Nothing OrElse dicInstalledSoft.Count = 0 Then Return dicUpdates
        If mDevice Is Nothing Then Return dicUpdates
        lstPackage = New List(Of PackageInfo)
        For Each package In dicInstalledSoft.Values
            lstPackage.Add(package)
        Next
        dicUpdates = ToUpdatePackages(Welmero.CoreFoundation.HtmlHelper.CheckSoftUpdate(lstPackage, iPhoneDeviceHelper.GetDeviceProduct(mDevice), mDevice.ProductVersion, mDevice.SerialNumber, mDevice.Jailbreaked, mboolIsOffLine))
        Return dicUpdates
    End Function

    Private Sub UnLoadingData()
        Dim app As UpdatePackageInfo

        For Each app In mdicUpdatePackages.Values
            ' Every entry is disposed before Clear, because the dictionary is the only place this
            ' file keeps them.
            app.Dispose()
        Next
        mdicUpdatePackages.Clear()
        If Me.InitCompleted Then
            ' The grid is reloaded from the now-empty dictionary, so it reflects the cleared
            ' state.
            LoadUpdatePackages(mdicUpdatePackages, True)
        End If
    End Sub

#End Region

#Region " 事件 "

    Private Sub TimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The timer is disabled first, so each tick triggers exactly one refresh until something
        ' enables it again.
        tmrLoad.Enabled = False
        RefreshData(True)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Me.txtSearch.Text.Length > 0 Then
            ' The search box and its tip text are both cleared before the refresh.
            Me.txtSearch.Text = ""
            CType(Me.txtSearch, tbSearch).SearchTipText = Me.txtSearch.Text
        End If
        RefreshData(True)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        ' Runs on the search box's timer-driven text change, not on a button click; the text is
        ' passed through Common.GetEnglishString before filtering.
        FilterAppBySearchText(Common.GetEnglishString(CType(Me.txtSearch, tbSearch).Text))
    End Sub

    Private Sub btnIngore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mfrmIgnore Is Nothing Then
            mfrmIgnore = New frmUpdateIgnore(mApplication, Me, mDevice, mboolRefresh)
        End If
        ' The ignored list is assigned on every click, so a reused dialog always shows the current
        ' list.
        mfrmIgnore.ListPackages = mlstUpdatePackages
        mfrmIgnore.ShowDialog(Me)
    End Sub

    Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiIgnore.Click

        ' Does nothing when no row is selected; otherwise all selected rows are passed together.
        If mdgvPackage.SelectedRows.Count <= 0 Then
            Exit Sub
        End If
        IngoreUpdate(mdgvPackage.SelectedRows)
    End Sub

    Private Sub mdgvPackage_KeyDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim package As UpdatePackageInfo

        If mdgvPackage.CurrentRow Is Nothing Then
            Exit Sub
        End If
        package = CType(mdgvPackage.CurrentRow.Tag, UpdatePackageInfo)
        If package Is Nothing Then
            Exit Sub
        End If

        ' PackagePath takes priority; OldPackagePath is revealed only when the first file does not
        ' exist and the second does.
        If File.Exists(package.PackagePath) Then
            Common.OpenExplorer(package.PackagePath)
            Exit Sub
        End If
        If package Is Nothing OrElse (Not File.Exists(package.OldPackagePath)) Then
            Exit Sub
        End If
        RevealFile(package.OldPackagePath)
    End Sub

    Private Sub tsmUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim package As PackageInfo
        Dim dgvRow As tbDataGridViewRow
        If mdgvPackage.SelectedRows Is Nothing OrElse mdgvPackage.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        ' Only SelectedRows(0) is updated, even when several rows are selected; its Tag is read as
        ' PackageInfo.
        dgvRow = CType(mdgvPackage.SelectedRows(0), tbDataGridViewRow)
        package = CType(dgvRow.Tag, PackageInfo)
        UpdateApp(package, Language)
    End Sub

#End Region

End Class
End Namespace
