' Provides shared helpers for a connected iOS device: reading its product type, finding packages
' in a local package list, installing and removing apps, listing user apps, checking for specific
' installs, caching app icons on disk, filling store metadata from a local database, and showing
' dialogs. Install2Device finds the matching connected device through the application's device
' manager service and may call UnInstallPxl first. UnInstallPxl writes a script to the temp
' folder, copies it to the device and polls until the device removes it. The icon methods share
' the path from Folder.GetAppIconPath, so a file saved by one method is read from cache by
' another. The dialog methods move onto the main window's UI thread before showing anything.
Imports Welmero.Components
Imports Welmero.Device
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Globalization
Imports Welmero.CoreFoundation

Namespace quameVik
    Partial Public Class iPhoneDeviceHelper
        ''' <summary>
        ''' Device-side path that UnInstallPxl copies its script to and then polls for. The file's
        ''' disappearance is taken as success.
        ''' </summary>
        Private Shared strLockdownDir As String = ""
        ''' <summary>
        ''' Version string of the device used by UnInstallPxl. It is rebuilt on each call, so a
        ''' value left over from a previous device is never used.
        ''' </summary>
        Private Shared ios5ProductVersion As String = ""
        ''' <summary>
        ''' Lock object that serializes GetDeviceITunesMedataInfo, so its database reads and inserts
        ''' for a device do not interleave.
        ''' </summary>
        Shared lst_LXMutex As New Object

        Public Shared Function GetDeviceProduct(ByVal device As iPhoneDevice) As String
            Dim index As Integer
            Dim product, prdTypeLower As String
            product = "iPod touch"
            prdTypeLower = ""
            index = 0
            ' Reads ProductType up to ten times, 0.1 seconds apart (about one second in total), in
            ' case it is still empty. If it stays empty, the loop ends and the default product
            ' name is returned.
            Do While prdTypeLower.Length = 0
                If index >= 10 Then Exit Do
                Utility.WaitSeconds(0.1)
                index = index + 1
                prdTypeLower = device.ProductType.ToLower()
            Loop

            ' Matching is a lowercase substring search. Any other type, including one that never
            ' became non-empty, keeps the default value.
            If prdTypeLower.IndexOf("iphone1,1") >= 0 Then
                product = "iPhone"
            ElseIf prdTypeLower.IndexOf("iphone6,2") >= 0 Then
                product = "iPad 2 & 3"
            End If
            Return product

        End Function


        ''' <summary>
        ''' Linear search that returns the first package whose identifier matches without regard to
        ''' case. When strVersion has non-space text, the version must also match without regard to
        ''' case. Returns Nothing for a Nothing or empty list, or when there is no match. The list
        ''' is passed ByRef but is never reassigned.
        ''' </summary>
        Public Shared Function GetPackageInfoFromLocal(ByVal identifier As String, ByRef lstLocalPackages As List(Of PackageInfo), Optional ByVal strVersion As String = "") As PackageInfo
            Dim pInfo As PackageInfo = Nothing
            If lstLocalPackages Is Nothing OrElse lstLocalPackages.Count = 0 Then
                Return pInfo
            End If
            For Each package As PackageInfo In lstLocalPackages
                If String.Compare(identifier, package.Identifier, True) <> 0 Then
                    Continue For
                End If
                If strVersion.Trim().Length > 0 Then
                    If String.Compare(package.Version, strVersion, True) <> 0 Then
                        Continue For
                    End If
                End If
                pInfo = package
                Exit For
            Next

            Return pInfo

        End Function

        Public Shared Function GetPackageInfoFromLocalPackages(ByVal application As IApplication, ByVal identifier As String, ByVal isiTunesFolderExcept As Boolean, Optional ByVal strVersion As String = "") As PackageInfo
            Dim PackageReader As IApplePackageReader
            Dim pInfo As PackageInfo
            pInfo = Nothing
            PackageReader = CType(application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
            ' The guard checks Packages(False), but the next line reads
            ' Packages(isiTunesFolderExcept). If that list is Nothing, GetPackageInfoFromLocal's
            ' own guard returns Nothing.
            If PackageReader Is Nothing OrElse PackageReader.Packages(False) Is Nothing Then
                Return pInfo
            End If
            pInfo = GetPackageInfoFromLocal(identifier, PackageReader.Packages(isiTunesFolderExcept), strVersion)
            Return pInfo
        End Function

        ''' <summary>
        ''' Single-file overload that wraps the path in a one-element list.
        ''' </summary>
        Public Shared Sub Install2Device(ByVal iPhone As iPhoneDevice, ByVal softIdentifier As String, ByVal application As Welmero.Components.IApplication, ByVal phoneIdentifier As String, ByVal filePath As String, ByVal isUninstallFirst As Boolean)
            Dim fileList As List(Of String)
            fileList = New List(Of String)
            fileList.Add(filePath)
            Install2Device(iPhone, softIdentifier, application, phoneIdentifier, fileList, isUninstallFirst)
        End Sub
        Public Shared Sub Install2Device(ByVal iPhone As iPhoneDevice, ByVal softIdentifier As String, ByVal application As Welmero.Components.IApplication, ByVal phoneIdentifier As String, ByVal listFilePaths As List(Of String), ByVal isUninstallFirst As Boolean)
            If listFilePaths Is Nothing Then Exit Sub
            If listFilePaths.Count = 0 Then Exit Sub

            Dim mobileMgr As IMobileDeviceManager = CType(application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
            If mobileMgr Is Nothing Then Exit Sub
            ' Only the connected device whose Identifier equals phoneIdentifier receives the
            ' install. If none matches, nothing happens. The uninstall step uses the iPhone
            ' argument, while the install uses the matched device.
            For Each device As iPhoneDevice In mobileMgr.ConnectedDevices
                If device.Identifier = phoneIdentifier Then
                    ' Runs a StartSync/EndSync pair after the uninstall and before installing the
                    ' new files.
                    If isUninstallFirst = True Then
                        UnInstallPxl(softIdentifier, iPhone)
                        iPhone.StartSync()
                        iPhone.EndSync()
                    End If
                    device.FuncInstallApplication(listFilePaths)
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Removes a package by writing the bundled uninstall script, with its "-remove"
        ''' placeholder replaced by the package name, copying it to the device and waiting for it to
        ''' vanish. Returns False for a blank package name or on any exception.
        ''' </summary>
        Public Shared Function UnInstallPxl(ByVal package As String, ByVal iPhone As iPhoneDevice) As Boolean
            Dim mRet As Boolean
            mRet = False
            ' Cleared on each call and filled from this call's device. "ios" is stripped and the
            ' value is right-padded with zeros to three characters, e.g. "ios4" becomes "400".
            iPhoneDeviceHelper.ios5ProductVersion = ""
            If iPhoneDeviceHelper.ios5ProductVersion.Length = 0 AndAlso iPhone IsNot Nothing Then
                iPhoneDeviceHelper.ios5ProductVersion = iPhone.ProductVersion.Replace("ios", "").PadRight(3, "0"c)
            End If
            If package.Trim().ToLower() = "" Then
                Return False
            End If
            If package.Trim().ToLower() = "" Then
                Return False
            End If
            Try
                ' Overwrites any earlier temp script (append is False) and writes it as UTF-8.
                Using sw As New StreamWriter(Folder.TempFolder & cPkg5Rst_FileName, False, System.Text.Encoding.UTF8)
                    sw.Write(My.Resources.app_pxl_uninstall.Replace("-remove", package))
                End Using

                '不是删除AppStore安装的应用流程，执行原始码流程
                If iPhone.CopyToPhone(Folder.TempFolder & cPkg5Rst_FileName, iPhoneDeviceHelper.strLockdownDir) Then
                    ' Polls every 0.1 seconds. It stops as soon as the script is gone or once more
                    ' than 30 seconds have passed on Microsoft.VisualBasic.Timer.
                    Dim t As Double = Microsoft.VisualBasic.Timer
                    Do
                        Utility.WaitSeconds(0.1)
                    Loop While iPhone.Exists(strLockdownDir) AndAlso Not (Microsoft.VisualBasic.Timer - t > 30)

                    ' On a timeout the file is still on the device, so the result is False.
                    mRet = Not iPhone.Exists(strLockdownDir)
                    If iPhoneDeviceHelper.ios5ProductVersion.Length = 0 AndAlso iPhone IsNot Nothing Then
                        iPhoneDeviceHelper.ios5ProductVersion = iPhone.ProductVersion.Replace("ios", "").PadRight(3, "0"c)
                    End If
                    ' The padded version string is converted to a number for this comparison. A
                    ' value such as "250" passes, while "400" does not, so the dpkg list file is
                    ' deleted only for values strictly between 200 and 300.
                    If mRet AndAlso ios5ProductVersion > 200 AndAlso ios5ProductVersion < 300 Then

                        Dim checksumCydiaPath As String = "/var/lib/dpkg/info/com.pp.Cydia.list"
                        iPhone.DeleteFile(checksumCydiaPath)
                    End If
                End If

            Catch ex As Exception
                mRet = False
                ' After an exception, removes the copied script if it is still present, so it is
                ' not left on the device.
                If iPhone IsNot Nothing AndAlso iPhone.Exists(strLockdownDir) Then
                    iPhone.DeleteFile(strLockdownDir)
                End If
            End Try
            Utility.WaitSeconds(0.2)
            Return mRet
        End Function

        ''' <summary>
        ''' Lists user apps from the device's installed-application dictionary between
        ''' StartSpringboardservices and CloseSpringboardservices. On a jailbroken device only apps
        ''' with file sharing enabled are kept. Otherwise all are kept unless isFileSharingItemOnly
        ''' is set. Exceptions are swallowed and whatever was collected so far is returned.
        ''' </summary>
        Public Shared Function GetFileSharingPackagesWithoutIcon(ByVal device As iPhoneDevice, Optional ByVal isRefresh As Boolean = False, Optional ByVal isFileSharingItemOnly As Boolean = False) As List(Of FileSharingPackageInfo)
            Dim lstFileSharingPackageInfo As New List(Of FileSharingPackageInfo)
            Dim install_Apps As Dictionary(Of String, FileSharingPackageInfo) = Nothing
            device.StartSpringboardservices()
            Try
                ' isRefresh is passed straight through to InstalledApplications.
                install_Apps = device.InstalledApplications(ApplicationType.User, isRefresh)
                If install_Apps Is Nothing Then
                    device.CloseSpringboardservices()
                    Return lstFileSharingPackageInfo
                End If
                Dim isJailbreaked As Boolean = device.Jailbreaked
                For Each pInfo As FileSharingPackageInfo In install_Apps.Values
                    If isJailbreaked AndAlso (Not pInfo.UIFileSharingEnabled) Then
                        Continue For
                    Else
                        If isFileSharingItemOnly AndAlso Not pInfo.UIFileSharingEnabled Then
                            Continue For
                        End If

                        lstFileSharingPackageInfo.Add(pInfo)
                        ' Lets the UI process pending messages while the loop runs.
                        Application.DoEvents()
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Closes the service on both the normal path and the exception path. The Nothing case
            ' closes early, before it returns.
            device.CloseSpringboardservices()
            Return lstFileSharingPackageInfo
        End Function
        ''' <summary>
        ''' 检查appSync是否装上
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CheckAppSyncInstall(ByVal device As iPhoneDevice) As Boolean
            Dim blnReturn As Boolean
            blnReturn = False
            ' Only jailbroken devices are examined. Any other device returns False.
            If device.Jailbreaked Then
                Dim lockdowndDir As String = "/Library/Lockdown/data_ark.plist"
                Dim content As String = ""
                Dim localFile As String = ""
                localFile = Folder.TempFolder & "data_ark.plist"
                ' The temp copy is reused unless it is missing or its size differs from the device
                ' file, so an unchanged file is not downloaded again.
                If Not My.Computer.FileSystem.FileExists(localFile) OrElse device.FileSize(lockdowndDir) <> My.Computer.FileSystem.GetFileInfo(localFile).Length Then
                    device.DownFromPhone(lockdowndDir, localFile)
                End If
                content = ""
                If IO.File.Exists(localFile) Then
                    Using stream As New IO.StreamReader(localFile)
                        content = stream.ReadToEnd()
                    End Using
                End If
                If content.Length() > 0 Then 'data_ark文件有内容才验证
                    Dim keyName As String = "<key>_root.mdata.queue</key>"
                    Dim key_string As String = "<string>_root.currentList</string>"
                    Dim index1, index2 As Integer
                    Dim subContent, std, strState As String
                    subContent = ""
                    index1 = -1
                    index2 = -1
                    index1 = content.IndexOf(keyName)
                    ' Splits the content into segments. Each segment starts at an occurrence of
                    ' keyName and ends one character before the next occurrence, or runs to the
                    ' end of the content. For example, with keyName at 10 and 90, Substring(10,
                    ' 79) covers characters 10 to 88.
                    While index1 >= 0
                        subContent = ""
                        index2 = content.IndexOf(keyName, index1 + 1)
                        If index2 > index1 Then
                            subContent = content.Substring(index1, index2 - 1 - index1)
                        Else
                            subContent = content.Substring(index1)
                        End If
                        ' Moving index1 to index2 before the Continue check is what ends the loop.
                        ' The last segment sets index1 to -1, and an empty segment still advances.
                        index1 = index2
                        If subContent = "" Then Continue While
                        std = GetKeyValue(subContent, "")
                        If std.ToLower() = "$null" OrElse std.ToLower() = "" Then 'pp助手固件导入
                            strState = GetKeyValue(subContent, "").ToLower()
                            If strState.Contains(key_string) OrElse strState.Contains("") Then
                                blnReturn = True
                                Exit While
                            End If
                        End If

                    End While

                End If
            End If
            Return blnReturn
        End Function

        ''' <summary>
        ''' Prefixes strKey with "$null" unless the key is exactly "$null" (ignoring case), then
        ''' finds it without regard to case. Returns the trimmed text between the end of the key and
        ''' the next "&lt;string&gt;". For example, content "$nullabc  X &lt;string&gt;" with key
        ''' "abc" gives Substring(8, 4), which trims to "X". Returns an empty string when either
        ''' marker is missing.
        ''' </summary>
        Private Shared Function GetKeyValue(ByVal content As String, ByVal strKey As String) As String
            Dim index1, index2 As Integer
            Dim std As String
            std = ""
            index1 = -1
            index2 = -1
            If strKey.ToLower() = "$null" Then
                strKey = strKey.ToLower()
            Else
                strKey = "$null" & strKey.ToLower()
            End If

            index1 = content.ToLower().IndexOf(strKey)
            If index1 >= 0 Then
                index2 = content.ToLower().IndexOf("<string>", index1 + 1)
                If index2 > index1 Then
                    std = content.Substring(index1 + strKey.Length(), index2 - index1 - strKey.Length()).Trim()
                End If
            End If
            Return std
        End Function
        ''' <summary>
        ''' 检查pp助手固件导入是否安装
        ''' </summary>
        ''' <param name="iPhone"></param>
        ''' <param name="identifier"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CheckSoftInstalledByPNGData(ByVal iPhone As iPhoneDevice, ByVal identifier As String) As Boolean
            Dim softInstalled As Boolean
            Dim iP As Image
            softInstalled = False
            ' An icon returned from the device is the only sign used to decide that the app is
            ' installed.
            iP = iPhone.GetIconPNGData(identifier)
            If iP IsNot Nothing Then
                softInstalled = True
            End If
            Return softInstalled
        End Function

        Public Shared Function CheckiBooksInstalled(ByVal iPhone As iPhoneDevice) As Boolean
            Dim bln As Boolean
            bln = False

            ' Devices whose VersionNumber is below 400 return False without querying the device.
            If iPhone.VersionNumber < 400 Then Return bln

            bln = CheckSoftInstalledByPNGData(iPhone, cIBooksIdentifier)
            If bln Then Return bln

            ' The second identifier is checked only when the device is jailbroken or InstallCydia
            ' is true.
            If iPhone.Jailbreaked OrElse iPhone.InstallCydia Then
                bln = CheckSoftInstalledByPNGData(iPhone, "")
            End If
            Return bln
        End Function
        Public Shared Function CheckPackageIsInstalled(ByVal pInfo As PackageInfo, ByVal dictInstallApps As Dictionary(Of String, FileSharingPackageInfo)) As Boolean
            Dim isInstalled As Boolean = False
            ' The identifier key and the version must both match exactly, with case taken into
            ' account.
            If dictInstallApps.ContainsKey(pInfo.Identifier) Then
                If dictInstallApps(pInfo.Identifier).Version = pInfo.Version Then
                    isInstalled = True
                End If
            End If
            Return isInstalled
        End Function
        ''' <summary>
        ''' Reads the icon from the cache first. If no cached file exists, it fetches the icon from
        ''' the device and saves it as PNG for later calls. If anything throws, such as the save or
        ''' the load, it falls back to a direct device fetch unless an image was already obtained.
        ''' </summary>
        Public Shared Function GetDevicePNGData(ByVal iPhone As iPhoneDevice, ByVal identifier As String, ByVal strVersion As String) As Image
            Dim iconBmp As Image = Nothing
            Try
                Dim iconPath As String = Folder.GetAppIconPath(identifier, strVersion)
                If IO.File.Exists(iconPath) = False Then
                    iconBmp = iPhone.GetIconPNGData(identifier)
                    If iconBmp IsNot Nothing Then
                        iconBmp.Save(iconPath, System.Drawing.Imaging.ImageFormat.Png)
                    End If
                Else
                    iconBmp = Utility.GetImageFormFile(iconPath)
                End If
            Catch ex As Exception
                If iconBmp Is Nothing Then iconBmp = iPhone.GetIconPNGData(identifier)
            End Try
            Return iconBmp
        End Function
        ''' <summary>
        ''' Downloads the device icon only when no cached file exists and the device path exists. It
        ''' then rewrites the file in place through iPhonePNG.ImageSaveAs, using the same source and
        ''' target path. Errors are ignored.
        ''' </summary>
        Public Shared Sub SaveDevicePXLPNGIcon(ByVal iPhone As iPhoneDevice, ByVal identifier As String, ByVal strVersion As String, ByVal strIconDevicePath As String)
            Try
                Dim iconPhonePath As String = Folder.GetAppIconPath(identifier, strVersion)
                If IO.File.Exists(iconPhonePath) OrElse Not iPhone.Exists(strIconDevicePath) Then Exit Sub
                iPhone.DownFromPhone(strIconDevicePath, iconPhonePath)
                Welmero.CoreFoundation.iPhonePNG.ImageSaveAs(iconPhonePath, iconPhonePath)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Reads only from the cache and never contacts the device. Returns Nothing when the file
        ''' is missing or fails to load.
        ''' </summary>
        Public Shared Function GetDevicePXLPNGIcon(ByVal identifier As String, ByVal strVersion As String) As Image
            Dim iconBmp As Image = Nothing
            Try
                Dim iconPath As String = Folder.GetAppIconPath(identifier, strVersion)
                If IO.File.Exists(iconPath) Then
                    iconBmp = Utility.GetImageFormFile(iconPath)
                End If
            Catch ex As Exception
            End Try
            Return iconBmp
        End Function

        ''' <summary>
        ''' Fills in store IDs for each app from the per-device database and updates the
        ''' dictionary's objects in place, so the caller sees the changes. Apps still missing an
        ''' ItemId are asked from the device, and any that gain one are inserted back in one batch.
        ''' </summary>
        Public Shared Sub GetDeviceITunesMedataInfo(ByVal device As iPhoneDevice, ByVal dict As Dictionary(Of String, FileSharingPackageInfo))
            ' A Return inside SyncLock still releases the lock. Exceptions are logged and not
            ' rethrown.
            SyncLock lst_LXMutex
                If dict.Count = 0 Then Return

                Try
                    Dim strId As String = device.Identifier
                    Dim lstPackages As New List(Of PackageInfo)
                    Dim lstInfo As Dictionary(Of String, PackageInfo) = (AppDeviceDB.GetInstance()).Get_Package_Info(strId)

                    For Each pInfo As PackageInfo In dict.Values
                        ' Database key is the identifier joined directly to the version. For
                        ' example, "com.example.app" and "1.2" give "com.example.app1.2".
                        Dim strKey As String = pInfo.Identifier + pInfo.Version
                        If lstInfo.ContainsKey(strKey) Then
                            Dim dbInfo As PackageInfo = lstInfo.Item(strKey)
                            With pInfo
                                .ItemId = dbInfo.ItemId
                                .AppleId = dbInfo.AppleId
                                .StoreId = dbInfo.StoreId
                                .VersionId = dbInfo.VersionId
                            End With
                        End If

                        If pInfo.ItemId.Length = 0 Then
                            device.UpdateFileSharingPackageInfo(pInfo, False)
                            If (pInfo.ItemId.Length > 0) AndAlso lstPackages.Contains(pInfo) = False Then
                                lstPackages.Add(pInfo)
                            End If

                        End If
                    Next

                    If lstPackages.Count > 0 Then
                        AppDeviceDB.GetInstance().Insert_Package_Info(lstPackages, strId)
                    End If

                    lstPackages.Clear()
                    lstPackages = Nothing
                    lstInfo.Clear()
                    lstInfo = Nothing
                Catch ex As Exception
                    Common.LogException(ex.ToString())
                End Try
            End SyncLock

        End Sub
        Public Shared Sub ShowSoftDetail(ByVal pInfo As PackageInfo, ByVal language As LanguageInterface, ByVal isShowUpdateInfoAtFirst As Boolean, ByVal mainForm As Form)
            Dim url As String
            Dim wDetail As frmAppDetail

            ' Rejects an ItemId that is empty or whose Val is 0, such as "0" or "abc", by showing
            ' an information box.
            If pInfo.ItemId.Length = 0 OrElse Val(pInfo.ItemId) = 0 Then
                tbMessageBox.Show(language.GetString(TipLanguage.AppIdError), language.GetString(TipLanguage.AppIdCaption), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The second format argument is an empty string, or "#" when the update information
            ' should be shown first.
            url = String.Format(WebUrl.AppDetailUrl, pInfo.ItemId, "", language.CurrentLanguage.LangName)
            If isShowUpdateInfoAtFirst = True Then
                url = String.Format(WebUrl.AppDetailUrl, pInfo.ItemId, "#", language.CurrentLanguage.LangName)
            End If

            wDetail = New frmAppDetail(url, pInfo.ItemId, isShowUpdateInfoAtFirst)
            wDetail.Text = language.GetString(TipLanguage.AppDetailTitle)
            wDetail.StartPosition = FormStartPosition.CenterParent
            wDetail.Show(mainForm)

        End Sub
        Public Shared Sub NavigateSoft2iTunes(ByVal pInfo As PackageInfo, ByVal language As LanguageInterface)
            If pInfo.ItemId.Length = 0 OrElse Val(pInfo.ItemId) = 0 Then
                tbMessageBox.Show(language.GetString(TipLanguage.AppIdError), language.GetString(TipLanguage.AppIdCaption), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Region is chosen in this order: the mapping from StoreId, then the saved setting,
            ' then the last two characters of the installed UI culture name. For example, "en-US"
            ' gives "US". That result is checked by fetching a page; a reply under 50 characters,
            ' or a culture name shorter than 2, falls back to "us".
            Dim strArea As String = AppleInfoMapping.GetAreaByStoreId(pInfo.StoreId)
            If strArea.Length <= 0 Then
                strArea = IniSettingCommon.GetiTunesCountry()
                If strArea.Length <= 0 Then
                    strArea = CultureInfo.InstalledUICulture.Name
                    If strArea.Length >= 2 Then
                        strArea = strArea.Substring(strArea.Length - 2, 2)
                        Dim url2 As String = String.Format("http://j.mp/qXaQgX?id={1}&mt=8", strArea, pInfo.ItemId)
                        Dim strHtmContent As String = Utility.GetContentStringFromUrl(url2, System.Text.Encoding.UTF8, 10000)

                        If strHtmContent.Length < 50 Then   '获取页面内容有误
                            strArea = "us"
                        End If
                    Else
                        strArea = "us"
                    End If

                    ' Saves the detected region so later calls take the saved-setting branch and
                    ' skip detection.
                    If strArea.Length > 0 Then
                        IniSettingCommon.SetiTunesCountry(strArea)
                    End If
                End If

            End If

            Dim url As String = String.Format("", strArea, pInfo.ItemId)
            Dim striTunesFile As String = Common.GetiTunesInstallPath().TrimEnd("\"c) & ""
            ' When the iTunes executable is not found, opens the web store URL built from the
            ' region and ItemId instead.
            If Not File.Exists(striTunesFile) Then
                url = String.Format("https://itunes.apple.com/{0}/app/id{1}?mt=8", strArea, pInfo.ItemId)
            End If
            Common.OpenExplorer(url)

        End Sub
        ''' <summary>
        ''' Shows the re-download prompt and maps the button pressed to a DownloadAction. Returns
        ''' NoPermission when there is no main window.
        ''' </summary>
        Public Shared Function ShowReDownloadMsg(ByVal mLanguage As LanguageInterface, ByVal strMsg As String, ByVal isCanContinue As Boolean) As DownloadAction
            Dim action As DownloadAction = DownloadAction.NoPermission
            Dim frmMain As Form = MainWindow()
            Dim options As MessageBoxButtons
            If frmMain Is Nothing Then
                Return action
            End If
            ' When called off the UI thread, Invoke runs this same method on the UI thread and
            ' returns its result.
            If frmMain.InvokeRequired Then
                action = CType(frmMain.Invoke(New ShowReDownloadMsgHandler(AddressOf ShowReDownloadMsg), mLanguage, strMsg, isCanContinue), DownloadAction)
                Return action
            End If

            Dim iResult As DialogResult
            Dim btnContinueString() As String
            ' Two-button YesNo by default. With isCanContinue it shows three buttons, with
            ' Continue, ReDown and Cancel labels passed as custom text.
            options = MessageBoxButtons.YesNo
            ReDim btnContinueString(1)
            btnContinueString(0) = mLanguage.GetString("")
            btnContinueString(1) = mLanguage.GetString("")
            If isCanContinue Then
                options = MessageBoxButtons.YesNoCancel
                ReDim btnContinueString(2)
                btnContinueString(0) = mLanguage.GetString(TipLanguage.CustomBtnContinueDown)
                btnContinueString(1) = mLanguage.GetString(TipLanguage.CustomBtnReDown)
                btnContinueString(2) = mLanguage.GetString(TipLanguage.CustomBtnCancel)
            End If

            iResult = tbMessageBox.Show(strMsg, mLanguage.GetString(TipLanguage.CommonErrCap), options, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False, btnContinueString)
            ' Yes maps to ContinueDown. No maps to ReDown when continuing is allowed, otherwise to
            ' Cancel. Cancel maps to Cancel, and any other result stays NoPermission.
            Select Case iResult
                Case DialogResult.Yes
                    action = DownloadAction.ContinueDown
                Case DialogResult.No
                    action = DownloadAction.Cancel
                    If isCanContinue Then
                        action = DownloadAction.ReDown
                    End If
                Case DialogResult.Cancel
                    action = DownloadAction.Cancel
            End Select
            Return action
        End Function
        ''' <summary>
        ''' Delegate signatures match the two dialog methods so that Invoke can move them onto the
        ''' UI thread.
        ''' </summary>
        Private Delegate Function ShowReDownloadMsgHandler(ByVal mLanguage As LanguageInterface, ByVal strMsg As String, ByVal isCanContinue As Boolean) As DownloadAction
        Private Delegate Function ShowMessageDelegate(ByVal mLanguage As LanguageInterface, ByVal strMsg As String) As Boolean
        ''' <summary>
        ''' Shows an error message with one custom button label. Returns True only when the dialog
        ''' result is OK, and False when there is no main window.
        ''' </summary>
        Public Shared Function ShowMsg(ByVal mLanguage As LanguageInterface, ByVal strMsg As String) As Boolean
            Dim isOK As Boolean
            isOK = False
            Dim parentForm As Form = MainWindow()
            If parentForm IsNot Nothing Then
                ' Off the UI thread, the method calls itself again through Invoke and returns the
                ' Boolean it yields.
                If parentForm.InvokeRequired Then
                    isOK = CBool(parentForm.Invoke(New ShowMessageDelegate(AddressOf ShowMsg), mLanguage, strMsg))
                Else
                    Dim buttons() As String
                    ReDim buttons(0)
                    buttons(0) = mLanguage.GetString(TipLanguage.CustombBtnIKnowError)
                    If tbMessageBox.Show(strMsg, mLanguage.GetString(TipLanguage.CommonErrCap), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False, buttons) = DialogResult.OK Then
                        isOK = True
                    End If
                End If
            End If
            Return isOK
        End Function
    End Class

End Namespace
