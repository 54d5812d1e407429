' Finds which user apps on a connected device have updates and shows them in the update grid.
' CheckBackgroundUpdate chooses between showing a tip and running InstallingApps. InstallingApps
' either redisplays the results already stored in dicLocalSoft, or on a forced reset reads the
' installed apps from the device, fills in missing item ids from the local SKU database or the
' server, and checks them in batches of 100. Each batch's results are written into dicLocalSoft by
' identifier and, once InitCompleted is set, pushed to the grid as they arrive. The iTunes path
' instead reads app data from iTunes cache files and then refreshes icons while springboard
' services are open.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports quameVik.iUI
Imports Welmero.Device
Imports quameVik.Android
Imports System.Drawing.Imaging
Imports System.Collections.Generic
Imports quameVik
Imports quameVik.Attach
Imports System.Data.SQLite

Namespace quameVik
Partial Public Class frmUpdate
    Inherits quameVik.frmDeviceBase
    Private ReadOnly Property mAppManager As frmApp
        Get
            Return m_FormApp
        End Get
    End Property
    Private ReadOnly Property MyUpdateDataGrid As tbDataGridViewEx
        Get
            Return BinDgv
        End Get
    End Property
    ''' <summary>
    ''' Every access calls UpdatesDict(). The batch loops write results into it keyed by Identifier,
    ''' so a later result for the same identifier replaces the earlier one.
    ''' </summary>
    Private ReadOnly Property dicLocalSoft As Dictionary(Of String, UpdatePackageInfo)
        Get
            Return UpdatesDict()
        End Get
    End Property
    ''' <summary>
    ''' When True, CheckBackgroundUpdate runs InstallingApps; otherwise it only shows the update
    ''' tip.
    ''' </summary>
    Private mBackgroudCheckRuning As Boolean
    Private UpdateHelper As CoreUpdateHelper
    ''' <summary>
    ''' Chooses what InstallingApps does: False redisplays the results already in dicLocalSoft, True
    ''' rescans the device's user apps.
    ''' </summary>
    Private mIsForceReset As Boolean

    ''' <summary>
    ''' Cleared and set to Nothing at the start of every CheckBackgroundUpdate.
    ''' </summary>
    Private m_lstInstallingApp As List(Of String)
    ''' <summary>
    ''' 这个变量用来标记，是否用 iTunes的缓存
    ''' 还是使用 与88相同的,扫描方式，扫描所有应用
    ''' </summary>
    ''' <remarks></remarks>
    Private mmm_UseITunes As Boolean
    Private Sub CheckBackgroundUpdate()
        Try
            ' The helper is fetched before branching because InstallingApps uses UpdateHelper for
            ' its batch checks.
            UpdateHelper = CoreUpdateHelper.Instance()
            If m_lstInstallingApp IsNot Nothing Then
                m_lstInstallingApp.Clear()
                m_lstInstallingApp = Nothing
            End If
            If mBackgroudCheckRuning Then
                InstallingApps()
            Else
                ShowUpdateTip()
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a failure leaves the form in whatever state
            ' it reached.
            Common.LogException(ex.ToString(), LanguageHelper.GetLanguageString(Keys.UNKNOWN))
        End Try
    End Sub
    ''' <summary>
    ''' 安装线程
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InstallingApps()
        ' The final ShowLoading(False) after the Try runs on every path, including errors, so the
        ' indicator is always turned off.
        ShowLoading(True)
        Try
            If Not mIsForceReset Then
                If CanContinueDo(Me) Then
                    ' This path only repaints from results that are already stored and makes no
                    ' device or server calls.
                    UpdateDataGridView(dicLocalSoft, True)
                    BeginPopUpMessage(Me)
                End If
            Else
                cacheFile()
                setUI(False)

                ' Only user apps are read. The result also seeds the device cache under the serial
                ' number and sets the software-management node count.
                Dim dicInstalledSoft As Dictionary(Of String, FileSharingPackageInfo) = mDevice.InstalledApplications(ApplicationType.User, False)
                tbDeviceCache.GetInstanse.AddSoft(dicInstalledSoft, CType(frmDeviceBase_GetCurrentDevice(Me), iPhoneDevice).SerialNumber)
                If Not mAppManager Is Nothing Then mAppManager.UpdateNodeNumber(FunctionKey.SoftWareManage, dicInstalledSoft.Count)
                If dicInstalledSoft.Count = 0 Then
                    ' With no user apps, the empty state is shown and the UI is re-enabled.
                    ShowNoUpdate(True)
                    setUI(True)
                    ' Exit Try skips the node count below, but the ShowLoading(False) after the
                    ' Try still runs.
                    Exit Try
                End If

                ' Runs before either check path so the batches below carry ItemId values, taken
                ' from the SKU database or the server.
                GetAppInfoFromSaveData(dicInstalledSoft)

                If mmm_UseITunes Then

                    GetInstalledAppFromITunesSoftData(dicInstalledSoft)

                Else
                    ' Merges the device's iTunes metadata into the installed entries before they
                    ' are checked.
                    iPhoneDeviceHelper.GetDeviceITunesMedataInfo(mDevice, dicInstalledSoft)


                    Dim lstInstallingSoft As New List(Of PackageInfo)
                    Dim lstResult As New List(Of UpdatePackageInfo)
                    Dim iTemp As Integer = 0

                    For Each soft As FileSharingPackageInfo In dicInstalledSoft.Values

                        lstInstallingSoft.Add(soft)

                        iTemp += 1
                        ' Flushes a batch every 100 apps and again at the last app, so a partial
                        ' tail is not lost. For example, 250 apps give batches of 100, 100 and 50,
                        ' and iTemp reaches 250 on the last one.
                        If lstInstallingSoft.Count = 100 OrElse iTemp = dicInstalledSoft.Count Then

                            lstResult = UpdateHelper.CheckLocalSoftUpdate(lstInstallingSoft)

                            For Each localUpdatePackageInfo As UpdatePackageInfo In lstResult
                                dicLocalSoft(localUpdatePackageInfo.Identifier) = localUpdatePackageInfo
                            Next
                            ' Before InitCompleted, results are only stored in dicLocalSoft and
                            ' nothing is added to the grid.
                            If InitCompleted Then
                                '' 更新UI
                                AddUpdateNode(lstResult, False)

                                BeginPopUpMessage(Me)
                            End If

                            ' Hides the loading indicator after the first batch, so the grid can
                            ' be seen while later batches are still being checked.
                            ShowLoading(False)
                            ' Both lists are emptied so the next batch starts empty, while iTemp
                            ' keeps counting across batches.
                            lstResult.Clear()
                            lstInstallingSoft.Clear()
                        End If

                    Next

                    lstInstallingSoft.Clear()
                    lstResult.Clear()

                    lstInstallingSoft = Nothing
                    lstResult = Nothing
                End If

                ' Called once, after all batches have finished, not after each batch.
                UpdateNodeNumber(-1)
                setUI(True)
            End If

            If Not CanContinueDo(Me) Then Utility.WaitSeconds(0.5)
        Catch ex As Exception
            Common.LogException(ex.ToString(), LanguageHelper.GetLanguageString(Keys.UNKNOWN))
        End Try
        ShowLoading(False)
    End Sub

    ''' <summary>
    ''' 从最新版本的itunes数据中获取到应用信息，并更新信息，显示到界面
    ''' </summary>
    ''' <param name="dicInstalledSoft"></param>
    ''' <remarks></remarks>
    Private Sub GetInstalledAppFromITunesSoftData(ByVal dicInstalledSoft As Dictionary(Of String, FileSharingPackageInfo))
        ' Does nothing unless iTunes mode is on, even when called directly. It also returns at
        ' once for a null or empty dictionary.
        If Not mmm_UseITunes Then Exit Sub
        If dicInstalledSoft Is Nothing Then Exit Sub
        If dicInstalledSoft.Count = 0 Then Exit Sub

        Dim dicResult As New Dictionary(Of String, UpdatePackageInfo)

        Dim lstInstallingSoft As New List(Of PackageInfo)
        Dim iTemp As Integer = 0
        For Each soft As PackageInfo In dicInstalledSoft.Values

            lstInstallingSoft.Add(soft)

            iTemp += 1
            ' Batches are flushed the same way as in InstallingApps: every 100 apps and at the
            ' last one.
            If lstInstallingSoft.Count = 100 OrElse iTemp = dicInstalledSoft.Count Then
                dicResult = GetSoftInfoFromITunesCacheFiles(lstInstallingSoft, mDevice)
                For Each localUpdatePackageInfo As UpdatePackageInfo In dicResult.Values
                    '' 判断本地的已安装的
                    '' 再判断已下载的
                    Dim packageInfoCache As PackageInfo = GetSpecialSoftFromITunesPackageInfoCache(localUpdatePackageInfo.Identifier, localUpdatePackageInfo.SoftUpdatePara.WelmeroVersion)
                    ' When a cached iTunes package matches both the identifier and the Welmero
                    ' version, its path, cracked info and version replace the current values and
                    ' the source is set to iTunes. Without a match, the cache-file result is
                    ' stored unchanged.
                    If Not packageInfoCache Is Nothing Then
                        localUpdatePackageInfo.PackagePath = packageInfoCache.PackagePath

                        localUpdatePackageInfo.SoftUpdatePara.CrackedInfo = packageInfoCache.CrackedInfo
                        localUpdatePackageInfo.SoftUpdatePara.WelmeroVersion = packageInfoCache.Version
                        localUpdatePackageInfo.SoftUpdateSource = SoftUpdateSource.ITunes
                    End If
                    dicLocalSoft(localUpdatePackageInfo.Identifier) = localUpdatePackageInfo
                Next

                If InitCompleted Then
                    '' 更新UI
                    UpdateDataGridView(dicResult, False)
                    ' RefreshAppIcon walks every row in the grid, not only this batch, so icons
                    ' are fetched again for each batch.
                    RefreshAppIcon()
                End If

                ShowLoading(False)

                '' 重置 lstInstallingSoft
                lstInstallingSoft.Clear()
            End If
        Next

        lstInstallingSoft.Clear()
        dicResult.Clear()

        lstInstallingSoft = Nothing
        dicResult = Nothing
    End Sub
    ''' <summary>
    ''' Merges update results into dicLocalSoft. An identifier already present is updated in place
    ''' from the Apple data and its grid node refreshed, unless its SoftUpdatePara is marked
    ''' IsChannel, in which case it is left alone. A new identifier is stored as given and gets a
    ''' new node.
    ''' </summary>
    Private Sub UpdateSoftFromITunes(ByVal lstUpdate As List(Of UpdatePackageInfo))
        Dim soft As UpdatePackageInfo
        Dim isAddNew As Boolean

        For Each updatePackInfo As UpdatePackageInfo In lstUpdate
            isAddNew = False
            soft = Nothing
            If dicLocalSoft.ContainsKey(updatePackInfo.Identifier) Then
                soft = dicLocalSoft(updatePackInfo.Identifier)
                If Not soft.SoftUpdatePara Is Nothing Then
                    '' 说明已经更新了了，不需要再进行更新
                    If soft.SoftUpdatePara.IsChannel Then
                        Continue For
                    End If
                End If
                CoreUpdateHelper.Instance().UpdateSoftInfoFromAppleData(soft, updatePackInfo)
                ' Here isAddNew means the entry already existed, which selects UpdateUpdateNode
                ' below.
                isAddNew = True
            Else
                soft = updatePackInfo
                dicLocalSoft(updatePackInfo.Identifier) = soft
            End If

            If InitCompleted Then
                '' 更新UI
                If isAddNew Then
                    UpdateUpdateNode(soft)
                Else
                    AddUpdateNode(updatePackInfo)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear, case-insensitive search that returns the first match. It returns Nothing for a null
    ''' or empty list, or when nothing matches.
    ''' </summary>
    Private Function GetUpdatePackageInfoByIdentifier(lstUpdateSoftResult As List(Of UpdatePackageInfo), vIdentifier As String) As UpdatePackageInfo
        If lstUpdateSoftResult Is Nothing OrElse lstUpdateSoftResult.Count = 0 Then Return Nothing
        Dim retValue As UpdatePackageInfo = Nothing
        For Each updatePackageInfo As UpdatePackageInfo In lstUpdateSoftResult
            If String.Compare(updatePackageInfo.Identifier, vIdentifier, True) = 0 Then
                retValue = updatePackageInfo
                Exit For
            End If
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' 根据identifier，在Itunes的缓存中获取得到应用列表
    ''' </summary>
    ''' <param name="lstPackages"></param>
    ''' <param name="vIdentifier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPackageInfoByIdentifier(lstPackages As List(Of PackageInfo), vIdentifier As String) As PackageInfo
        ' Same search over PackageInfo. GetAppInfoFromServer uses it so server identifiers match
        ' list entries regardless of case.
        If lstPackages Is Nothing OrElse lstPackages.Count = 0 Then Return Nothing
        Dim retValue As PackageInfo = Nothing
        For Each updatePackInfo As PackageInfo In lstPackages
            If String.Compare(updatePackInfo.Identifier, vIdentifier, True) = 0 Then
                retValue = updatePackInfo
                Exit For
            End If
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' 获取到Itunes软件数据的信息
    ''' </summary>
    ''' <param name="dicInstalledSoft"></param>
    ''' <remarks></remarks>
    Private Sub GetAppInfoFromSaveData(ByRef dicInstalledSoft As Dictionary(Of String, FileSharingPackageInfo))
        Dim lstTrackIdRetrieve As List(Of String)

        Dim cachePackageInfo As PackageInfo = Nothing
        Dim dicAppInfoFromServer As Dictionary(Of String, FileSharingPackageInfo)
        Dim softInfo As FileSharingPackageInfo

        If dicInstalledSoft Is Nothing Then Exit Sub
        If dicInstalledSoft.Count <= 0 Then Exit Sub

        lstTrackIdRetrieve = New List(Of String)
        For Each installedSoft As FileSharingPackageInfo In dicInstalledSoft.Values

            ' Val gives 0 for an empty, zero or non-numeric ItemId such as "0" or "abc", so those
            ' entries need an id. The local SKU cache is tried first and only misses are sent to
            ' the server.
            If installedSoft.ItemId.Length = 0 OrElse Val(installedSoft.ItemId) = 0 Then
                cachePackageInfo = CType(SoftManageDB.GetInstance.SearchSKU(installedSoft.Identifier), PackageInfo)
                If Not cachePackageInfo Is Nothing AndAlso cachePackageInfo.ItemId.Length > 0 AndAlso Val(cachePackageInfo.ItemId) <> 0 Then
                    installedSoft.ItemId = cachePackageInfo.ItemId
                Else
                    ' Entries with an empty identifier cannot be looked up and keep their missing
                    ' ItemId.
                    If installedSoft.Identifier.Length > 0 Then lstTrackIdRetrieve.Add(installedSoft.Identifier)
                End If
            End If
        Next

        '' 从服务器获取数据
        If lstTrackIdRetrieve.Count <= 0 Then Exit Sub
        ' A single request covers all misses and passes the device identifier and jailbreak state.
        dicAppInfoFromServer = HtmlHelper.GetAppInfoFromServer(lstTrackIdRetrieve, mDevice.Identifier, mDevice.IsJailbreak)
        If dicAppInfoFromServer Is Nothing Then Exit Sub

        For Each serverSoft As FileSharingPackageInfo In dicAppInfoFromServer.Values
            ' Server entries whose identifier is not in the installed dictionary are ignored.
            If dicInstalledSoft.ContainsKey(serverSoft.Identifier) Then
                softInfo = dicInstalledSoft(serverSoft.Identifier)
                softInfo.ItemId = serverSoft.ItemId
                softInfo.GenreId = serverSoft.GenreId
                softInfo.Genre = serverSoft.Genre
                ' Saving to the SKU table lets the next scan find this id locally and skip the
                ' server.
                SoftManageDB.GetInstance.Insert_SKU_ITEM(serverSoft.Identifier, serverSoft.ItemId, serverSoft.GenreId, serverSoft.Genre)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 从服务器中获取数据
    ''' </summary>
    ''' <param name="lstInstallingSoft"></param>
    ''' <remarks></remarks>
    Private Sub GetAppInfoFromServer(ByRef lstInstallingSoft As List(Of PackageInfo))
        Dim TrackIdRetrieve As List(Of String)
        Dim cachePackageInfo As PackageInfo = Nothing
        Dim AppInfoFromServer As Dictionary(Of String, FileSharingPackageInfo)
        Dim softInfo As PackageInfo

        If lstInstallingSoft Is Nothing Then Exit Sub
        If lstInstallingSoft.Count <= 0 Then Exit Sub

        TrackIdRetrieve = New List(Of String)
        For Each updatePackageInfo As PackageInfo In lstInstallingSoft

            If updatePackageInfo.ItemId.Length = 0 OrElse Val(updatePackageInfo.ItemId) = 0 Then
                cachePackageInfo = CType(SoftManageDB.GetInstance.SearchSKU(updatePackageInfo.Identifier), PackageInfo)
                If Not cachePackageInfo Is Nothing AndAlso cachePackageInfo.ItemId.Length > 0 AndAlso Val(cachePackageInfo.ItemId) <> 0 Then
                    updatePackageInfo.ItemId = cachePackageInfo.ItemId
                Else
                    If updatePackageInfo.Identifier.Length > 0 Then TrackIdRetrieve.Add(updatePackageInfo.Identifier)
                End If
            End If
        Next

        '' 从服务器获取数据
        If TrackIdRetrieve.Count <= 0 Then Exit Sub
        ' Unlike GetAppInfoFromSaveData, this request sends an empty device identifier and False
        ' for jailbreak.
        AppInfoFromServer = HtmlHelper.GetAppInfoFromServer(TrackIdRetrieve, "", False)
        If AppInfoFromServer Is Nothing Then
            Exit Sub
        End If

        For Each serverSoft As FileSharingPackageInfo In AppInfoFromServer.Values
            softInfo = GetPackageInfoByIdentifier(lstInstallingSoft, serverSoft.Identifier)
            If softInfo Is Nothing Then Continue For
            softInfo.ItemId = serverSoft.ItemId
            softInfo.GenreId = serverSoft.GenreId
            softInfo.Genre = serverSoft.Genre
            SoftManageDB.GetInstance.Insert_SKU_ITEM(serverSoft.Identifier, serverSoft.ItemId, serverSoft.GenreId, serverSoft.Genre)
        Next
    End Sub

    Private Sub RefreshAppIcon()
        Dim dataGridViewRowShow As tbDataGridViewRow

        ' GetDevicePNGData reads icons while these services are open. Both catches only log, so
        ' the close at the end always runs.
        mDevice.StartSpringboardservices()
        Try
            For Each dataGridViewRowShow In MyUpdateDataGrid.Rows
                If Not dataGridViewRowShow.isGroup Then
                    Dim updateSoftInfo As UpdatePackageInfo = Nothing
                    updateSoftInfo = CType(dataGridViewRowShow.Tag, UpdatePackageInfo)

                    ' Each row has its own Try, so one failing icon does not stop the remaining
                    ' rows.
                    Try
                        Dim imgbigIcon As Image = iPhoneDeviceHelper.GetDevicePNGData(mDevice, updateSoftInfo.Identifier, updateSoftInfo.IsPad)
                        If Not imgbigIcon Is Nothing Then
                            updateSoftInfo.InitImage(imgbigIcon, True)
                            ' The fetched image is disposed right after InitImage has been given
                            ' it.
                            imgbigIcon.Dispose()
                            imgbigIcon = Nothing
                        Else
                            '' 从ITunesArtwork中恢复icon到手机内
                            RecoverSpringboardIconFromiTunesArtwork(mDevice)
                            mDevice.StartSpringboardservices()
                        End If
                        ' Runs on both branches, pushing the row's current image to the grid.
                        AddUpdateNode(dataGridViewRowShow, updateSoftInfo.Image)
                    Catch ex As Exception
                        Common.LogException(ex.ToString)
                    End Try

                End If
            Next
        Catch ex As Exception
            Common.LogException(ex.ToString)
        End Try

        mDevice.CloseSpringboardservices()
    End Sub


End Class
End Namespace
