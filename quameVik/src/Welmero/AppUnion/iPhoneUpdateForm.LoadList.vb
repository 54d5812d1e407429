' Fills the form's update grid with apps that have updates, grouped by where each update comes
' from. LoadList runs on the UI thread. It clears the grid and the per-identifier state, then
' splits its input by the first parameter's origin flags. It passes each group to AddListToGrid,
' which calls AddAppInfoToGrid once per app and collects icon URLs for apps that have no local
' package. AddAppInfoToGrid builds one row, records it in dictDownState under the app identifier,
' and restores an Installing or Waiting status from the install helper and the downloader. Once
' every group is added, any collected icon URLs start DownloadIconFiles.
Imports Welmero.AppUnion
Imports Welmero.RT
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.CoreFoundation.WebSite
Imports UpdaterSoftware = Welmero.AppUnion.iPhoneUpdateForm.AppUpdateData.AppUpdateItem

Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm


    Private grid As tbDataGridView
    ''' <summary>
    ''' Held for the whole of AddAppInfoToGrid, so only one thread at a time adds a row and writes
    ''' dictDownState.
    ''' </summary>
    Private updateLocker As Object

    ''' <summary>
    ''' When True, rows are added under a group header through AddGroupItem; otherwise they are
    ''' appended as plain rows. LoadList sets it to True before adding anything.
    ''' </summary>
    Private isFirstLoad As Boolean
    ''' <summary>
    ''' Maps an identifier to an icon URL for apps with no local package. AddListToGrid fills it
    ''' once per identifier, and LoadList starts icon downloads when it is not empty.
    ''' </summary>
    Private d_donwLoadUrl As Dictionary(Of String, String)
    ''' <summary>
    ''' Maps an identifier to the row wrapper of each shown app. GetRowIndexByTag uses it as the
    ''' duplicate check, and LoadList clears it before reloading.
    ''' </summary>
    Private dictDownState As Dictionary(Of String, UpdaterSoftware)
    Private _appProvider As IApplication
    Private currentDevice As Device.iPhoneDevice

    ''' <summary>
    ''' Returns True when the row was added or the call was sent to the UI thread. Returns False for
    ''' a disposed form, a null app, an identifier already shown, or any exception. localFlag
    ''' reports whether a local package was found for the app.
    ''' </summary>
    Private Function AddAppInfoToGrid(ByVal app As FileSharingPackageInfo, _
                                       ByVal lstPara As List(Of SoftUpdatePara),
                                       ByRef localFlag As Boolean) As Boolean
        SyncLock updateLocker
            Try
                If Me.InvokeRequired Then
                    ' From a worker thread the same call runs again on the UI thread; this call
                    ' then leaves the Try and returns True without that call's result.
                    Me.Invoke(New AddAppInfoToGridDeleg(AddressOf AddAppInfoToGrid), app, lstPara, localFlag)
                    Exit Try
                End If
                If Me.IsDisposed Then
                    Return False
                End If
                If app Is Nothing Then
                    Return False
                End If


                Dim localAppVer As String = ""
                ''获取本地版本
                Dim groupKey As String = Language.GetString(万能精灵)
                ' Group and version come only from the first parameter. Here seller is checked
                ' before local, and a version is passed to the local-package lookup only for local
                ' entries.
                If lstPara IsNot Nothing AndAlso lstPara.Count > 0 Then
                    If lstPara(0).IsComeFromSeller Then
                        groupKey = Language.GetString(妙用软件_需要卖家账号)
                    ElseIf lstPara(0).IsComeFromLocal Then
                        groupKey = Language.GetString(妙用软件_从ipa中安装)
                        localAppVer = app.Version
                    End If
                End If

                Dim localPackageInfo = quameVik.iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(_appProvider, app.Identifier, False,
                                                                                          localAppVer)
                If Not localPackageInfo Is Nothing Then
                    ' The local package's icon is used only when the app has none of its own.
                    If app.AppIconOriginal Is Nothing Then
                        app.AppIconOriginal = localPackageInfo.AppIconOriginal
                        app.AppIconUrl = localPackageInfo.AppIconUrl
                    End If
                    localFlag = True
                Else
                    localFlag = False
                End If

                '增加package的Name和PackageType
                Dim rInfo = GetInfoFromInfoDict(app.Identifier)
                ' The info-dict name replaces the app name only when it is not empty. Its version
                ' fills the second placeholder of VersionFormat after app.Version, and that
                ' placeholder stays empty when there is no info.
                If Not rInfo Is Nothing Then
                    If rInfo.Name.Length > 0 Then
                        app.Name = rInfo.Name
                    End If
                    app.PackageType = rInfo.PackageType
                End If

                Dim strTag = ""
                If Not rInfo Is Nothing Then
                    strTag = rInfo.Version
                End If
                Dim stCurVe As String = String.Format(Language.GetString(VersionFormat), app.Version, strTag)

                Dim iIndex As Integer
                Dim rCurRow As tbDataGridViewRow = Nothing
                ' For a duplicate identifier the existing row is kept and nothing is added, which
                ' also stops dictDownState.Add below from throwing on a repeated key.
                If (GetRowIndexByTag(app.Identifier, rCurRow)) Then
                    Return False
                End If

                Dim icon As Image = app.AppIcon
                If icon Is Nothing Then
                    icon = My.Resources.download_software_40
                End If
                If (isFirstLoad) Then
                    ' Each row gets its own clone of the icon, so the shared fallback resource
                    ' image is never put straight into a cell.
                    rCurRow = grid.AddGroupItem(groupKey, icon.Clone(), app.Name & [String].Format(Language.GetString(应用大小), app.FileSizeDisplay), _
                       app.Identifier, stCurVe, Language.GetString(更新), -1, app.PackageType.ToString, "")

                    If groupKey = Language.GetString(妙用软件_需要卖家账号) OrElse groupKey = Language.GetString(妙用软件_从ipa中安装) Then
                        CType(rCurRow.Cells("CrackedInfo"), tbDataGridViewTextBoxCell).CrackedInfo = app.CrackedInfo
                    End If
                Else
                    ' Without grouping, the row is inserted at the end and the last row is read
                    ' back as the new row.
                    iIndex = grid.Rows.Count
                    grid.Rows.Insert(iIndex, icon.Clone(), app.Name & [String].Format(Language.GetString(应用大小), app.FileSizeDisplay), _
                           app.Identifier, stCurVe, Language.GetString(更新), -1, app.PackageType.ToString, "")
                    rCurRow = grid.Rows(grid.Rows.Count - 1)
                End If
                CType(rCurRow.Cells("IconColumn"), tbDataGridViewImageCell).tbIconShadow = True

                Dim upSoft As New UpdaterSoftware(rCurRow, app, lstPara)
                ' Registered only after the row exists, so later lookups by identifier find it.
                dictDownState.Add(app.Identifier, upSoft)
                '将状态和进度还原

                Dim softInstallInfo = iPhoneInstallHelper.GetInstance(_appProvider, Me.currentDevice)
                ' After a reload, the row shows Installing when the install helper is installing
                ' this app's package path and is no longer transferring. Otherwise it shows
                ' Waiting when the downloader has the app queued, or when a local entry's update
                ' URL is being installed.
                If Not String.IsNullOrEmpty(softInstallInfo.CurrentInstallPath) AndAlso softInstallInfo.CurrentInstallPath = app.PackagePath AndAlso Not softInstallInfo.IsCurrentTransfering Then
                    UpdateInstallStatus(Status.Installing, rCurRow, New InstallArgs(InstallState.Installing, app, New Welmero.Device.InstallApplicationEventArgs(Welmero.Device.InstallapplicationProgress.Installing), ""))
                ElseIf Me.HasAppWillInstall(upSoft) OrElse (lstPara.Item(0).IsComeFromLocal AndAlso softInstallInfo.IsInstalling(lstPara(0).SoftUpdateUrl)) Then
                    UpdateInstallStatus(Status.Waiting, rCurRow, Nothing)
                End If
                ' Lets the form repaint between rows while a long list is added.
                Application.DoEvents()
            Catch ex As Exception
                ' Errors are swallowed and reported only as False, which AddListToGrid does not
                ' check.
                Return False

            End Try
            Return True
        End SyncLock
    End Function

    Private Function GetRowIndexByTag(ByVal identifier As String, ByRef row As tbDataGridViewRow) As Boolean
        Dim result As Boolean = False
        If dictDownState.ContainsKey(identifier) Then
            result = True
            row = dictDownState(identifier).Row
        End If
        Return result
    End Function

    '判断是否有软件等待安装
    Private Function HasAppWillInstall(ByVal upSoft As UpdaterSoftware) As Boolean
        ' The downloader is fetched from the provider on every call, and its waiting queue is
        ' checked by the critical parameter's update URL.
        Dim dm As MultiThreadDownload = CType(_appProvider.GetService(GetType(MultiThreadDownload)), MultiThreadDownload)
        Return dm.IsWaiting(upSoft.CrticalPara.SoftUpdateUrl)
    End Function
    ''添加一组 都是软件更新的
    Public Sub LoadList(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
        ' Nothing is loaded before the window handle exists, or for null or empty input; in those
        ' cases the existing rows stay as they are.
        If Not Me.IsHandleCreated Then
            Exit Sub
        End If
        If dictUpdate Is Nothing Then
            Exit Sub
        End If

        If (dictUpdate.Count = 0) Then
            Return
        End If
        ' Re-enters on the grid's UI thread, so every grid change below happens there.
        If grid.InvokeRequired Then
            grid.Invoke(New LoadListDeleg(AddressOf LoadList), dictUpdate)
            Exit Sub
        End If


        Try
            ' Resets group headers, rows, row state and the group flag before CheckAddGroup runs
            ' below. Errors during the reset are ignored, so loading still goes ahead.
            SoftUpdateHelper._hasAddGroup = False
            grid.DictGroupKeys.Clear()
            grid.Rows.Clear()
            dictDownState.Clear()
        Catch ex As Exception

        End Try
        Try
            Dim dictNeedSeller As New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
            Dim dictCommon As New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
            Dim dictFromLocal As New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))


            For Each app In dictUpdate.Keys
                Dim lstPara = dictUpdate(app)
                If lstPara Is Nothing OrElse lstPara.Count = 0 Then

                    Continue For
                End If
                ' Local takes precedence over seller here, and entries with neither flag go to the
                ' common group. Null or empty parameter lists are skipped.
                If lstPara(0).IsComeFromLocal Then
                    dictFromLocal.Add(app, dictUpdate(app))
                ElseIf lstPara(0).IsComeFromSeller Then
                    dictNeedSeller.Add(app, dictUpdate(app))
                Else
                    dictCommon.Add(app, dictUpdate(app))
                End If
            Next


            ' Group sizes are passed before any row is added. The groups are then filled in the
            ' order local, common, seller.
            isFirstLoad = True
            SoftUpdateHelper.CheckAddGroup(grid, Language, dictNeedSeller.Count, dictCommon.Count, dictFromLocal.Count)

            AddListToGrid(dictFromLocal)
            AddListToGrid(dictCommon)
            AddListToGrid(dictNeedSeller)

            dictNeedSeller.Clear()
            dictCommon.Clear()
            dictFromLocal.Clear()


            ' Icons are fetched once, after every row is in place, for the URLs AddListToGrid
            ' collected.
            If Me.d_donwLoadUrl.Count > 0 Then
                DownloadIconFiles()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AddListToGrid(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))

        For Each app In dictUpdate.Keys
            Dim lstPara = dictUpdate(app)

            If lstPara Is Nothing OrElse lstPara.Count = 0 Then
                Continue For
            End If
            Dim iconNullFlag = False
            ' AddAppInfoToGrid sets the flag through ByRef to True when a local package exists.
            ' When it stays False, the first parameter's icon URL is queued, once per identifier.
            AddAppInfoToGrid(app, lstPara, iconNullFlag)
            '如果下载图标为空，则将进行图标下载
            If Not iconNullFlag Then
                If Not Me.d_donwLoadUrl.ContainsKey(app.Identifier) Then
                    Me.d_donwLoadUrl.Add(app.Identifier, lstPara(0).IconUrl)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' For callers that have only an identifier: the row is found through GetRowByIdentifier and no
    ''' install arguments are passed.
    ''' </summary>
    Public Sub UpdateInstallStatus(ByVal installStatus As Status, ByVal identifier As String)
        UpdateInstallStatus(installStatus, Me.GetRowByIdentifier(identifier), Nothing)
    End Sub

End Class
End Namespace
