' Helper routines for an iPhoneDevice: they read the product type, look up local packages, install
' files, and uninstall a package. Uninstalling writes a script to a temp file, copies it to
' Pxl9DevicePath on the device, and waits for that file to disappear. Other routines list
' file-sharing apps, cache app icons as PNG files and check whether apps are installed. Every
' member is Shared, and the class-level state is the device path and kcydiaVersion. The icon
' routines all build their file location through GetDevicePNGCachePath, so a saved icon is found
' again by the same identifier and version. Install2Device can run UnInstallPxl and a
' StartSync/EndSync pair before it installs.
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Text
Imports System.IO
Imports System.Drawing.Imaging

Namespace Welmero.AppUnion
Public Class iPhoneDeviceHelper

    ''' <summary>
    ''' Device path that receives the uninstall script. UnInstallPxl treats the file vanishing from
    ''' this path as the sign that the script ran.
    ''' </summary>
    Private Shared Pxl9DevicePath As String = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140830)

    ''' <summary>
    ''' Cleared at the start of each UnInstallPxl call and filled from the device passed to that
    ''' call.
    ''' </summary>
    Private Shared kcydiaVersion As String = ""

#Region "获取设备信息"
    ''' <summary>
    ''' Reads ProductType up to 10 times, waiting 0.1 s before each read, so the call takes at least
    ''' 0.1 s and at most about 1 s. The lowercased value is then matched by substring, and the
    ''' default from dha(140924) stands when neither substring is found.
    ''' </summary>
    Public Shared Function GetDeviceProduct(ByVal device As iPhoneDevice) As String
        Dim resultString As String = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140924)
        Dim strProduct As String = ""
        Dim iIndex As Integer = 0

        While strProduct.Length = 0 AndAlso iIndex < 10
            Utility.WaitSeconds(0.1)
            iIndex += 1
            strProduct = device.ProductType.ToLower
        End While

        ' The first substring test takes priority, so a product string that contains both values
        ' gets the first result.
        If strProduct.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140930)) >= 0 Then
            resultString = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140942)
        ElseIf strProduct.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140948)) >= 0 Then
            resultString = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140964)
        End If

        Return resultString
    End Function
#End Region


    ''' <summary>
    ''' Returns the first package whose Identifier equals identifier, ignoring case. When strVersion
    ''' is not blank after trimming, Version must also match, ignoring case. Returns Nothing for a
    ''' null or empty list, or when nothing matches. The list is passed ByRef but never reassigned.
    ''' </summary>
    Public Shared Function GetPackageInfoFromLocal(ByVal identifier As String, ByRef lstLocalPackages As List(Of PackageInfo), Optional ByVal strVersion As String = "") As PackageInfo
        If lstLocalPackages Is Nothing OrElse lstLocalPackages.Count = 0 Then Return Nothing

        Dim localPackageinfo As PackageInfo = Nothing


        For Each localPackageinfo In lstLocalPackages
            If String.Compare(identifier, localPackageinfo.Identifier, True) = 0 Then
                ' When a version is requested, an identifier match with a different version is
                ' skipped and the search goes on, so a later duplicate entry with the right
                ' version can still be returned.
                If strVersion.Trim.Length > 0 Then
                    If String.Compare(localPackageinfo.Version, strVersion, True) = 0 Then
                        Return localPackageinfo
                    End If
                Else
                    Return localPackageinfo
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Gets IApplePackageReader from the application's services and returns Nothing if the service
    ''' is absent. The guard checks Packages(False), while the search runs on
    ''' Packages(isiTunesFolderExcept). A null list from that second call falls through to
    ''' GetPackageInfoFromLocal, which returns Nothing.
    ''' </summary>
    Public Shared Function GetPackageInfoFromLocalPackages(ByVal application As Components.IApplication, ByVal identifier As String,
                                                           ByVal isiTunesFolderExcept As Boolean,
                                                           Optional ByVal strVersion As String = "") As PackageInfo
        Dim packageInfoResult As PackageInfo = Nothing

        Dim applePackageReader As IApplePackageReader = CType(application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        If applePackageReader Is Nothing Then Return Nothing
        If applePackageReader.Packages(False) Is Nothing Then Return Nothing

        packageInfoResult = iPhoneDeviceHelper.GetPackageInfoFromLocal(identifier, applePackageReader.Packages(isiTunesFolderExcept), strVersion)
        Return packageInfoResult
    End Function


#Region "同步安装单个文件"
    ''' <summary>
    ''' Wraps the single path in a one-item list so both overloads share the install logic below.
    ''' </summary>
    Public Shared Sub Install2Device(ByVal iPhone As iPhoneDevice, ByVal softIdentifier As String, ByVal application As Components.IApplication, ByVal phoneIdentifier As String, ByVal filePath As String, ByVal isUninstallFirst As Boolean)
        Dim listfilePath As List(Of String) = Nothing
        listfilePath = New List(Of String)
        listfilePath.Add(filePath)

        Install2Device(iPhone, softIdentifier, application, phoneIdentifier, listfilePath, isUninstallFirst)
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing for a null or empty path list, a missing IMobileDeviceManager, or no connected
    ''' device whose Identifier equals phoneIdentifier. Only the first matching device is used.
    ''' Uninstall and sync go to the iPhone argument, while FuncInstallApplication goes to the
    ''' matched device from ConnectedDevices.
    ''' </summary>
    Public Shared Sub Install2Device(ByVal iPhone As iPhoneDevice, ByVal softIdentifier As String, ByVal application As Components.IApplication, ByVal phoneIdentifier As String, ByVal listFilePaths As List(Of String), ByVal isUninstallFirst As Boolean)
        If listFilePaths Is Nothing OrElse listFilePaths.Count = 0 Then
            Exit Sub
        End If

        Dim deviceManager As IMobileDeviceManager = CType(application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        If deviceManager Is Nothing Then Exit Sub

        For Each device As iPhoneDevice In deviceManager.ConnectedDevices
            If device.Identifier = phoneIdentifier Then
                If isUninstallFirst Then
                    ' The Boolean result of UnInstallPxl is not checked, so installation goes
                    ' ahead even if removal failed.
                    UnInstallPxl(softIdentifier, iPhone)
                    iPhone.StartSync()
                    iPhone.EndSync()
                End If
                device.FuncInstallApplication(listFilePaths)
                Exit Sub
            End If
        Next
    End Sub



#Region "删除设备上的软件"

    ''' <summary>
    ''' Returns True only when the script copied to Pxl9DevicePath disappears within about 30 s.
    ''' kcydiaVersion is rebuilt from ProductVersion with one substring removed and padded right to
    ''' three characters with '0', so "21" becomes "210". Early returns for rejected names skip the
    ''' final 0.2 s wait.
    ''' </summary>
    Public Shared Function UnInstallPxl(ByVal package As String, ByVal iPhone As iPhoneDevice) As Boolean
        UnInstallPxl = False
        kcydiaVersion = ""

        If kcydiaVersion.Length = 0 Then
            If iPhone IsNot Nothing Then
                kcydiaVersion = iPhone.ProductVersion.Replace(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140970), "").PadRight(3, "0"c)
            End If
        End If

        If package.Trim.ToLower = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(140976) Then
            Return False
        End If

        If package.Trim.ToLower = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141050) Then
            Return False
        End If

        ' Any character other than a letter, digit, '.', '-', '_' or '+' rejects the package name
        ' before it is placed into the script text.
        For Each ch As Char In package
            If Not (Char.IsLetterOrDigit(ch) OrElse ch = "."c OrElse ch = "-"c OrElse ch = "_"c OrElse ch = "+"c) Then
                Return False
            End If
        Next

        Try
            ' The app_uninstall resource has its placeholder replaced by the package name and is
            ' written as UTF-8, overwriting any earlier temp file.
            Using sr As StreamWriter = New StreamWriter(String.Concat(Folder.TempFolder, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141106)), False, Encoding.UTF8)
                sr.Write(My.Resources.Resources.app_uninstall.Replace(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141130), package))
            End Using

            If iPhone.CopyToPhone(String.Concat(Folder.TempFolder, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141138)), Pxl9DevicePath) Then
                Dim dblStartTime As Double = Microsoft.VisualBasic.Timer
                ' Polls every 0.1 s while the script file still exists on the device, giving up
                ' after 30 s measured with Timer, which counts seconds.
                Do
                    Utility.WaitSeconds(0.1)
                Loop While iPhone.Exists(Pxl9DevicePath) AndAlso (Microsoft.VisualBasic.Timer - dblStartTime) <= 30

                UnInstallPxl = Not iPhone.Exists(Pxl9DevicePath)

                If kcydiaVersion.Length = 0 AndAlso iPhone IsNot Nothing Then
                    kcydiaVersion = iPhone.ProductVersion.Replace(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141162), "").PadRight(3, "0"c)
                End If
                ' kcydiaVersion is compared with numbers through late-bound conversion, so "210"
                ' counts as 210 and falls in the range. A non-numeric value throws here, and the
                ' Catch block then returns False.
                If UnInstallPxl AndAlso kcydiaVersion > 200 AndAlso kcydiaVersion < 300 Then
                    Dim cydiaControlPath As String = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141168)
                    iPhone.DeleteFile(cydiaControlPath)
                End If
            End If
        Catch ex As Exception
            ' On any exception the script is removed from the device if it is still present, so a
            ' stale copy does not stay behind.
            UnInstallPxl = False

            If iPhone IsNot Nothing AndAlso iPhone.Exists(Pxl9DevicePath) Then
                iPhone.DeleteFile(Pxl9DevicePath)
            End If
        End Try

        Utility.WaitSeconds(0.2)
    End Function

#Region "获取文件传输软件列表"
    ''' <summary>
    ''' Always returns a list, possibly empty, never Nothing. Springboard services are opened first
    ''' and closed on both the null-dictionary path and the normal path. An exception inside the Try
    ''' is swallowed, and the items gathered so far are returned.
    ''' </summary>
    Public Shared Function GetFileSharingPackagesWithoutIcon(ByVal device As iPhoneDevice, Optional ByVal isRefresh As Boolean = False) As List(Of FileSharingPackageInfo)
        Dim lstFileSharingPackageInfo As List(Of FileSharingPackageInfo) = New List(Of FileSharingPackageInfo)

        Dim dicFilesharings As Dictionary(Of String, FileSharingPackageInfo) = Nothing


        device.StartSpringboardservices()

        Try
            dicFilesharings = device.InstalledApplications(ApplicationType.FileSharing, isRefresh)

            If dicFilesharings Is Nothing Then
                device.CloseSpringboardservices()
                Return lstFileSharingPackageInfo
            End If

            Dim isJailbreakDevice As Boolean = device.Jailbreaked

            For Each filesharing As FileSharingPackageInfo In dicFilesharings.Values
                ' On jailbroken devices, apps without UIFileSharingEnabled are left out. On other
                ' devices every returned entry is kept.
                If isJailbreakDevice AndAlso Not filesharing.UIFileSharingEnabled Then
                    Continue For
                End If

                lstFileSharingPackageInfo.Add(filesharing)

                ' DoEvents runs pending UI messages for each item, so UI event handlers can run
                ' while the list is being built.
                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try

        device.CloseSpringboardservices()

        Return lstFileSharingPackageInfo
    End Function
#End Region

#End Region


#Region "获取PNG图标"

    Public Shared Function GetDevicePNGCachePath(ByVal identifier As String, ByVal strVersion As String) As String
        Dim fileName As String = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(identifier)

        Dim cacheFolder As String = Path.Combine(Folder.CacheFolder, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141312))

        If Not Directory.Exists(cacheFolder) Then Directory.CreateDirectory(cacheFolder)

        cacheFolder = Path.Combine(cacheFolder, fileName)

        If Not Directory.Exists(cacheFolder) Then Directory.CreateDirectory(cacheFolder)

        If strVersion.Length > 0 Then
            cacheFolder = Path.Combine(cacheFolder, Welmero.CoreFoundation.Common.ReplaceWinIllegalName(String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141324), strVersion)))
        Else
            cacheFolder = Path.Combine(cacheFolder, Welmero.CoreFoundation.Common.ReplaceWinIllegalName(String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141342), fileName)))
        End If

        Return cacheFolder
    End Function

    ''' <summary>
    ''' A cached file is read from disk. On a cache miss the icon is fetched from the device and
    ''' saved to the cache.
    ''' </summary>
    Public Shared Function GetDevicePNGData(ByVal iPhone As iPhoneDevice, ByVal identifier As String, ByVal strVersion As String) As Image
        Dim device_image As Image = Nothing

        Try

            Dim cache_png_Path As String = GetDevicePNGCachePath(identifier, strVersion)

            If File.Exists(cache_png_Path) Then
                device_image = Utility.GetImageFormFile(cache_png_Path)
            Else

                device_image = iPhone.GetIconPNGData(identifier)

                If Not device_image Is Nothing Then
                    device_image.Save(cache_png_Path, ImageFormat.Png)
                End If
            End If
        Catch ex As Exception
            ' If the cache read fails, the icon is fetched from the device instead. If only the
            ' save failed, the image already fetched is kept and returned.
            If device_image Is Nothing Then
                device_image = iPhone.GetIconPNGData(identifier)
            End If
        End Try

        Return device_image
    End Function


    ''' <summary>
    ''' Does nothing when a cached file already exists or the icon path is missing on the device.
    ''' Otherwise it downloads the icon and re-saves it in place through iPhonePNG.ImageSaveAs.
    ''' Errors are ignored.
    ''' </summary>
    Public Shared Sub SaveDevicePXLPNGIcon(ByVal iPhone As iPhoneDevice, ByVal identifier As String, ByVal strVersion As String, ByVal strIconDevicePath As String)
        Try
            Dim strCachePath As String = GetDevicePNGCachePath(identifier, strVersion)

            If File.Exists(strCachePath) Then
                Exit Sub
            End If
            If iPhone.Exists(strIconDevicePath) Then
                iPhone.DownFromPhone(strIconDevicePath, strCachePath)
                iPhonePNG.ImageSaveAs(strCachePath, strCachePath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 获取缓存中的图标，不从连接的设备读取图标数据
    ''' </summary>
    Public Shared Function GetDevicePXLPNGIcon(ByVal identifier As String, ByVal strVersion As String) As Image
        ' Returns Nothing on a cache miss or a read error, and never contacts a device.
        Dim device_image As Image = Nothing

        Try

            Dim cache_png_Path As String = GetDevicePNGCachePath(identifier, strVersion)

            If Not File.Exists(cache_png_Path) Then Return Nothing

            device_image = Utility.GetImageFormFile(cache_png_Path)

        Catch ex As Exception

        End Try

        Return device_image
    End Function


#Region "检查是否安装软件"

    ''' <summary>
    ''' Always False for devices that are not jailbroken. A device file is copied to a temp file,
    ''' split into records that each start with a header string, and checked record by record.
    ''' Returns True when a record has one of two status values and an identifier field containing
    ''' either of two substrings.
    ''' </summary>
    Public Shared Function CheckAppSyncInstall(ByVal device As iPhoneDevice) As Boolean
        If Not device.Jailbreaked Then Return False

        Dim path As String = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141360)
        Dim tempFilePath As String = String.Concat(Folder.TempFolder, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141420))
        Dim fileContent As String = ""

        If My.Computer.FileSystem.FileExists(tempFilePath) Then
            ' When a local copy exists and its size equals the device file's size, the download is
            ' skipped and the earlier copy is parsed again.
            If device.FileSize(path) <> My.Computer.FileSystem.GetFileInfo(tempFilePath).Length Then
                device.DownFromPhone(path, tempFilePath)
            Else
                GoTo CheckInstalled
            End If
        Else
            device.DownFromPhone(path, tempFilePath)
        End If

CheckInstalled:

        If File.Exists(tempFilePath) Then
            Using sr As StreamReader = New StreamReader(tempFilePath)
                fileContent = sr.ReadToEnd
            End Using
        End If

        If fileContent.Length <= 0 Then Return False


        Dim identifierheader As String = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141442)

        Dim softListInfo As String = ""
        Dim iIndex As Integer = -1
        Dim ibegin As Integer = -1
        Dim softStatus As String
        Dim checkIdentifier As String

        iIndex = fileContent.IndexOf(identifierheader)

        ' Each record runs from one header to the character before the next header, and the last
        ' record runs to the end. For example, headers at 0 and 50 give Substring(0, 49). The loop
        ' ends when IndexOf returns -1.
        While (iIndex >= 0)
            softListInfo = ""
            ibegin = fileContent.IndexOf(identifierheader, iIndex + 1)

            If ibegin > iIndex Then
                softListInfo = fileContent.Substring(iIndex, ibegin - 1 - iIndex)
            Else
                softListInfo = fileContent.Substring(iIndex)
            End If

            iIndex = ibegin
            If softListInfo = "" Then Continue While

            softStatus = GetFieldValue(softListInfo, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141462))
            If softStatus.ToLower = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141480) OrElse softStatus.ToLower = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141524) Then
                checkIdentifier = GetFieldValue(softListInfo, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141580)).ToLower()
                If checkIdentifier.Contains(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141600)) OrElse checkIdentifier.Contains(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141618)) Then
                    Return True
                End If
            End If
        End While

        Return False
    End Function

    ''' <summary>
    ''' Matches the field name against lowercased content but returns text in its original case. The
    ''' name is lowercased and given the dha(141684) prefix unless it equals one special name.
    ''' Returns "" when the name is absent or no terminator from dha(141690) follows it.
    ''' </summary>
    Private Shared Function GetFieldValue(ByVal fileContent As String, ByVal valueName As String) As String
        Dim strResult As String = ""
        Dim iIndex As Integer = -1
        Dim iEndIndex As Integer = -1

        If valueName.ToLower = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141664) Then
            valueName = valueName.ToLower
        Else
            valueName = String.Concat(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141684), valueName.ToLower)
        End If

        iIndex = fileContent.ToLower.IndexOf(valueName)
        If iIndex < 0 Then Return strResult


        iEndIndex = fileContent.ToLower.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141690), iIndex + 1)
        If iEndIndex > iIndex Then
            strResult = fileContent.Substring(iIndex + valueName.Length, iEndIndex - iIndex - valueName.Length).Trim
        End If

        Return strResult
    End Function


    ''' <summary>
    ''' Below VersionNumber 400, such as 313, the app is looked up in the FileSharing list.
    ''' Otherwise a non-zero handle from a VendDocuments house-arrest request counts as installed.
    ''' </summary>
    Public Shared Function CheckSoftInstalled(ByVal iPhone As iPhoneDevice, ByVal identifier As String) As Boolean
        Dim installedSofts As Dictionary(Of String, FileSharingPackageInfo) = Nothing
        If iPhone.VersionNumber < 400 Then
            installedSofts = iPhone.InstalledApplications(ApplicationType.FileSharing, False)
            If installedSofts Is Nothing Then Return False
            Return installedSofts.ContainsKey(identifier)
        Else
            Dim fileHandle As IntPtr = iPhone.GetAfcByFileSharing(identifier, HouseArrestType.VendDocuments, False)
            Return (fileHandle <> IntPtr.Zero)
        End If
    End Function

    ''' <summary>
    ''' Treats any icon returned by the device as proof that the app is installed.
    ''' </summary>
    Public Shared Function CheckSoftInstalledByPNGData(ByVal iPhone As iPhoneDevice, ByVal identifier As String) As Boolean
        Dim img As Image = iPhone.GetIconPNGData(identifier)
        If img Is Nothing Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Tries CheckSoftInstalled first. If that fails, it returns False below VersionNumber 400, or
    ''' when a device that is not jailbroken has InstallCydia False. Otherwise it falls back to icon
    ''' checks for two more identifiers.
    ''' </summary>
    Public Shared Function CheckiBooksInstalled(ByVal iPhone As iPhoneDevice) As Boolean
        Dim iBooksInstalled As Boolean = CheckSoftInstalled(iPhone, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141696))

        If iBooksInstalled Then Return iBooksInstalled

        If iPhone.VersionNumber < 400 Then Return iBooksInstalled

        If Not iPhone.Jailbreaked Then
            If iPhone.InstallCydia = False Then Return iBooksInstalled
        End If

        iBooksInstalled = CheckSoftInstalledByPNGData(iPhone, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141732))

        If Not iBooksInstalled Then
            iBooksInstalled = CheckSoftInstalledByPNGData(iPhone, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(141774))
        End If

        Return iBooksInstalled
    End Function

#End Region

#End Region

End Class
End Namespace
