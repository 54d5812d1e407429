' Manages the package list of a device-connected form. It reads package lists from the package
' reader and fills in missing store item IDs and genres, first from a local SKU database and then
' from one server query. It also compares package versions and requirements with the connected
' device. Connection state decides which toolbar controls are enabled and whether a background
' worker reloads the device's app list. The function mapping key selects the ordinary, favourite
' or old-version view, and reload flags on mFrmApp decide when a view is refreshed.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Drawing.Drawing2D
Imports PkgInstaller

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

#Region "Field"

    Private mDataGrid As tbDataGridViewEx
    ''' <summary>
    ''' Only ever set to True in this code; SetViewInMyFavouriteStyle never resets it.
    ''' </summary>
    Private mIsFavouriteStyle As Boolean
    ''' <summary>
    ''' Supplies both package lists returned by GetPackages.
    ''' </summary>
    Private mApplePackageReader As ApplePackageReader

#Region "Menu"
#End Region

#End Region

    ''' <summary>
    ''' Walks every row rather than SelectedRows, so it counts selected rows whether or not they are
    ''' visible.
    ''' </summary>
    Private Function GetSelectItemsCount() As Integer

        Dim selectCount As Integer = 0
        For Each item As DataGridViewRow In mDgvApp.Rows
            If item.Selected Then selectCount += 1
        Next
        Return selectCount

    End Function

    ''' <summary>
    ''' Returns True as soon as at least one selected row is visible; hidden selected rows are
    ''' ignored.
    ''' </summary>
    Private Function AreAllRowInGridAreSelected() As Boolean

        Dim selectCount As Integer = 0
        For Each item As DataGridViewRow In mDgvApp.SelectedRows
            If item.Visible Then selectCount += 1
        Next
        Return selectCount <> 0

    End Function

    Private Sub SetControlsInDeviceConnectedState(ByVal connected As Boolean)

        ' When called off the UI thread, Invoke runs this method again on the UI thread with the
        ' same flag, so the controls are only touched there.
        If Me.InvokeRequired Then
            Me.Invoke(New SetControlsStateHandler(AddressOf SetControlsInDeviceConnectedState), New Object() {connected})
        Else
            btnKind.Enabled = connected
            btnCategory.Enabled = connected
            Me.btnFilter.Enabled = connected
            btnCracked.Enabled = connected
            Me.btnNeverRemind.Enabled = connected
            txtSearch.Enabled = connected
        End If

    End Sub

    ''' <summary>
    ''' Chains the buttons left to right from btnKind with a 5-pixel gap, so it has to run again
    ''' after any change to their widths or to btnKind's position.
    ''' </summary>
    Private Sub RepositionButtonControls()
        btnCategory.Left = Me.btnKind.Right + 5
        Me.btnFilter.Left = btnCategory.Right + 5
        Me.btnCracked.Left = btnFilter.Right + 5
        Me.btnNeverRemind.Left = btnCracked.Right + 5

    End Sub

    ''' <summary>
    ''' Selected buttons get dark grey text (64,64,64); unselected ones get blue text (23,118,204).
    ''' </summary>
    Private Sub SetButtonStyle(ByVal btn As Welmero.Components.tbButton, ByVal selected As Boolean)

        Dim textColor As Color
        textColor = Color.FromArgb(64, 64, 64)

        If Not selected Then
            textColor = Color.FromArgb(23, 118, 204)
        End If
        btn.tbTextColor = textColor

    End Sub

    Private Function GetPackages(Optional ByVal needReloadOldApp As Boolean = False) As List(Of PackageInfo)

        Dim apps As List(Of PackageInfo) = Nothing

        ' In old-version mode the reload flag is passed through. After a requested reload,
        ' mFrmApp's pending-reload flag is cleared so SetViewInMyFavouriteStyle does not refresh
        ' again. Other modes never force a reload.
        If FunctionMappingKey = FunctionKey.LI_OLDVER_APP Then
            apps = mApplePackageReader.OldPackages(needReloadOldApp)
            If needReloadOldApp Then
                mFrmApp.mIsOldAppNeedReload = False
            End If
        Else
            apps = mApplePackageReader.Packages(False)
        End If

        Return apps

    End Function

    ''' <summary>
    ''' Wraps a single package so it goes through the same lookup path; a Nothing package is
    ''' ignored.
    ''' </summary>
    Private Sub LoadPackageItemInfo(ByVal info As PackageInfo)

        Dim lstPackages As List(Of PackageInfo)
        If info Is Nothing Then
            Return
        End If
        lstPackages = New List(Of PackageInfo)
        lstPackages.Add(info)
        LoadPackagesItemInfo(lstPackages)

    End Sub

    ''' <summary>
    ''' Fills ItemId, GenreId and Genre in place on the list's own PackageInfo objects; the list
    ''' itself is never replaced.
    ''' </summary>
    Private Sub LoadPackagesItemInfo(ByRef lstPackages As List(Of PackageInfo))

        If lstPackages Is Nothing Then
            Return
        End If
        If lstPackages.Count <= 0 Then
            Return
        End If

        Dim lstIdentifier As New List(Of String)

        For Each info As PackageInfo In lstPackages
            ' Val turns non-numeric text into 0, so an ItemId of "0" or "abc" counts as missing,
            ' just like an empty one.
            If info.ItemId.Length = 0 OrElse Val(info.ItemId) = 0 Then
                Dim skuItem = SoftManageDB.GetInstance().SearchSKU(info.Identifier)
                ' A cached SKU with a nonzero ItemId wins. Otherwise packages that have an
                ' identifier are queued for the server, and those without one are skipped.
                If skuItem IsNot Nothing AndAlso skuItem.ItemId.Length > 0 AndAlso Val(skuItem.ItemId) <> 0 Then
                    info.ItemId = skuItem.ItemId
                ElseIf info.Identifier.Length > 0 Then
                    lstIdentifier.Add(info.Identifier)
                End If
            End If
        Next

        ' If nothing is left to look up, no server call is made.
        If lstIdentifier.Count <= 0 Then
            Return
        End If

        Dim dictAppInfo As Dictionary(Of String, FileSharingPackageInfo) = HtmlHelper.GetAppInfoFromServer(lstIdentifier, "", False)
        If dictAppInfo Is Nothing Then
            Return
        End If

        ' Server results are matched back by identifier, ignoring case. Each match is also stored
        ' in the SKU table, so a later pass finds it at the SearchSKU step.
        For Each appInfo As FileSharingPackageInfo In dictAppInfo.Values
            Dim package As PackageInfo = FindPackage(lstPackages, appInfo.Identifier)
            If package IsNot Nothing Then
                package.ItemId = appInfo.ItemId
                package.GenreId = appInfo.GenreId
                package.Genre = appInfo.Genre
                SoftManageDB.GetInstance().Insert_SKU_ITEM(appInfo.Identifier, appInfo.ItemId, appInfo.GenreId, appInfo.Genre)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the first match on Identifier, ignoring case, or Nothing for an empty list or no
    ''' match.
    ''' </summary>
    Private Function FindPackage(ByVal lstPackages As List(Of PackageInfo), ByVal identifier As String) As PackageInfo

        If lstPackages Is Nothing OrElse lstPackages.Count = 0 Then
            Return Nothing
        End If

        Dim result As PackageInfo = Nothing
        For Each item As PackageInfo In lstPackages
            If String.Compare(item.Identifier, identifier, True) = 0 Then
                result = item
                Exit For
            End If
        Next
        Return result

    End Function

    Public Sub SetViewInMyFavouriteStyle(ByVal value As Boolean)

        ' The flag can only switch on here; passing False leaves it as it was.
        If Not mIsFavouriteStyle AndAlso value Then
            mIsFavouriteStyle = True
        End If

        ' Nothing is refreshed before initialisation completes. The plain local view always
        ' refreshes, while the favourite and old-version views refresh only when mFrmApp marks
        ' them as needing a reload.
        If Me.InitCompleted Then
            Select Case Me.FunctionMappingKey

                Case FunctionKey.LI_LOCALAPP
                    Me.DoSelectionChanged(False, False)

                Case FunctionKey.LI_LOCALFAVOURITEAPP
                    If mFrmApp.mIsFavouriteNeedReload Then
                        Me.DoSelectionChanged(False, False)
                    End If

                Case FunctionKey.LI_OLDVER_APP
                    If mFrmApp.mIsOldAppNeedReload Then
                        Me.DoSelectionChanged(False, False)
                    End If

            End Select
        End If

    End Sub

    Public Sub SetProgressStateWithConnect(ByVal value As Boolean)

        SetProgressControls(value)
        SetProgressState(value)
        Try
            ' Connecting restarts the device-app worker. A busy worker is asked to cancel and
            ' given 0.2 seconds; if it is still busy then, no new run starts. Errors here are
            ' swallowed.
            If value Then
                Try
                    If Me.bgwGetDeviceApp.IsBusy Then
                        bgwGetDeviceApp.CancelAsync()
                        Utility.WaitSeconds(0.2)
                    End If
                    If Not Me.bgwGetDeviceApp.IsBusy Then
                        Me.bgwGetDeviceApp.RunWorkerAsync()
                    End If
                Catch
                End Try
                Return
            End If

            ' On disconnect, the selected rows are copied first, then each one's colProgress cell
            ' has its progress display turned off.
            Dim rows As New List(Of tbDataGridViewRow)
            For Each row As tbDataGridViewRow In mDgvApp.SelectedRows
                rows.Add(row)
            Next

            For index As Integer = rows.Count - 1 To 0 Step -1
                Dim cell As tbDataGridViewProgressCellEx = CType(rows(index).Cells("colProgress"), tbDataGridViewProgressCellEx)
                cell.ProgressStyle = ProgressStyle.None
            Next

            ' Unsubscribing before dropping the helper stops later install events from reaching
            ' this form.
            If mInstallHelper IsNot Nothing Then
                RemoveHandler mInstallHelper.InstallEventHandler, AddressOf mInstallHelper_InstallEventHandler
                mInstallHelper = Nothing
            End If

            rows.Clear()
            rows = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when a device is known, its product type does not start with "iPad", and
    ''' the package's DeviceFamily is the iPad value. A missing device or package counts as
    ''' compatible.
    ''' </summary>
    Private Function IsNotWithNewDevice(ByVal info As PackageInfo) As Boolean
        Dim result As Boolean = True
        If mDevice IsNot Nothing AndAlso Not mDevice.ProductType.StartsWith("iPad") AndAlso info IsNot Nothing AndAlso info.DeviceFamily = UIDeviceFamily.UIDeviceFamilyiPad Then
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Expects mDevice and info to be set. An empty minOs or an empty firmware version counts as
    ''' compatible; with VB string equality, a Nothing minOs also equals String.Empty.
    ''' </summary>
    Private Function IsNotWithNewFirmware(ByVal info As PackageInfo) As Boolean

        Dim firmwareVersion, minOs As String

        firmwareVersion = mDevice.ProductVersion

        minOs = info.minOs

        If minOs = String.Empty Then
            Return True
        End If

        If String.IsNullOrEmpty(firmwareVersion) Then
            Return True
        End If

        ' CompareVersion is read as returning the higher of its two versions, as
        ' ComparePackageVersion also reads it. So minOs "9.0" against firmware "8.4" yields "9.0",
        ' which differs from the firmware, and the result is False.
        If (minOs <> firmwareVersion AndAlso VersionCompare.CompareVersion(minOs, firmwareVersion) <> firmwareVersion) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the comparison result with the installed version, or None with an empty version when
    ''' the identifier is not in dictInstallApps.
    ''' </summary>
    Private Function ComparePackageVersion(ByVal appInfo As PackageInfo, ByVal dictInstallApps As Dictionary(Of String, FileSharingPackageInfo)) As KeyValuePair(Of EnumInstallResult, String)


        Dim installResult As EnumInstallResult = EnumInstallResult.None
        Dim installVersion As String = ""

        If dictInstallApps.ContainsKey(appInfo.Identifier) Then
            installVersion = dictInstallApps(appInfo.Identifier).Version

            ' Versions that are equal ignoring case are Same. Otherwise, if CompareVersion yields
            ' the installed string, the installed copy is newer: installed "2.1" against package
            ' "2.0" gives InstalledNewer.
            If String.Compare(installVersion, appInfo.Version, True) = 0 Then

                installResult = EnumInstallResult.Same
            Else
                If VersionCompare.CompareVersion(installVersion, appInfo.Version) = installVersion Then
                    installResult = EnumInstallResult.InstalledNewer
                Else
                    installResult = EnumInstallResult.InstalledOlder
                End If
            End If
        End If

        Return New KeyValuePair(Of EnumInstallResult, String)(installResult, installVersion)

    End Function

    Private Sub btnNeverRemind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeverRemind.Click
        ' Hides the info bar and clears the don't-ask-again setting.
        ShowInfoException(False, "")
        SetDontAskAgain(False)
    End Sub

    Private Sub SetInfoExceptionStyle()
        ' Only the old-version view shows this notice, and only when the apps are not synchronized
        ' with iTunes. The bar gets the notify background, a split of 3 on each side and amber
        ' text.
        If Me.FunctionMappingKey = FunctionKey.LI_OLDVER_APP AndAlso IsAppNotSyncedWithiTunes() Then
            Me.pnlState.BackgroundImage = My.Resources.notify_bg
            Me.pnlState.tbSplit = "3,3,3,3"
            Me.lblState.BackColor = Color.Transparent
            Me.lblState.ForeColor = Color.FromArgb(123, 93, 3)

            ShowInfoException(True, "Not synchronized with iTunes")
        End If

    End Sub

End Class
End Namespace
