Imports System.Web
Imports Welmero.CoreFoundation


Namespace Welmero.AppUnion
Public Class CheckDownloadUrlHelper

    ''' <summary>
    ''' Holds the most recent background thread started by DownloadTbTui, so that a second start can
    ''' be refused while that thread has not yet stopped.
    ''' </summary>
    Private Shared tbtuiThread As Threading.Thread

    ''' <summary>
    ''' 检查新下载页面参数
    ''' </summary>
    ''' <param name="application"></param>
    ''' <param name="strUrl">当前浏览器地址</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function NewAppTrackrDownloadPage(ByVal application As Welmero.Components.IApplication, ByVal strUrl As String, ByRef strDownloadUrl As String, ByRef strAppName As String, ByVal isApptrackr As Boolean, ByRef isBackInfo As Boolean, ByRef strLoadId As String, ByVal sender As Welmero.Components.tbWebBrowserEx) As Welmero.AppUnion.NewAppTrackrDownloadPageResult
        ' Starts as None and is returned as is when an early exit or a caught exception happens
        ' before any branch changes it.
        Dim result As Welmero.AppUnion.NewAppTrackrDownloadPageResult = Welmero.AppUnion.NewAppTrackrDownloadPageResult.None
        Try
            ' Splits the whole address on '&' and then each piece on '=', so
            ' "...&q=a%2Fb&appname=Foo" sets strDownloadUrl to "a/b" and strAppName to "Foo". Keys
            ' are matched case-insensitively, and a repeated key keeps its last value.
            Dim strParams() As String = strUrl.Split("&"c)
            Dim i = 0
            Dim strLoadUrl As String = ""
            While (i < strParams.Length)
                Dim sourcePath = strParams(i)
                i = i + 1

                Dim paths() As String = sourcePath.Split("="c)
                ' Pieces with no '=' or with more than one are skipped, so a value such as "q=a=b"
                ' is ignored entirely rather than cut short.
                If paths.Length <> 2 Then Continue While
                paths(1) = HttpUtility.UrlDecode(paths(1))

                Select Case paths(0).ToLower
                    Case "q"
                        strDownloadUrl = paths(1)
                    Case "appname"
                        strAppName = paths(1)

                End Select
            End While

            ' Stays False unless the fetched parameters ask for a cancel log. When isApptrackr is
            ' True, none of the block below runs and flow falls straight through to LoadUrl.
            Dim isNeedCancelLog As Boolean '是否新建下载取消日志。
            If isApptrackr = False Then
                ' The download address taken from the browser URL is sent to the interface. An
                ' empty reply shows a message and returns None without opening any download page.
                strLoadUrl = CheckDownloadClass.GetContentFromInterface(strDownloadUrl)
                If strLoadUrl.Length = 0 Then
                    MessageBox.Show(application.Language.GetString("Welmero_CannotGetNode"), application.Language.GetString("Welmero_Match"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return result
                End If

                ' The fetched reply replaces strDownloadUrl and fills the ByRef strLoadId and
                ' isBackInfo, so the caller sees these values even if a later step fails.
                strDownloadUrl = Utility.GetParamValueFromQuery("q", strLoadUrl)
                Common.Log("AppTrackr下载：" & strDownloadUrl)
                Dim strManagerUrl = Utility.GetParamValueFromQuery("ManagerUrl", strLoadUrl)
                strLoadId = Utility.GetParamValueFromQuery("LoadId", strLoadUrl)
                If strManagerUrl.ToLower = "backinfo" Then
                    isBackInfo = True
                End If

                isNeedCancelLog = False
                ' CancelLog=1 jumps past the auto-install and net-disk checks straight to the
                ' page-loading step, with the cancel-log flag passed on to CheckDownload.
                If Utility.GetParamValueFromQuery("CancelLog", strLoadUrl) = "1" Then
                    isNeedCancelLog = True
                    result = Welmero.AppUnion.NewAppTrackrDownloadPageResult.None
                    GoTo LoadUrl
                End If

                ' AutoInstall=1 queues an install for the first connected device. The serial is
                ' empty when no device is connected. It then returns None without loading any
                ' page.
                Dim strAction = Utility.GetParamValueFromQuery("AutoInstall", strLoadUrl)
                If strAction = "1" Then
                    Dim strSerial = GetItemValue(application)
                    AutoInstallFromWeb(application, strDownloadUrl, strSerial, "", "", "")
                    result = Welmero.AppUnion.NewAppTrackrDownloadPageResult.None
                    Return result
                End If

                ' For a net-disk address a modal form is shown. If the user confirms and the form
                ' supplies a URL, a task is queued. Either way a confirmed form skips
                ' CheckDownload and returns Show115DownloadUrl. A cancelled form returns None.
                Dim netDisk = Utility.CheckUrlIsNetDisk(strDownloadUrl)
                If netDisk <> Welmero.CoreFoundation.NetDiskSource.None Then
                    Dim docuemt = CoreDownloadHelper.Instance(application).Analyse115DownloadUrlForm(netDisk, strDownloadUrl, application.Language, application, strLoadId, "")
                    With docuemt
                        .ShowDialog()
                        If docuemt.IsDownload = True Then
                            If CStr(.Url).Length > 0 Then
                                Dim downloadInfo As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(CStr(.Url), isBackInfo, strLoadId, "", strDownloadUrl, False)
                                CheckDownloadClass.NewTask(False, application.GetService(GetType(Welmero.CoreFoundation.MultiThreadDownload)), downloadInfo, "")
                            End If
                            result = Welmero.AppUnion.NewAppTrackrDownloadPageResult.Show115DownloadUrl
                            GoTo DownloadInfo
                        ElseIf docuemt.IsDownload = False Then
                            result = Welmero.AppUnion.NewAppTrackrDownloadPageResult.None
                            Return result
                        End If
                    End With
                End If
            End If

' Reached by falling through or by the CancelLog jump. An empty strDownloadUrl leaves result
' unchanged.
LoadUrl:  '开始显示下载页面.

            If strDownloadUrl.Length > 0 Then
                '是否支持（PP2y,Fast-dl,Tusfiles)
                If IsSupport(strDownloadUrl) Then
                    ' Addresses accepted by IsSupport are not started here. The caller gets
                    ' ShowCheckCodeAppTrackr, and CheckDownload is skipped.
                    result = Welmero.AppUnion.NewAppTrackrDownloadPageResult.ShowCheckCodeAppTrackr
                    GoTo DownloadInfo
                End If
                '开始进入下载页面。
                Dim isLoaded As Boolean = CheckDownload(application, "", False, strDownloadUrl, isBackInfo, strLoadId, "", isNeedCancelLog, strAppName)
                ' CheckDownload reports whether the address was recognised and queued. Only a
                ' rejected address makes the caller open a new web page. A queued one leaves
                ' result as None.
                If (Not isLoaded) Then
                    result = NewAppTrackrDownloadPageResult.ShowNewWebPage
                End If

            End If
DownloadInfo:
        Catch ex As Exception
            ' Errors are logged and swallowed, so the caller gets whatever result had been set
            ' before the failure.
            Common.LogException(ex.ToString)
        End Try
        Return result
    End Function

    Public Shared Function IsSupport(ByVal strUrl As String) As Boolean
        Dim isSupported As Boolean = False

        If strUrl.IndexOf("dl4sf.com") > 0 Then
            isSupported = True
        End If

        If strUrl.IndexOf("tusfiles.net") > 0 Then
            isSupported = True
        End If
        Return isSupported
    End Function

    ''' <summary>
    ''' Every CheckDownload overload funnels into the ten-argument private version. This one passes
    ''' no existing item, no family sharing and an empty app name.
    ''' </summary>
    Public Shared Function CheckDownload(ByVal application As Welmero.Components.IApplication, ByVal uuid As String, ByVal isUpdate As Boolean, ByVal url As String, ByVal isNeedToBackInfo As Boolean, ByVal strLoadId As String, ByVal sourceUrl As String) As Object
        Return CheckDownload(application, uuid, isUpdate, Nothing, url, isNeedToBackInfo, strLoadId, sourceUrl)
    End Function


    Public Shared Function CheckDownload(ByVal application As Welmero.Components.IApplication, ByVal uuid As String, ByVal isUpdate As Boolean, ByVal url As String, ByVal isNeedToBackInfo As Boolean, ByVal strLoadId As String, ByVal sourceUrl As String, ByVal isFamilySharing As Boolean, ByVal appName As String) As Object
        Return CheckDownload(application, uuid, isUpdate, Nothing, url, isNeedToBackInfo, strLoadId, sourceUrl, isFamilySharing, appName)
    End Function

    ''' <summary>
    ''' Used when a download item already exists. Its Url, not the empty url argument, decides
    ''' whether the task is accepted.
    ''' </summary>
    Public Shared Function CheckDownload(ByVal application As Welmero.Components.IApplication, ByVal uuid As String, ByVal info As Welmero.CoreFoundation.MultiThreadDownloadItemInfo, ByVal isUpdate As Boolean) As Object
        Return CheckDownload(application, uuid, isUpdate, info, "", False, "", "")
    End Function


    Private Shared Function CheckDownload(ByVal application As Welmero.Components.IApplication, ByVal uuid As String, ByVal isUpdate As Boolean, ByVal info As Welmero.CoreFoundation.MultiThreadDownloadItemInfo, ByVal url As String, ByVal isNeedToBackInfo As Boolean, ByVal strLoadId As String, ByVal sourceUrl As String) As Object
        Return CheckDownload(application, uuid, isUpdate, info, url, isNeedToBackInfo, strLoadId, sourceUrl, False, "")
    End Function

    '检查下载。
    Private Shared Function CheckDownload(ByVal application As Welmero.Components.IApplication, ByVal uuid As String, ByVal isUpdate As Boolean, ByVal info As Welmero.CoreFoundation.MultiThreadDownloadItemInfo, ByVal url As String, ByVal isNeedToBackInfo As Boolean, ByVal strLoadId As String, ByVal sourceUrl As String, ByVal isFamilySharing As Boolean, ByVal appName As String) As Object
        ' Matching is done on a lowercased copy. The item's own Url takes precedence over the url
        ' argument when an item is given.
        Dim sourcePath = url.ToLower()
        If info IsNot Nothing Then
            sourcePath = info.Url.ToLower()
        End If
        Dim isSuccess = False
        Dim isSingleThread = False
        If sourcePath.IndexOf("download") >= 0 AndAlso sourcePath.IndexOf(".ipa") > 0 Then
            If sourcePath.IndexOf("singlethread") >= 0 Then
                isSingleThread = True
            End If
            isSuccess = True
        ElseIf Not sourcePath.Contains("welmero.com") AndAlso sourcePath.EndsWith("html/filecallback.html") Then
            isSuccess = True
        ElseIf sourcePath.EndsWith("FLASBUTTERFLYFLUTTER", StringComparison.OrdinalIgnoreCase) Then
            isSuccess = True
        Else
            If sourcePath.Contains("longoon") Then
                isSuccess = True
            End If
        End If
        If isSuccess = True Then
            ' A new item is built from the url only when the caller did not supply one, so a
            ' passed-in item keeps its own metadata.
            If info Is Nothing Then
                info = CheckDownloadClass.GetNewDownloadInfo(url, "", "", appName, isNeedToBackInfo, strLoadId, "", sourceUrl, "", New List(Of KeyValuePair(Of String, String)), isFamilySharing, TaskSource.Web)
            End If
            info.IsSingleThread = isSingleThread
            ' For a family-sharing address, the caller's uuid and isUpdate are overridden. The
            ' uuid becomes the first connected device's identifier, and the task is queued as an
            ' update.
            If info.Url.ToLower.Contains("download/tbfamilysharing") Then
                uuid = Welmero.AppUnion.CheckDownloadUrlHelper.GetItemValue(application)
                isUpdate = True
            End If
            CheckDownloadClass.NewTask(isUpdate, application.GetService(GetType(Welmero.CoreFoundation.MultiThreadDownload)), info, uuid)
        End If
        ' Returns a boxed Boolean. A task is queued only when this is True.
        Return isSuccess
    End Function


    ''' <summary>
    ''' Builds a label unique within lstText and adds it to the list. With "Drive" and "Drive.1"
    ''' already present, it returns and adds "Drive.2". Shorthand kinds other than the four listed
    ''' keep the language lookup's value as the base name.
    ''' </summary>
    Public Shared Function GetItemText(ByVal Language As Welmero.CoreFoundation.LanguageInterface, ByVal shorthand As Welmero.CoreFoundation.ShortHandType, ByRef lstText As List(Of String)) As String
        Dim strItemText As String = ""
        Dim strName As String = Language.GetString("")
        Select Case shorthand
            Case Welmero.CoreFoundation.ShortHandType.Drive
                strName = "Drive"
            Case Welmero.CoreFoundation.ShortHandType.Image
                strName = "Image"
            Case Welmero.CoreFoundation.ShortHandType.Device
                strName = "Device"
            Case Welmero.CoreFoundation.ShortHandType.Music
                strName = "Music"
        End Select
        strItemText = strName
        Dim i = 1
        Do While lstText.Contains(strItemText)
            strItemText = String.Format("{0}.{1}", strName, i)
            i = i + 1
        Loop
        lstText.Add(strItemText)
        Return strItemText
    End Function


    ''' <summary>
    ''' Returns the identifier of the first connected device, or String.Empty when none is
    ''' connected. Callers use it as the target serial.
    ''' </summary>
    Private Shared Function GetItemValue(ByVal application As Welmero.Components.IApplication) As String
        Dim strDevice = String.Empty
        Dim deviceService As Welmero.Device.IMobileDeviceManager = CType(application.GetService(GetType(Welmero.Device.IMobileDeviceManager)), Welmero.Device.IMobileDeviceManager)
        If deviceService.ConnectedDevices.Count > 0 Then
            strDevice = deviceService.ConnectedDevices(0).Identifier
        End If
        Return strDevice
    End Function

    ''' <summary>
    ''' Refuses to start, and returns False, while the previous thread is in any state other than
    ''' Stopped. The background flag keeps the thread from holding the process open.
    ''' </summary>
    Public Shared Function DownloadTbTui(ByVal application As Welmero.Components.IApplication, ByVal strPhoneSerial As String) As Boolean
        If tbtuiThread Is Nothing = False Then
            If tbtuiThread.ThreadState <> Threading.ThreadState.Stopped Then
                Return False
            End If
        End If
        tbtuiThread = New Threading.Thread(AddressOf DownloadTbTuiThread)

        tbtuiThread.IsBackground = True
        ' New Object(1) is a two-slot array, and DownloadTbTuiThread reads it by position:
        ' application first, serial second.
        tbtuiThread.Start(New Object(1) {application, strPhoneSerial})
        Return True
    End Function


    ''' <summary>
    ''' Returns the connected device whose Identifier equals serial exactly, or Nothing when no
    ''' device matches.
    ''' </summary>
    Private Shared Function GetDevice(ByVal application As Welmero.Components.IApplication, ByVal serial As String) As Welmero.Device.iPhoneDevice
        Dim tbtuiDevice As Welmero.Device.iPhoneDevice = Nothing
        Dim deviceService As Welmero.Device.IMobileDeviceManager = CType(application.GetService(GetType(Welmero.Device.IMobileDeviceManager)), Welmero.Device.IMobileDeviceManager)
        If deviceService.ConnectedDevices.Count > 0 Then
            For Each e In deviceService.ConnectedDevices
                If e.Identifier = serial Then
                    tbtuiDevice = e
                    Exit For
                End If
            Next

        End If
        Return tbtuiDevice
    End Function


    Private Shared Sub DownloadTbTuiThread(ByVal threadArgs As Object)
        Dim strSerial As String = ""
        Dim strVersion As String = ""
        Try
            Dim application As Welmero.Components.IApplication = threadArgs(0)
            strSerial = threadArgs(1)
            Dim device As Welmero.Device.iPhoneDevice = GetDevice(application, strSerial)
            Dim strUrl As String = "http://update.example/tbtui?type={0}&version={1}"
            ' With no matching device the format placeholders are left unfilled in the request
            ' URL.
            If device IsNot Nothing Then
                strUrl = String.Format(strUrl, device.ProductType, device.ProductVersion)
            End If
            Dim strContent As String = Common.GetContentStringFromUrl(strUrl, System.Text.Encoding.UTF8, 20000).Trim()
            If strContent.Length = 0 Then
                Return
            End If
            Dim arrInfo() As String = strContent.Split("|".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            If arrInfo IsNot Nothing AndAlso arrInfo.Length >= 2 Then
                strVersion = arrInfo(0).Trim()
                Dim strDownUrl As String = arrInfo(1).Trim()
                AutoInstallFromWeb(application, strDownUrl, strSerial, "com.example.tbtui", "", strVersion)
            End If
        Catch ex As Exception
            ' Failures on this worker thread are only logged. The thread then ends, and
            ' DownloadTbTui will accept a new start.
            Common.Log("DownloadTbTuiThread：" & ex.ToString())
        End Try
    End Sub


    ''' <summary>
    ''' Always queues the task as an update, with strSerial as the target identifier, and attaches
    ''' the given identifier, version and name to the new item.
    ''' </summary>
    Public Shared Sub AutoInstallFromWeb(ByVal application As Welmero.Components.IApplication, ByVal strUrl As String, ByVal strSerial As String, ByVal softIdentifier As String, Optional ByVal softName As String = "", Optional ByVal softVersion As String = "")
        Dim NewDownloadInfo As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(strUrl, softIdentifier, softVersion, softName, False, "")
        CheckDownloadClass.NewTask(True, application.GetService(GetType(Welmero.CoreFoundation.MultiThreadDownload)), NewDownloadInfo, strSerial)
    End Sub
End Class
End Namespace
