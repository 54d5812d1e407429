' Fills and maintains the form's app grid from a package reader and a database, and reads the
' attached device's installed user apps in the background. The reader callbacks
' (OnWorkingProgress, OnWorkingSchedule, OnNewPackagesFound) act only in analyze-file mode, and
' OnWorkingSchedule and OnWorkingDone act only when the device UDID matches the form's Name. All
' row creation goes through AddPackageRows. It moves to the UI thread when needed, reuses rows
' whose package path is already shown, and records each row in mDictPackageRows keyed by package
' path. OnPackageRemovedFromSource uses that dictionary to delete rows. mIsReadingDeviceApps is
' set by the background worker and read by OnWorkingDone.
Imports System.ComponentModel
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    ''' <summary>
    ''' Caps how many packages get rows when the Plist schedule fires; SetLoadLimited is told
    ''' whether the reader returned more than this.
    ''' </summary>
    Private mLoadLimit As Integer
    ''' <summary>
    ''' True while the worker queries the device; while it is set, OnWorkingDone leaves the info
    ''' message untouched.
    ''' </summary>
    Private mIsReadingDeviceApps As Boolean

    ''' <summary>
    ''' Builds a localized progress line from done_count, total and the current package path for the
    ''' reading, uncompress and signing phases, and shows it as a tip.
    ''' </summary>
    Private Sub OnWorkingProgress(ByVal done_count As Integer, _
                                  ByVal total As Integer, _
                                  ByVal current_item As String, _
                                  ByVal action As IApplePackageReader.Action, _
                                  ByVal package_path As String)

        Dim info As String

        If FunctionMappingKey <> LangKey.AppList_AnalyzeFile Then
            Return
        End If

        info = String.Empty
        Select Case action
            Case IApplePackageReader.Action.Reading
                info = String.Format(Language.GetString(LangKey.AppAnalyze_Reading), _
                                     done_count, _
                                     total, _
                                     vbPascal(package_path))
                ShowTipMessage(True, info)
            Case IApplePackageReader.Action.Uncompress
                info = String.Format(Language.GetString(LangKey.AppAnalyze_Uncompress), _
                                     done_count, _
                                     total, _
                                     IO.Path.GetFileName(package_path))
                ShowTipMessage(True, info)
                ' Every 200th report (200, 400, and also 0 if reported) pushes the reader's
                ' current list into the grid at the top, so a large folder appears in batches;
                ' AddPackageRows skips paths already shown, so repeated batches do not duplicate
                ' rows.
                If done_count Mod 200 = 0 Then
                    SetListState(ListState.Loaded)
                    AddPackageRows(packageReader.Packages(False).ToArray, True, False)
                    ShowAppCount(-1)
                End If
            Case IApplePackageReader.Action.Signing, _
                 IApplePackageReader.Action.RSASigning
                info = String.Format(Language.GetString(LangKey.AppAnalyze_VerifySigning), _
                                     done_count, _
                                     total, _
                                     IO.Path.GetFileName(package_path))
                ShowTipMessage(True, info)
        End Select

        ' Pumps pending window messages so the tip and grid repaint while reader callbacks keep
        ' arriving on this thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reacts to reader phase changes for this form's device only: the UDID is compared
    ''' case-insensitively with the form's Name, and a disposed form or another mode is ignored.
    ''' </summary>
    Private Sub OnWorkingSchedule(ByVal device_udid As String, _
                                  ByVal schedule As ApplePackageReaderSchedule)

        If String.Compare(device_udid, Me.Name, True) <> 0 Then
            Return
        ElseIf Me.IsDisposed Then
            Return
        ElseIf FunctionMappingKey <> LangKey.AppList_AnalyzeFile Then
            Return
        End If

        ' None ends analyzing, Plist loads the first batch of rows, and Signing only shows the
        ' start tip.
        Select Case schedule
            Case ApplePackageReaderSchedule.None
                SetAnalyzing(False)

            Case ApplePackageReaderSchedule.Plist
                Dim device_apps As List(Of PackageInfo) = _
                    packageReader.Packages(False)

                ' Only the first mLoadLimit packages get rows. For example, 1200 packages with a
                ' limit of 500 add rows 0 to 499 and mark the list as limited.
                Dim b_IsLoadLimited As Boolean = device_apps.Count > mLoadLimit

                Dim loaded_apps As New List(Of PackageInfo)
                If b_IsLoadLimited Then
                    For pos As Integer = 0 To mLoadLimit - 1
                        loaded_apps.Add(device_apps(pos))
                    Next
                Else
                    ' Under the limit, the reader's list is handed on as it is instead of being
                    ' copied.
                    loaded_apps = device_apps
                End If

                SetLoadLimited(b_IsLoadLimited)
                ' Appends rows in reader order; force_insert False reuses rows whose path is
                ' already in the grid.
                AddPackageRows(loaded_apps.ToArray, False, False)
                loaded_apps.Clear()
                loaded_apps = Nothing
                SetListState(ListState.Loaded)

            Case ApplePackageReaderSchedule.Signing
                ShowTipMessage(True, Language.GetString(LangKey.AppAnalyze_SigningStart))
        End Select
    End Sub

    ''' <summary>
    ''' Finishes a reader run for this device. The list state comes from the database: Loaded when
    ''' it holds packages or in either cracked-search mode, which show Loaded even with no packages,
    ''' and Empty otherwise. Then functions are enabled again, the tip is hidden and
    ''' ResponseDeviceAction runs.
    ''' </summary>
    Private Sub OnWorkingDone(ByVal lstPackages As List(Of PackageInfo), _
                              ByVal device_udid As String)

        If String.Compare(device_udid, Me.Name, True) = 0 Then
            If Me.IsDisposed Then
                Return
            End If

            If Not mIsReadingDeviceApps Then
                mFrmApp.ShowInfoMsg(FunctionMappingKey, String.Empty)
            End If

            If LoadFromDatabase() OrElse _
                FunctionMappingKey = LangKey.AppList_ShortCrackedSearch OrElse _
                FunctionMappingKey = LangKey.AppList_AutoCrackSearch Then

                SetListState(ListState.Loaded)
            Else
                SetListState(ListState.Empty)
            End If
            EnableFuncGroup(True)
            ShowTipMessage(False, String.Empty)
            ResponseDeviceAction()
        End If
    End Sub

    ''' <returns>True when the database holds packages</returns>
    Private Function LoadFromDatabase() As Boolean
        ' Reads packages through LoadPackageFromDatabase(True) and updates the counter for the
        ' current mode; the local list and toolbar are refreshed whether or not anything was
        ' found.
        Dim bHasPackages As Boolean = False

        Dim db_packages As List(Of PackageInfo) = _
            LoadPackageFromDatabase(True)

        If FunctionMappingKey = LangKey.AppList_AnalyzeFile Then
            ShowAppCount(db_packages.Count)
        ElseIf FunctionMappingKey = LangKey.AppList_AutoCrackSearch Then
            SetLocalProgressValue(db_packages.Count)
        ElseIf FunctionMappingKey = LangKey.AppList_ShortCrackedSearch Then
            ShowCrackedItem(-1)
        End If

        If db_packages.Count > 0 Then
            ShowNoAppTip(False)
            bHasPackages = True
        End If

        ShowLocalList(True)
        RefreshToolbar(True)

        Return bHasPackages
    End Function

    ''' <summary>
    ''' Returns the rows added or reused for the given packages. Called off the UI thread, it calls
    ''' itself again through Invoke and returns that call's list.
    ''' </summary>
    Private Function AddPackageRows(ByVal lstPackages As PackageInfo(), _
                                    ByVal firstposition As Boolean, _
                                    ByVal force_insert As Boolean) As Object

        Dim lstAddedItem As New List(Of DataGridViewRow)

        Try
            If Me.InvokeRequired Then
                lstAddedItem = DirectCast(Me.Invoke(New AddItemHandler(AddressOf AddPackageRows), _
                                                    lstPackages, firstposition, force_insert), _
                                          List(Of DataGridViewRow))
                Return lstAddedItem
            End If

            ' Favourite identifiers and paths are fetched once per call and checked against each
            ' new row, instead of querying per package.
            Dim identifiers As List(Of String) = SoftManageDB.GetInstance.GetAllFavouriteIdentifier
            Dim paths As List(Of String) = SoftManageDB.GetInstance.GetAllFavouritePaths
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim default_icon As Image = DirectCast(My.Resources.app_icon_default.Clone, Image)
            Dim load_index As Integer = 0
            mDgvApp.SuspendLayout()
            For Each apkPackage As PackageInfo In lstPackages
                Try
                    Dim dgvrExist As tbDataGridViewRow = Nothing
                    Dim bExist As Boolean = False
                    ' Without force_insert, Contain finds the existing row by package path and
                    ' returns it through dgvrExist; with force_insert a new row is always
                    ' inserted.
                    If Not force_insert Then
                        bExist = Contain(apkPackage.PackagePath, dgvrExist)
                    End If

                    If Not bExist Then
                        Dim appIcon As Image
                        appIcon = default_icon
                        ' The package's own icon is used only when icon loading is enabled in
                        ' settings and the package has one; the cell gets a clone of it.
                        If IniSetting.GetLoadAppIcon Then
                            If Not apkPackage.AppIcon Is Nothing Then
                                appIcon = DirectCast(apkPackage.AppIcon.Clone, Image)
                            End If
                        End If

                        Dim strDate As String = apkPackage.LastModifyDate.ToString("yyyy-MM-dd HH:mm:ss")

                        Dim dgvRowInfo As Object()
                        ' Eleven cells (indices 0 to 10) in column order: unchecked box, name,
                        ' version, local highest version, size and state; index 7 starts at -1 and
                        ' indices 6, 9 and 10 start empty.
                        dgvRowInfo = New Object(10) {}
                        dgvRowInfo(0) = False
                        ' An empty Name falls back to the file name without extension: a path
                        ' ending in Foo.ipa gives "Foo " passed with the AppleId to vbPascal.
                        dgvRowInfo(1) = vbPascal(IIf(apkPackage.Name.Length > 0, _
                                                     apkPackage.Name, _
                                                     IO.Path.GetFileNameWithoutExtension(apkPackage.PackagePath)) & _
                                                 " ", _
                                                 apkPackage.AppleId)
                        dgvRowInfo(2) = apkPackage.Version
                        dgvRowInfo(3) = apkPackage.LocalHighestVersion
                        dgvRowInfo(4) = apkPackage.FileSizeDisplay
                        dgvRowInfo(5) = GetPackageState(apkPackage)
                        dgvRowInfo(6) = ""
                        dgvRowInfo(7) = -1
                        dgvRowInfo(8) = strDate
                        dgvRowInfo(9) = ""
                        dgvRowInfo(10) = ""

                        ' With 30 rows, the new row goes to index 30 (end) or to 0 when
                        ' firstposition is set, which pushes the others down; the row is then read
                        ' back at that index as a tbDataGridViewRow.
                        Dim row_index As Integer = mDgvApp.Rows.Count
                        If firstposition Then
                            row_index = 0
                        End If

                        mDgvApp.Rows.Insert(row_index, dgvRowInfo)
                        dgvrExist = DirectCast(mDgvApp.Rows(row_index), tbDataGridViewRow)

                        Dim cellName As tbDataGridViewTextBoxCellEx = DirectCast(dgvrExist.Cells("ColumnAppName"), tbDataGridViewTextBoxCellEx)

                        cellName.tbIcon = appIcon
                        cellName.tbIconShadow = True
                        cellName.CrackedInfo = apkPackage.CrackedInfo

                        ' The icon info marker is shown only for Universal packages.
                        If apkPackage.PackageType = PackageType.Universal Then
                            cellName.tbShowIconInfo = True
                        Else
                            cellName.tbShowIconInfo = False
                        End If

                        'set icon
                        Dim celllCompatibility As tbDataGridViewTextBoxCell = _
                            DirectCast(dgvrExist.Cells("ColumnCompatibility"), tbDataGridViewTextBoxCell)
                        ' Picks the compatibility icon from the device family; the cell's icon
                        ' size is then taken from whichever icon it holds.
                        Select Case apkPackage.UIDeviceFamily
                            Case UIDeviceFamily.iPhone
                                celllCompatibility.tbIcon = My.Resources.app_product_iPhone
                            Case UIDeviceFamily.iPad
                                celllCompatibility.tbIcon = My.Resources.app_product_iPad
                            Case UIDeviceFamily.Unknow
                                celllCompatibility.tbIcon = My.Resources.app_product_all
                        End Select

                        celllCompatibility.tbIconSize = celllCompatibility.tbIcon.Size
                        celllCompatibility.tbPadding = New Padding(20, 1, 2, 2)

                        Dim cellFavourite As tbDataGridViewCollectCell = _
                            DirectCast(dgvrExist.Cells("ColumnApplyToSync"), tbDataGridViewCollectCell)
                        ' Rows matching a favourite identifier or path are marked as favourites;
                        ' the others get an unchecked favourite cell.
                        If Me.LocalPackageMatchFavourite(apkPackage, identifiers, paths) Then
                            cellFavourite.tbInFavourite = True
                        Else
                            cellFavourite.SetCheckedState(False)
                        End If
                    End If

                    ' Runs for new and reused rows alike: the tag gets the latest PackageInfo, and
                    ' the dictionary entry is overwritten as {package, row};
                    ' OnPackageRemovedFromSource reads the row back from index 1.
                    dgvrExist.Tag = apkPackage
                    mDictPackageRows(apkPackage.PackagePath) = New Object() {apkPackage, dgvrExist}

                    ' A reused row that was hidden becomes visible again.
                    If Not dgvrExist.Visible Then
                        dgvrExist.Visible = True
                    End If
                    lstAddedItem.Add(dgvrExist)
                Catch ex As Exception
                End Try

                ' Counts every package, including ones that threw, and lets the UI pump messages
                ' every 50 packages.
                load_index += 1
                If load_index Mod 50 = 0 Then
                    Application.DoEvents()
                End If
            Next

            ' After the batch, selection is cleared and the saved scroll position is restored when
            ' MobileSettingsScrollIndex is not negative.
            mDgvApp.ClearSelection()
            Dim scroll_index As Integer = MobileSettingsScrollIndex
            If scroll_index > -1 Then
                mDgvApp.FirstDisplayedScrollingRowIndex = scroll_index
            End If

            mDgvApp.Refresh()

            identifiers.Clear()
            paths.Clear()

            ' The connected progress state is set only when a device is attached.
            If Not mDevice Is Nothing Then
                SetProgressStateWithConnect(True)
            End If

            ' In auto-crack search mode the grid is sorted ascending on LocalVersion after every
            ' batch, so rows inserted at the top end up in sorted order.
            If FunctionMappingKey = LangKey.AppList_AutoCrackSearch Then
                mDgvApp.Sort(mDgvApp.Columns("LocalVersion"), _
                         ListSortDirection.Ascending)
            End If

        Catch exp As Exception
        End Try

        ' If the batch fails partway, the rows collected so far are returned.
        Return lstAddedItem
    End Function

    ''' <summary>
    ''' In analyze-file mode, puts newly found packages at the top, skipping paths already shown. It
    ''' updates the count and list state, then shows a "new app found" tip, waits two seconds and
    ''' hides it.
    ''' </summary>
    Private Sub OnNewPackagesFound(ByVal lstPackages As List(Of PackageInfo))

        If FunctionMappingKey <> LangKey.AppList_AnalyzeFile Then
            Return
        End If
        AddPackageRows(lstPackages.ToArray, True, False)

        mFrmApp.ShowInfoMsg(FunctionMappingKey, String.Empty)

        ShowAppCount(-1)

        EnableFuncGroup(True)
        SetListState(ListState.Loaded)

        ShowTipMessage(True, Language.GetString(LangKey.AppAnalyze_NewAppFound))
        Utility.WaitSeconds(2)
        ShowTipMessage(False, String.Empty)

    End Sub

    ''' <summary>
    ''' Runs on the UI thread, moving there through Invoke when needed. Packages whose path is not
    ''' in mDictPackageRows are ignored.
    ''' </summary>
    Private Sub OnPackageRemovedFromSource(ByVal lstPackages As List(Of PackageInfo))

        If InvokeRequired Then
            Invoke(New DeletePackageHandler(AddressOf OnPackageRemovedFromSource), lstPackages)
            Return
        End If

        mDgvApp.SuspendLayout()
        For Each package_item As PackageInfo In lstPackages
            If mDictPackageRows.ContainsKey(package_item.PackagePath) Then
                Dim row_exist As DataGridViewRow
                row_exist = DirectCast(mDictPackageRows.Item(package_item.PackagePath)(1), DataGridViewRow)

                ' Index is -1 when the row is no longer in the grid, so only attached rows are
                ' removed; the dictionary entry is dropped either way.
                If row_exist.Index > -1 Then
                    mDgvApp.Rows.Remove(row_exist)
                End If
                mDictPackageRows.Remove(package_item.PackagePath)
            End If
        Next

        ' Auto-crack mode takes its count from a fresh database query rather than from the grid
        ' rows.
        mDgvApp.ResumeLayout()
        If FunctionMappingKey = LangKey.AppList_AnalyzeFile Then
            ShowAppCount(-1)
        ElseIf FunctionMappingKey = LangKey.AppList_AutoCrackSearch Then
            Dim apps As List(Of PackageInfo) = LoadPackageFromDatabase(True)
            SetLocalProgressValue(apps.Count)
        ElseIf FunctionMappingKey = LangKey.AppList_ShortCrackedSearch Then
            ShowCrackedItem(-1)
        End If

        EnableFuncGroup(True)
        SetListState(ListState.Loaded)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and asks the device for its user applications. An empty answer
    ''' gets one retry after half a second, and the dictionary goes back through e.Result; an
    ''' exception is logged and leaves e.Result unset.
    ''' </summary>
    Private Sub bgwGetDeviceApp_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) _
        Handles bgwGetDeviceApp.DoWork

        Dim apps As Dictionary(Of String, FileSharingPackageInfo) = Nothing

        Try
            mIsReadingDeviceApps = True

            apps = mDevice.InstalledApplications(ApplicationType.User, False)

            If apps.Count = 0 Then
                Utility.WaitSeconds(0.5)
                apps = mDevice.InstalledApplications(ApplicationType.User, False)
            End If

            mIsReadingDeviceApps = False
            e.Result = apps

        Catch exp As Exception
            Common.LogException(exp.ToString)
        End Try

    End Sub

End Class
End Namespace
