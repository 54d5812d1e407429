Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmLocalApp

    Private Delegate Sub PackageReloadCompletedCallback(ByVal packages As List(Of PackageInfo), ByVal tg As String)
    Private Delegate Sub LocalInstallEventCallback(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)

    ' The ini key of the old-app view's "not synchronized with iTunes" notice (btnNeverRemind turns it off).
    Private Const mNotSyncedNoticeKey As String = "LocalOldAppNotSyncedNotice"

    ''' <summary>
    ''' The page's list reload: clears the rows (isClear), resets the install progress (isRefresh)
    ''' and has the program's package reader load the local packages again for this page (its Name
    ''' is the reader's target); the reader answers with PackageReloadCompleted.
    ''' </summary>
    Private Sub DoSelectionChanged(ByVal isRefresh As Boolean, ByVal isClear As Boolean)
        If mApplePackageReader Is Nothing AndAlso mApplication IsNot Nothing Then
            mApplePackageReader = TryCast(mApplication.GetService(GetType(IApplePackageReader)), ApplePackageReader)
            If mApplePackageReader IsNot Nothing Then
                RemoveHandler mApplePackageReader.PackageReloadCompleted, AddressOf mApplePackageReader_PackageReloadCompleted
                AddHandler mApplePackageReader.PackageReloadCompleted, AddressOf mApplePackageReader_PackageReloadCompleted
            End If
        End If

        If isClear Then
            If mDictPackageRows IsNot Nothing Then
                mDictPackageRows.Clear()
            End If
            If mDgvApp IsNot Nothing Then
                mDgvApp.Rows.Clear()
            End If
        End If

        If isRefresh Then
            Me.SetProgressState(False)
        End If

        If mApplePackageReader Is Nothing Then
            Return
        End If
        Me.pnlLoading.Visible = True
        mApplePackageReader.Load(Me.Name, isRefresh)
    End Sub

    ''' <summary>
    ''' The reader finished loading for this page: the loaded packages get their store ids and
    ''' genres (LoadPackagesItemInfo), the page counts as loaded, and the reload flags the app
    ''' screen keeps for this view are cleared.
    ''' </summary>
    Private Sub mApplePackageReader_PackageReloadCompleted(ByVal packages As List(Of PackageInfo), ByVal tg As String)
        If Not String.IsNullOrEmpty(tg) AndAlso tg <> Me.Name Then
            Return
        End If
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If
        If Me.InvokeRequired Then
            Me.BeginInvoke(New PackageReloadCompletedCallback(AddressOf mApplePackageReader_PackageReloadCompleted), packages, tg)
            Return
        End If

        Dim lstPackages As List(Of PackageInfo) = Me.GetPackages(Me.FunctionMappingKey = FunctionKey.LI_OLDVER_APP)
        Me.LoadPackagesItemInfo(lstPackages)
        mIsLoaded = True
        Me.pnlLoading.Visible = False
        If mFrmApp IsNot Nothing AndAlso Me.FunctionMappingKey = FunctionKey.LI_LOCALFAVOURITEAPP Then
            mFrmApp.mIsFavouriteNeedReload = False
        End If
        Me.SetInfoExceptionStyle()
    End Sub

    ''' <summary>The controls that only work with a phone: the filters and the install commands, and the progress column.</summary>
    Private Sub SetProgressControls(ByVal connected As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf SetProgressControls), connected)
            Return
        End If
        Me.SetControlsInDeviceConnectedState(connected)
        Me.ChangeInstallEnable(connected)
        If mDgvApp IsNot Nothing AndAlso mDgvApp.Columns.Contains("colProgress") Then
            mDgvApp.Columns("colProgress").Visible = connected
        End If
    End Sub

    ''' <summary>
    ''' The install progress line: shown while packages of this page are being installed (and a
    ''' phone is there), hidden otherwise; hiding it forgets the installs under way.
    ''' </summary>
    Private Sub SetProgressState(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetStateCallback(AddressOf SetProgressState), value)
            Return
        End If
        If Not value AndAlso mListInstalling IsNot Nothing Then
            mListInstalling.Clear()
        End If
        Dim installing As Boolean = value AndAlso mListInstalling IsNot Nothing AndAlso mListInstalling.Count > 0
        Me.ChangeInstallState(installing)
        Me.isInstall = installing
    End Sub

    ''' <summary>
    ''' An install step of the program's install helper for this page's phone: the package's row
    ''' shows it in its progress cell, and the page's installing list and progress line follow it.
    ''' </summary>
    Private Sub mInstallHelper_InstallEventHandler(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        Dim helper As iPhoneInstallHelper = TryCast(sender, iPhoneInstallHelper)
        If helper IsNot Nothing AndAlso mDevice IsNot Nothing AndAlso helper.DeviceIdentifier <> mDevice.Identifier Then
            Return
        End If
        If args Is Nothing OrElse args.PackageInfo Is Nothing OrElse Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If
        If Me.InvokeRequired Then
            Me.BeginInvoke(New LocalInstallEventCallback(AddressOf mInstallHelper_InstallEventHandler), sender, args)
            Return
        End If

        If mListInstalling Is Nothing Then
            mListInstalling = New List(Of String)
        End If
        Dim identifier As String = args.PackageInfo.Identifier
        Dim finished As Boolean = False
        Select Case args.InstallState
            Case Welmero.AppUnion.InstallState.Succeed, Welmero.AppUnion.InstallState.UnSucceed, Welmero.AppUnion.InstallState.CancelInstall
                finished = True
        End Select
        If finished Then
            mListInstalling.Remove(identifier)
        ElseIf Not mListInstalling.Contains(identifier) Then
            mListInstalling.Add(identifier)
        End If

        If mDgvApp IsNot Nothing AndAlso mDgvApp.Columns.Contains("colProgress") Then
            Dim row As DataGridViewRow = TryCast(Me.GetPackageByIdentifer(identifier), DataGridViewRow)
            If row IsNot Nothing Then
                Dim cell As tbDataGridViewProgressCellEx = TryCast(row.Cells("colProgress"), tbDataGridViewProgressCellEx)
                If cell IsNot Nothing Then
                    Select Case args.InstallState
                        Case Welmero.AppUnion.InstallState.Transfering
                            cell.ProgressStyle = ProgressStyle.Progress
                            cell.tbProgressValue = args.TransferProgress
                        Case Welmero.AppUnion.InstallState.Succeed, Welmero.AppUnion.InstallState.CancelInstall
                            cell.ProgressStyle = ProgressStyle.None
                        Case Welmero.AppUnion.InstallState.UnSucceed
                            cell.ProgressStyle = ProgressStyle.Failed
                            cell.tbTextFail = args.ErrorMsg
                        Case Else
                            cell.ProgressStyle = ProgressStyle.UnsureProgress
                    End Select
                    mDgvApp.InvalidateCell(cell)
                End If
            End If
        End If

        Me.SetProgressState(mListInstalling.Count > 0)
    End Sub

    ''' <summary>Keeps (True) or stops (False) the old-app view's "not synchronized with iTunes" notice.</summary>
    Private Sub SetDontAskAgain(ByVal value As Boolean)
        IniClass.SetIniSectionKey("Setting", mNotSyncedNoticeKey, value.ToString(), Folder.ConfigIniFile)
    End Sub

    ''' <summary>
    ''' True when the notice is still wanted and the local packages hold ones outside the iTunes
    ''' library (the reader's list without the iTunes packages is not empty).
    ''' </summary>
    Private Function IsAppNotSyncedWithiTunes() As Boolean
        Dim strValue As String = IniClass.GetIniSectionKey("Setting", mNotSyncedNoticeKey, Folder.ConfigIniFile)
        If String.Compare(strValue, Boolean.FalseString, True) = 0 Then
            Return False
        End If
        If mApplePackageReader Is Nothing Then
            Return False
        End If
        Dim lstNotIniTunes As List(Of PackageInfo) = mApplePackageReader.Packages(True)
        Return lstNotIniTunes IsNot Nothing AndAlso lstNotIniTunes.Count > 0
    End Function

    ''' <summary>
    ''' The filter menus' choices (device kind, Apple ID, category: the buttons' Tags) applied to the
    ''' list: a row stays visible when its package fits all three; reset also drops the selection.
    ''' </summary>
    Private Sub FilterApps(ByVal reset As Boolean)
        If mDgvApp Is Nothing Then
            Return
        End If
        If reset Then
            mDgvApp.ClearSelection()
        End If
        For Each row As DataGridViewRow In mDgvApp.Rows
            Dim info As PackageInfo = TryCast(row.Tag, PackageInfo)
            If info Is Nothing Then
                Continue For
            End If
            row.Visible = Me.FitsKindFilter(info) AndAlso Me.FitsAccountFilter(info) AndAlso Me.FitsCategoryFilter(info) AndAlso Me.FitsCrackedFilter(info)
        Next
    End Sub

    Private Function FitsKindFilter(ByVal info As PackageInfo) As Boolean
        Dim kind As String = CStr(Me.btnKind.Tag & "")
        Dim family As UIDeviceFamily
        If kind.Length = 0 OrElse Not [Enum].TryParse(kind, family) Then
            Return True
        End If
        Return info.DeviceFamily = family
    End Function

    Private Function FitsAccountFilter(ByVal info As PackageInfo) As Boolean
        Dim account As String = CStr(Me.btnAccount.Tag & "")
        If account = "APPLEID_CUSTOM" Then
            Return String.IsNullOrEmpty(info.AppleId)
        End If
        If Not account.StartsWith("APPLEID_") Then
            Return True
        End If
        Return String.Compare(info.AppleId, account.Substring("APPLEID_".Length), True) = 0
    End Function

    Private Function FitsCategoryFilter(ByVal info As PackageInfo) As Boolean
        Dim category As String = CStr(Me.btnCategory.Tag & "")
        If category = "COMMON_CATEGORY" Then
            Return String.IsNullOrEmpty(info.Genre)
        End If
        If Not category.StartsWith("CATEGORY_") Then
            Return True
        End If
        Return info.GenreId = category.Substring("CATEGORY_".Length)
    End Function

    ''' <summary>A filter button whose text changed: its style (SetButtonStyle) and the buttons' places again.</summary>
    Private Sub RestyleFilterButton(ByVal btn As Welmero.Components.tbButton, ByVal selected As Boolean)
        Me.SetButtonStyle(btn, selected)
        Me.RepositionButtonControls()
    End Sub

    ''' <summary>
    ''' Gathers, from the page's packages, what the account and category menus list: the Apple IDs
    ''' (mAppleIds, an empty one for packages without) and the categories (mCategories, id to name).
    ''' </summary>
    Private Shared Sub CollectFilterChoices(ByVal form As frmLocalApp)
        Dim lstAppleIds As New List(Of String)
        Dim dictCategories As New Dictionary(Of String, String)
        Dim lstPackages As List(Of PackageInfo) = Nothing
        If form.mApplePackageReader IsNot Nothing Then
            lstPackages = form.GetPackages()
        End If
        If lstPackages IsNot Nothing Then
            For Each info As PackageInfo In lstPackages
                Dim appleId As String = info.AppleId & ""
                If Not lstAppleIds.Contains(appleId) Then
                    lstAppleIds.Add(appleId)
                End If
                Dim genreId As String = info.GenreId & ""
                If Not dictCategories.ContainsKey(genreId) Then
                    dictCategories.Add(genreId, info.Genre & "")
                End If
            Next
        End If
        form.mAppleIds = lstAppleIds
        form.mCategories = dictCategories
    End Sub

    Private Function FitsCrackedFilter(ByVal info As PackageInfo) As Boolean
        Dim cracked As String = CStr(Me.btnCracked.Tag & "")
        If Not cracked.StartsWith("tsmiCracked_") Then
            Return True
        End If
        Return cracked = "tsmiCracked_" & info.CrackedInfo.ToString()
    End Function

    ' The names frmLocalApp.CrackedFilter (another version's filter bar) calls the page's members by.

    Private Sub SetButtonStatus(ByVal btn As Welmero.Components.tbButton, ByVal selected As Boolean)
        Me.SetButtonStyle(btn, selected)
    End Sub

    Private Function GetAllPackages(ByVal needReloadOldApp As Boolean) As List(Of PackageInfo)
        Return Me.GetPackages(needReloadOldApp)
    End Function

    Private Sub SetKindText(ByVal name As String)
        Me.SetKindButtonText(name)
    End Sub

    Private Sub SetAccountText(ByVal name As String)
        Me.SetAccountButtonText(name.Replace("APPLEID_", ""))
    End Sub

    Private Sub SetCategoryText(ByVal categoryId As String, ByVal category As String)
        Me.SetCategoryButtonText(categoryId, category)
    End Sub

    ''' <summary>The list reload (DoSelectionChanged).</summary>
    Private Sub LoadApps(ByVal isRefresh As Boolean, ByVal isClear As Boolean)
        Me.DoSelectionChanged(isRefresh, isClear)
    End Sub

    Private Sub SetControlsEnabled(ByVal enabled As Boolean)
        Me.SetControlsInDeviceConnectedState(enabled)
    End Sub

    ''' <summary>Empties the list and the rows' index.</summary>
    Private Sub ClearAppList()
        If mDictPackageRows IsNot Nothing Then
            mDictPackageRows.Clear()
        End If
        If mDgvApp IsNot Nothing Then
            mDgvApp.Rows.Clear()
        End If
    End Sub

    ''' <summary>Looks up the package's store id (LoadPackageItemInfo).</summary>
    Private Sub LoadItemId(ByVal info As PackageInfo)
        Me.LoadPackageItemInfo(info)
    End Sub

End Class
End Namespace
