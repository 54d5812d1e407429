' Keeps the update grid's rows in step with package data and download progress. Lists or single
' packages are funneled into one dictionary-based loader that can clear the grid, groups each
' package by soft-update and crack state, hides ignored packages and seeds each row's download
' cell from the download queue. Download events arrive by item, by identifier and version, or by
' row, and all end in the row overload of __SetDownloadStatus, which redraws the download cell.
' Each row's Tag holds its package, so the loader must run before any status change for that row.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

#Region "public 成员定义区"
    ''' <summary>
    ''' 数据显示的表格控件
    ''' </summary>
    Private gridMain As tbDataGridViewEx
#End Region

    ''' <summary>
    ''' 保存原有所有的软件数据，防止搜索需要删除后再恢复
    ''' </summary>
    Private dictUnFiltered As Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo)

    ''' <summary>
    ''' Packages whose rows were hidden because their identifier is ignored; emptied only when the
    ''' grid is cleared, and the Contains check skips a package already listed.
    ''' </summary>
    Private mListIgnoredUpdates As New List(Of Welmero.CoreFoundation.UpdatePackageInfo)
    ''' <summary>
    ''' When set, rows go into fixed cracked or soft-update groups with 44x44 icons, crack info is
    ''' not copied to the cell, and a finished download leaves dictUnFiltered and the count
    ''' untouched.
    ''' </summary>
    Private mbAllSoftwareCrack As Boolean
    ''' <summary>
    ''' Device id passed to the database when the ignored-package list is first loaded.
    ''' </summary>
    Private mDefaultDeviceId As String
    ''' <summary>
    ''' 忽略的安装包
    ''' </summary>
    Private mIgnoredPackages As List(Of String)
    ''' <summary>
    ''' Chooses the grouping in the loader and whether the new-version text comes from
    ''' SoftUpdatePara or Version.
    ''' </summary>
    Private mbIsSoftUpdateMode As Boolean

    ''' <summary>
    ''' 设置下载程序的状态
    ''' </summary>
    Private Sub __SetDownloadStatus(ByVal row As tbDataGridViewRow, _
                                    ByVal status As DownloadStatus, _
                                    Optional ByVal packageName As Welmero.CoreFoundation.MultiThreadDownloadItem = Nothing,
                                    Optional ByVal currentProgress As Int32 = 0)
        Dim cell As tbDataGridViewProgressCellEx
        Dim cellTbl As tbDataGridViewTextBoxCell
        Dim packageInfo As Welmero.CoreFoundation.UpdatePackageInfo
        Dim info As Welmero.CoreFoundation.PackageInfo

        ' Every branch works on the download column's progress cell; its DataGridViewCell Tag
        ' records the logical state, which is not always the status passed in.
        cell = row.Cells(COL_DOWNLOAD)

        Select Case status
            ' Only this case falls through past the Select; every other case returns, so the
            ' bookkeeping after the Select runs only on success.
            Case DownloadStatus.DownloadSucceed
                cell.Enabled = True
                ' Without a device the cell shows plain text; with one it becomes a single button
                ' with cancel and ignore hidden, and its Tag is marked succeeded.
                If mDevice Is Nothing Then
                    cell.tbShowCancelButton = False
                    cell.tbProgressStyle = ProgressStyle.Text
                    cell.tbText = Language.GetString("")
                Else
                    cell.tbProgressStyle = ProgressStyle.OneButton
                    cell.tbShowCancelButton = False
                    cell.tbShowIgnoreButton = False
                    cell.tbText = ""
                    CType(cell, DataGridViewCell).Tag = DownloadStatus.DownloadSucceed
                End If

            Case DownloadStatus.DownloadFailed
                cell.tbProgressStyle = ProgressStyle.OneButton
                cell.tbShowCancelButton = False
                cell.tbShowIgnoreButton = True
                cell.tbText = Language.GetString("")
                ' The Tag goes back to Nomal so the row counts as idle, and PackagePath on the
                ' row's package is cleared.
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Nomal
                info = row.Tag
                info.PackagePath = ""
                Return

            Case DownloadStatus.Downloading
                ' The information cell's Tag holds the current download item; it is replaced only
                ' when empty or when the TaskID differs, so repeated progress events for one task
                ' keep the first item object.
                cellTbl = row.Cells(TBLCOL_INFORMATION)
                If cellTbl.Tag Is Nothing Then
                    cellTbl.Tag = packageName
                ElseIf DirectCast(packageName.ItemInfo, Welmero.CoreFoundation.MultiThreadDownloadItemInfo).TaskID <> _
                       DirectCast(DirectCast(cellTbl.Tag, Welmero.CoreFoundation.MultiThreadDownloadItem).ItemInfo, Welmero.CoreFoundation.MultiThreadDownloadItemInfo).TaskID Then
                    cellTbl.Tag = packageName
                End If
                cell.Enabled = True
                cell.tbShowCancelButton = True
                cell.tbProgressStyle = ProgressStyle.Progress
                cell.tbProgressValue = currentProgress
                cell.tbText = Language.GetString("LK_STATUS_DOWNLOADING")
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Downloading
                Return

            Case DownloadStatus.Waiting
                cell.Enabled = True
                cell.tbShowCancelButton = False
                cell.tbProgressStyle = ProgressStyle.Text
                cell.tbText = Language.GetString("LK_APP_NAME")
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Waiting
                Return

            Case DownloadStatus.DownloadCombining
                cell.Enabled = False
                cell.tbShowCancelButton = False
                cell.tbProgressStyle = ProgressStyle.Text
                cell.tbText = Language.GetString("LK_APP_COMBINING")
                ' Combining shows disabled text yet tags the cell as Downloading, so anything
                ' reading the Tag treats combining as still in progress.
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Downloading
                Return

            Case DownloadStatus.DownloadCancel, DownloadStatus.DownloadDeleted, DownloadStatus.Nomal
                ' Cancel, delete and normal all return to the idle action cell; LoginAppleId is
                ' blanked first, so SetDataGridViewActionCell rebuilds the cell from the cleared
                ' package.
                packageInfo = DirectCast(row.Tag, UpdatePackageInfo)
                packageInfo.LoginAppleId = ""
                SetDataGridViewActionCell(cell, packageInfo)
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Nomal
                Return

            Case DownloadStatus.FileNotExist
                ' A missing file shows text only and returns the Tag to Nomal.
                cell.Enabled = True
                cell.tbShowCancelButton = False
                cell.tbProgressStyle = ProgressStyle.Text
                cell.tbText = Language.GetString("")
                CType(cell, DataGridViewCell).Tag = DownloadStatus.Nomal
                Return

            Case Else
                Return

        End Select

        ' Reached only from DownloadSucceed: the item's TaskID is stored as PackagePath and its
        ' identifier replaces the package's, so the removal below uses the downloaded item's
        ' identifier.
        info = row.Tag
        If Not packageName Is Nothing Then
            info.PackagePath = DirectCast(packageName.ItemInfo, Welmero.CoreFoundation.MultiThreadDownloadItemInfo).TaskID
            info.Identifier = packageName.ItemInfo.Identifier
        End If

        ' In all-cracked mode the package stays in dictUnFiltered and the count is not refreshed.
        If mbAllSoftwareCrack Then
            Return
        End If

        ' Removing the finished package from dictUnFiltered takes it out of the data kept for
        ' restoring after a search; SetUpdateCount(-1) then refreshes the count.
        If dictUnFiltered.ContainsKey(info.Identifier) Then
            dictUnFiltered.Remove(info.Identifier)
        End If
        SetUpdateCount(-1)
    End Sub

    ''' <summary>
    ''' 设置下载状态
    ''' </summary>
    Private Sub __SetDownloadStatus(ByVal itemInfo As Welmero.CoreFoundation.MultiThreadDownloadItem, ByVal status As DownloadStatus, _
                                    Optional ByVal progress As Int32 = 0)
        Dim row As tbDataGridViewRow

        ' Only application items are looked up; for any other class row stays Nothing and no
        ' status is applied.
        If itemInfo.ItemInfo.Class = ResourceClass.ResourceClass_Application Then
            row = GetAppRow(DirectCast(itemInfo.ItemInfo, Welmero.CoreFoundation.MultiThreadDownloadItemInfo).Identifier, _
                                            itemInfo.ItemInfo.Version, -1)
        End If

        If Not row Is Nothing Then
            ' The item is passed on so the row overload can record its TaskID and, on success, its
            ' identifier.
            __SetDownloadStatus(row, status, itemInfo, progress)
        End If

    End Sub

    ''' <summary>
    ''' 设置下载状态
    ''' </summary>
    Private Sub __SetDownloadStatus(ByVal identifier As String, ByVal version As String, ByVal status As DownloadStatus, _
                                    Optional ByVal progress As Int32 = 0)
        Dim row As tbDataGridViewRow

        row = GetAppRow(identifier, version, -1)

        If Not row Is Nothing Then
            ' No download item is available here, so on success PackagePath and Identifier keep
            ' their current values.
            __SetDownloadStatus(row, status, Nothing, progress)
        End If
    End Sub

    ''' <summary>
    ''' 保存dict中的数据
    ''' </summary>
    Private Sub __SetDataDict(ByVal listPackages As List(Of Welmero.CoreFoundation.UpdatePackageInfo), ByVal isClear As Boolean)
        Dim tempDict As Dictionary(Of String, UpdatePackageInfo)
        '开始处理新数据
        If Not listPackages Is Nothing Then
            ' An empty list returns at once unless isClear is True, which clears the grid.
            ' A Nothing list does nothing.
            If listPackages.Count = 0 AndAlso Not isClear Then
                Return
            End If
            ' Keyed by Identifier, so for two packages with the same identifier only the later one
            ' gets a row.
            tempDict = New Dictionary(Of String, UpdatePackageInfo)

            For Each app As UpdatePackageInfo In listPackages
                tempDict(app.Identifier) = app
            Next
            __SetDataDict(tempDict, isClear)
            ' Safe to clear here because the loader has finished synchronously and rows keep the
            ' package objects, not the dictionary.
            tempDict.Clear()
        End If
    End Sub

    ''' <summary>
    ''' 向列表中插入一个元素
    ''' </summary>
    Private Sub __SetDataDict(ByVal app As Welmero.CoreFoundation.UpdatePackageInfo)
        Dim dict As Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo)

        dict = New Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo)
        ' Passed with isClear False, so the single row is appended to the existing rows.
        dict.Add(app.Identifier, app)

        __SetDataDict(dict, False)

        dict.Clear()
    End Sub

    ''' <summary>
    ''' 保存dict中的数据
    ''' </summary>
    Private Sub __SetDataDict(ByVal dict As Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo), ByVal isClear As Boolean)
        ' Invoke blocks until the UI thread finishes the load, which is why both callers can clear
        ' their dictionary right after.
        If InvokeRequired Then
            Invoke(New ClearAndSetRowDataCallBack(AddressOf __SetDataDict), dict, isClear)
        Else
            Dim i As Int32
            Dim cell As tbDataGridViewTextBoxCell
            Dim icon As Image
            Dim row As tbDataGridViewRow

            BinDgv.SuspendLayout()

            If isClear Then
                ' Walks backwards over non-group rows, detaching and disposing each icon before
                ' the rows themselves are cleared below.
                For i = BinDgv.Rows.Count - 1 To 0 Step -1
                    row = BinDgv.Rows(i)
                    If row.isGroup Then
                        Continue For
                    End If

                    cell = row.Cells(TBLCOL_INFORMATION)
                    icon = cell.tbIcon
                    cell.tbIcon = Nothing

                    If Not icon Is Nothing Then
                        icon.Dispose()
                    End If
                Next
            End If
            '首先取出需要过滤的application_identifier和列表

            If mIgnoredPackages Is Nothing Then
                ' Loaded from the database only while the cached list is Nothing; later loads
                ' reuse it.
                mIgnoredPackages = AppDeviceDB.GetInstance.Get_Ignore_Package_Info(mDefaultDeviceId)
            End If

            If isClear Then
                ' Group keys, rows and the hidden-package list are reset together, so groups are
                ' rebuilt from scratch.
                BinDgv.DictGroupKeys.Clear()
                BinDgv.Rows.Clear()
                mListIgnoredUpdates.Clear()
            End If

            Dim imgDefault As Image
            ' One clone of the default icon is made per load and shared by every row in that load
            ' without an AppIcon; packages with an icon get their own clone.
            imgDefault = My.Resources.app_icon_default.Clone
            For Each app As UpdatePackageInfo In dict.Values
                Dim row2Add As New tbDataGridViewRow
                Dim values As Object()
                Dim status As String
                Dim cellInfo As tbDataGridViewTextBoxCellEx

                status = GetUpdateVersionText(app)

                ' One entry per grid column, in column order; the identifier is carried in the
                ' seventh entry.
                values = {False, _
                          app.Name & "" & app.AppleId, _
                          status, _
                          app.FileSizeDisplay, _
                          app.MinimumOSVersion, _
                          "", _
                          app.Identifier, _
                          "", _
                          ""}

                If mbIsSoftUpdateMode Then
                    If mbAllSoftwareCrack Then
                        Dim sGroupName As String
                        Dim sGroupText As String
                        Dim bIconMore As Boolean
                        sGroupName = "LK_ALL_CRACKED"
                        sGroupText = "LK_ALL_CRACKED_GROUP_TEXT"
                        bIconMore = True
                        ' AddGroup runs for every package; the all-cracked group is the default,
                        ' and a package whose SoftUpdateSource is ForUpdate goes to the
                        ' soft-update group instead, with the more-icon turned off.
                        BinDgv.AddGroup(sGroupName, BinDgv.GroupRowTemplateArray, sGroupText)
                        If app.SoftUpdateSource = SoftUpdateSource.ForUpdate Then
                            sGroupName = "LK_APP_UPDATE_GROUP_UPDATE_SOFT_UPDATE"
                            sGroupText = "LK_APP_UPDATE_GROUP_UPDATE_SOFT_UPDATE_TEXT"
                            bIconMore = False
                        End If
                        row2Add = BinDgv.AddGroupItem(sGroupName, values, sGroupText)
                        row2Add.Group.ShowIconMore = bIconMore
                    Else
                        Dim sGroupNameCracked As String
                        Dim sGroupNameUncraked As String
                        sGroupNameUncraked = Language.GetString("LK_APP_UPDATE_GROUP_UNCRACK")
                        sGroupNameCracked = Language.GetString("LK_APP_CRACK")
                        BinDgv.AddGroup(sGroupNameUncraked, BinDgv.GroupRowTemplateArray, "")
                        BinDgv.AddGroup(sGroupNameCracked, BinDgv.GroupRowTemplateArray, "")

                        Dim sGroupKey As String
                        sGroupKey = sGroupNameUncraked
                        ' Craked goes to the cracked group, NoCraked uses the package's AppleId as
                        ' its group key, and any other value stays in the uncracked group.
                        If Welmero.CoreFoundation.CrakedInfo.Craked = app.CrackedInfo Then
                            sGroupKey = sGroupNameCracked
                        Else
                            If Welmero.CoreFoundation.CrakedInfo.NoCraked = app.CrackedInfo Then
                                sGroupKey = CType(app, Welmero.CoreFoundation.PackageInfo).AppleId
                            End If
                        End If
                        row2Add = BinDgv.AddGroupItem(sGroupKey, values, "")
                        row2Add.Group.ShowIconMore = True
                    End If
                Else
                    ' Outside soft-update mode rows are grouped by AppleId, and an empty AppleId
                    ' falls back to a localized name.
                    Dim sAppleId As String
                    BinDgv.AddGroup(Language.GetString(""), BinDgv.GroupRowTemplateArray, "")
                    sAppleId = app.AppleId
                    If sAppleId.Length = 0 Then
                        sAppleId = Language.GetString("")
                    End If
                    row2Add = BinDgv.AddGroupItem(sAppleId, values)
                End If

                icon = imgDefault
                If Not app.AppIcon Is Nothing Then
                    icon = app.AppIcon.Clone
                End If

                cellInfo = row2Add.Cells(TBLCOL_INFORMATION)
                cellInfo.tbIcon = icon
                ' Crack info and icon shadow are set only outside all-cracked mode; in it the icon
                ' is sized 44x44 instead.
                If mbAllSoftwareCrack = False Then
                    cellInfo.CrackedInfo = app.CrackedInfo
                End If
                If mbAllSoftwareCrack = False Then
                    cellInfo.tbIconShadow = True
                Else
                    cellInfo.tbIconSize = New Size(44, 44)
                End If
                cellInfo.tbShowIconInfo = True

                Dim b As Boolean = False
                ' Asks the download queue, through b, whether the package is waiting or
                ' downloading; if so the cell starts in the same waiting look __SetDownloadStatus
                ' gives, otherwise it gets the idle action cell.
                MultiThreadDownload.Instance.IsWaitingOrDownloading(app.ItemId, app.Identifier, b)
                Dim dbcell As tbDataGridViewProgressCellEx = row2Add.Cells(COL_DOWNLOAD)

                If b Then
                    dbcell.Enabled = True
                    dbcell.tbShowCancelButton = False
                    dbcell.tbProgressStyle = ProgressStyle.Text
                    dbcell.tbText = Language.GetString("LK_APP_NAME")
                    CType(dbcell, DataGridViewCell).Tag = DownloadStatus.Waiting
                Else
                    SetDataGridViewActionCell(dbcell, app)
                End If

                ' An ignored package still gets a row, but hidden, and is recorded in
                ' mListIgnoredUpdates.
                If True = mIgnoredPackages.Contains(app.Identifier) Then
                    row2Add.Visible = False

                    If Not mListIgnoredUpdates.Contains(app) Then
                        mListIgnoredUpdates.Add(app)
                    End If
                End If

                ' The row Tag carries the package that __SetDownloadStatus reads back.
                row2Add.Tag = app
            Next
            BinDgv.ResumeLayout()
            ' The count is refreshed once, after all rows are added.
            SetUpdateCount(-1)

        End If
    End Sub

    ''' <summary>
    ''' 刷新软件所在行的状态
    ''' </summary>
    Private Sub __UpdateRowStatus(ByVal app As Welmero.CoreFoundation.UpdatePackageInfo)
        Dim cellDownload As tbDataGridViewProgressCellEx
        Dim cellStatus As tbDataGridViewTextBoxCell
        Dim row As tbDataGridViewRow

        If InvokeRequired Then
            Invoke(New UpdateRowStatusCallBack(AddressOf __UpdateRowStatus), app)
        Else
            ' Looked up by identifier with an empty version; a package with no row is skipped.
            row = GetAppRow(app.Identifier, "", -1)
            If row Is Nothing Then
                Return
            End If

            ' Only the status text is recomputed from the package; the download cell's button
            ' style is set to one fixed value whatever the package state.
            cellStatus = row.Cells("")
            cellStatus.tbText = GetUpdateVersionText(app)

            cellDownload = row.Cells(COL_DOWNLOAD)
            Dim style As CellButtonStyle = CType(16767, CellButtonStyle)
            cellDownload.tbCellButtonStyle = style
        End If
    End Sub

    ''' <summary>
    ''' 获取软件的版本信息
    ''' </summary>
    Private Function GetUpdateVersionText(ByVal app As Welmero.CoreFoundation.UpdatePackageInfo) As Object
        ' Declared without a type, so both are Object and the function returns Object although the
        ' value it builds is text.
        Dim strNew, strOld

        strOld = Language.GetString("") & Language.GetString("") & ""
        strOld = strOld & app.OldVersion

        strNew = Language.GetString("") & Language.GetString("") & ""
        ' In soft-update mode a package without SoftUpdatePara gets the label with no version;
        ' otherwise app.Version is used, while the old part always comes from OldVersion.
        If mbIsSoftUpdateMode Then
            If Not app.SoftUpdatePara Is Nothing Then
                strNew = strNew & app.SoftUpdatePara.Version
            End If
        Else
            strNew = strNew & app.Version
        End If

        Return strOld & "" & strNew
    End Function

End Class
End Namespace
