Imports System.IO
Imports System.Threading
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmWelcome

    ''' <summary>
    ''' Summary page shown while a normal or recovery-mode device is connected. CheckInit creates it
    ''' on first need and then reuses it, passing it each later connect and disconnect.
    ''' </summary>
    Private frmSummary As frmSummary
    ''' <summary>
    ''' Guide page shown when neither a normal nor a recovery device is present. It is created once
    ''' by CheckInit and afterwards only brought to the front.
    ''' </summary>
    Private frmGuid As frmGuid
    ''' <summary>
    ''' Created in InitControls only when device support or the iTunes install check fails. In that
    ''' case it fills the main panel instead of the guide or summary page.
    ''' </summary>
    Private frmiTunes As frmiTunes

    ''' <summary>
    ''' Cached HTML for the web error page. It is built on the first navigation error with an
    ''' address and reused afterwards, so the resource substitutions run only once.
    ''' </summary>
    Private strWelcomeUrl As String

    ''' <summary>
    ''' Download manager taken from tbPlugins in InitControls. BeginDownloadTask queues items on it,
    ''' so it must be set before any download link is handled.
    ''' </summary>
    Private dl As MultiThreadDownload

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        lblLoading.Text = Language.GetString("STR_LOGOLOADING")
        lblWebLoading.Text = Language.GetString("STR_LOADINGGIF")
    End Sub

#Region "Form functions"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        '
        ' Add the welcome of iTunes...
        '
        If Utility.CheckAppleMobileDeviceSupport AndAlso Common.CheckiTunesInstall Then
            ' Both the device support check and the iTunes install check must pass before the
            ' device pages are set up.
            Me.CheckInit()
        Else
            frmiTunes = New frmiTunes(Me.mApplication, Me)
            Utility.AddForm2Panel(frmiTunes, Me.pnlMain, True)
        End If

        '设置loading动画
        If Common.RunInChina Then
            ' Only when running in China are both loading pictures pointed at the animated gif
            ' resource.
            Common.SetImageLocation(Me.pbWebLoading, My.Resources.gif_loading_24)
            Common.SetImageLocation(Me.pbLoading, My.Resources.gif_loading_24)
        End If

        dl = tbPlugins.DownloadManager
    End Sub

#End Region


#Region "Device Connection Functions"

    Public Overrides Sub OnConnecting()
        MyBase.OnConnecting()

        ' The loading panel covers the pages while a connection is being set up. DoEvents lets it
        ' paint before the rest of the connect work runs on the UI thread.
        Me.pnlLoading.BringToFront()
        Application.DoEvents()
    End Sub

    Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
        MyBase.OnConnect(device)

        ' The timer starts with each connection, and its Tick calls RefreshBattery, which sets the
        ' interval itself.
        Me.tmrRefresh.Start()

        ' The welcome web page loads through a background thread that hands the navigation back to
        ' the UI thread.
        Me.RefreshWelcome()
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        MyBase.OnDisconnect(device)

        If Me.frmSummary IsNot Nothing Then
            ' The summary page hears of the disconnect before CheckInit switches the visible page.
            Me.frmSummary.OnDisconnect(device)
        End If

        ' The timer is stopped here so Tick no longer calls RefreshBattery, which reads mDevice,
        ' after the device is gone.
        Me.tmrRefresh.Stop()

        '
        ' Refresh info when disconnect ...
        '
        Me.CheckInit()

        Application.DoEvents()
    End Sub

    Public Overrides Sub OnRecoverConnect(ByVal device As iPhoneRecoveryDevice)
        MyBase.OnRecoverConnect(device)
        ' Recovery connect and disconnect both reuse CheckInit, which picks the page from mDevice
        ' and mDeviceRecovery.
        Me.CheckInit()
    End Sub

    Public Overrides Sub OnRecoverDisconnect(ByVal device As iPhoneRecoveryDevice)
        MyBase.OnRecoverDisconnect(device)
        Me.CheckInit()
    End Sub

    '检查重新安装iTunes
    Public Sub ReCheckInit()
        Dim iTunesPath As String = Common.GetiTunesInstallPath() '可以选择自己安装的iTunes位置
        ' The trailing backslash is trimmed so exactly one separator comes before iTunes.exe. For
        ' example, "C:\Program Files\iTunes\" becomes "C:\Program Files\iTunes\iTunes.exe".
        Dim iTunesExePath As String = iTunesPath.TrimEnd(New Char() {"\"c}) & "\iTunes.exe"
        '如果有iTunes
        If File.Exists(iTunesExePath) Then 'check iTunes.exe存在否
            ' Device listening restarts only when iTunes.exe exists; otherwise nothing changes.
            MobileDeviceManager.Instance().StartListen()
            Me.CheckInit()
        End If
    End Sub

    Protected Overrides Sub CheckInit()
        If mDevice Is Nothing AndAlso mDeviceRecovery Is Nothing Then
            If Me.frmGuid Is Nothing Then
                Me.frmGuid = New frmGuid(mApplication)
                Utility.AddForm2Panel(Me.frmGuid, Me.pnlMain, True)
            End If
            Me.frmGuid.BringToFront()

            If Me.frmSummary IsNot Nothing Then
                ' In this branch mDevice is Nothing, so the summary page is told of the disconnect
                ' with a null device.
                Me.frmSummary.OnDisconnect(mDevice)
            End If
        Else
            ' On the first connection the summary page is built with whichever device is present,
            ' the normal device winning over recovery. Later connections reuse the page and
            ' forward the device.
            If Me.frmSummary Is Nothing Then
                If mDevice IsNot Nothing Then
                    Me.frmSummary = New frmSummary(mApplication, mDevice)
                ElseIf mDeviceRecovery IsNot Nothing Then
                    Me.frmSummary = New frmSummary(mApplication, mDeviceRecovery)
                End If
                Utility.AddForm2Panel(Me.frmSummary, Me.pnlMain, True)
            ElseIf mDevice IsNot Nothing Then
                Me.frmSummary.OnConnect(mDevice)
            ElseIf mDeviceRecovery IsNot Nothing Then
                Me.frmSummary.OnRecoverConnect(mDeviceRecovery)
            End If
            Me.frmSummary.BringToFront()

            ' The web loading indicator shows whenever a device page is in front.
            ' ShowLoadingProgress later hides pnlWebLoading once navigation ends or fails.
            Me.pbWebLoading.Visible = True
            Me.lblWebLoading.Visible = True
        End If

        ' The main form's top panel is updated to match the connection kind on every page switch.
        Me.RefreshTopPanel()

        Application.DoEvents()
    End Sub

    Private Sub RefreshTopPanel()
        ' CType throws if mApplication is not a MainForm.
        Dim frmMain As MainForm = CType(Me.mApplication, MainForm)

        If Not mDevice Is Nothing Then
            ' Any connect mode other than USB gets the wifi icon.
            Select Case mDevice.ConnectMode
                Case ConnectMode.USB
                    frmMain.picMode.Image = My.Resources.icon_usb_24
                Case Else
                    frmMain.picMode.Image = My.Resources.icon_wifi_24
            End Select

            ' Battery is read only for a normal device. The recovery and no-device branches clear
            ' the charging picture and label instead.
            Me.RefreshBattery()
        ElseIf Not mDeviceRecovery Is Nothing Then
            frmMain.picMode.Image = My.Resources.icon_usb_24
            frmMain.picCharging.Image = Nothing
            frmMain.lblCharging.Text = ""
        Else
            frmMain.picMode.Image = Nothing
            frmMain.picCharging.Image = Nothing
            frmMain.lblCharging.Text = ""
        End If

    End Sub

    Public Sub RefreshBattery()
        ' The battery image holds 12 frames, so the index runs from 0 to 11.
        Dim intStep As Integer = 12
        Dim intIndex As Integer = 0
        Dim intCurrent As Integer = mDevice.BatteryCurrentCapacity()

        If intCurrent = 100 Then
            intIndex = intStep - 1
        Else
            ' "/" divides as Double here. For example, 57 gives Floor(0.57 * 11) = Floor(6.27) =
            ' 6.
            intIndex = CInt(Math.Floor(intCurrent / 100 * (intStep - 1)))
        End If

        ' A negative capacity counts as a failed read. The next tick comes in 30 s, and the icon
        ' and label keep their old values.
        If intCurrent < 0 Then
            'Try to read it again after 30s.
            Me.tmrRefresh.Interval = 30000
            Exit Sub
        End If

        ' After a good reading, polling returns to 90 s. The interval is only assigned when it
        ' differs.
        If Me.tmrRefresh.Interval <> 90 * 1000 Then
            Me.tmrRefresh.Interval = 90 * 1000
        End If

        ' The value is padded to at least two characters, so 5 becomes " 5".
        Dim strValue As String = String.Format("{0}", intCurrent.ToString.PadLeft(2, " "c))

        Dim frmMain As MainForm = CType(Me.mApplication, MainForm)
        ' Both branches show the same battery frame; only the label differs, using the localized
        ' charging format when charging.
        If mDevice.BatteryIsCharging() Then
            frmMain.picCharging.Image = GuiHelper.GetMouseStateImage(My.Resources.icon_battery, intIndex, intStep)
            frmMain.lblCharging.Text = String.Format(Language.GetString("STR_CHARGING_SUFFIX"), strValue)
        Else
            frmMain.picCharging.Image = GuiHelper.GetMouseStateImage(My.Resources.icon_battery, intIndex, intStep)
            frmMain.lblCharging.Text = strValue
        End If
    End Sub

#End Region

#Region "Refresh Welcome Functions"

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        Me.RefreshBattery()
    End Sub

    Private Sub OnRefreshWelcome(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshWelcome()
    End Sub

    Private Sub RefreshWelcome()
        Dim thread As Threading.Thread

        ' The thread is marked background so it cannot keep the process alive. RefreshWelcome
        ' returns at once.
        thread = New Threading.Thread(AddressOf Me.RefreshWelcomeThread)
        thread.IsBackground = True

        thread.Start()
    End Sub

    Private Sub RefreshWelcomeThread()
        Try
            ' On the background thread, Invoke blocks until this method has run again on the UI
            ' thread, and Return ends the background pass.
            If Me.InvokeRequired Then
                Me.Invoke(New ThreadStart(AddressOf Me.RefreshWelcomeThread))
                Return
            End If

            Dim strUrlFormat As String = "http://welcome.example/{0}/{1}"

            ' With no device, the iPhone page is used. iPad and iPod product types both map to
            ' iPad, and any other type keeps iPhone.
            Dim tmpModel As String = "iPhone"
            If Not mDevice Is Nothing Then
                If mDevice.ProductType.StartsWith("iPad", StringComparison.OrdinalIgnoreCase) OrElse _
                   mDevice.ProductType.StartsWith("iPod", StringComparison.OrdinalIgnoreCase) Then
                    tmpModel = "iPad"
                ElseIf mDevice.ProductType.StartsWith("iPhone", StringComparison.OrdinalIgnoreCase) Then
                    tmpModel = "iPhone"
                End If
            End If

            Dim strUrl As String = String.Format(strUrlFormat, Language.CurrentLanguage.LangName, tmpModel)

            Me.webRecommend.Navigate(strUrl)
        Catch ex As Exception
            Common.LogException(ex.ToString)
        End Try
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webRecommend.Navigating
        Dim strUrl As String

        Dim url As String = e.Url.ToString
        ' Three kinds of link are intercepted and cancelled; every other navigation proceeds. An
        ' applestores link reloads the welcome page instead.
        If url.Contains("applestores") Then
            e.Cancel = True

            Me.RefreshWelcomeThread()
        ElseIf url.Contains("tongbulocal://") Then
            e.Cancel = True

            ' For the tongbulocal scheme, the url parameter is extracted and URL-decoded, then
            ' opened through GotoSite under "apple".
            strUrl = Utility.GetParamValueFromQuery("url", url, "BeginDownload", False, True)

            strUrl = HttpUtility.UrlDecode(strUrl)

            Common.Log(strUrl)

            mApplication.GotoSite("apple", strUrl)
        ElseIf Not String.IsNullOrEmpty(e.Url.Query) AndAlso e.Url.Query.IndexOf("status") >= 0 Then
            Me.ParseRecommendUrl(e.Url.OriginalString)
            e.Cancel = True
        End If

    End Sub

    Private Sub ParseRecommendUrl(ByVal strUrl As String)
        Try
            ' The status parameter is an address whose response describes the real download. The
            ' other parameters only label the task.
            Dim strDownUrl As String = Utility.GetParamValueFromQuery("status", strUrl, "BeginDownload", True)
            Dim strName As String = Utility.GetParamValueFromQuery("name", strUrl, "BeginDownload", True)
            Dim strVersion As String = Utility.GetParamValueFromQuery("version", strUrl, "BeginDownload", True)
            Dim strItemId As String = Utility.GetParamValueFromQuery("itemid", strUrl, "BeginDownload", True)
            Dim strIcon As String = Utility.GetParamValueFromQuery("icon", strUrl, "BeginDownload", True)

            Dim strUrlId As String = String.Empty
            Dim blUseUrlId As Boolean = False

            Dim strInfo As String = Utility.GetContentStringFromUrl(strDownUrl, System.Text.Encoding.UTF8)
            ' An empty response shows an invalid-link message and queues no task.
            If strInfo.Length = 0 Then
                Common.LogException("Download info is empty: " & strDownUrl)
                tbMessageBox.Show(mApplication, Language.GetString("STR_INVALID_DOWNLOADURL"), Language.GetString("STR_INFO"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            ' The response is DES-decrypted into a query string. Its callback value replaces the
            ' download address, and its ver value becomes the url id.
            strInfo = Common.DecryptDES(strInfo, "<DES_KEY>", "<DES_IV>")
            strDownUrl = Utility.GetParamValueFromQuery("callback", strInfo, "BeginDownload")
            strUrlId = Utility.GetParamValueFromQuery("ver", strInfo, "BeginDownload")

            Dim strSingle As String = Utility.GetParamValueFromQuery("single", strInfo, "BeginDownload")
            ' Only a single value of exactly "1" makes the task carry the url id as UrlId.
            If strSingle.ToLower() = "1" Then
                blUseUrlId = True
            End If

            Me.BeginDownloadTask(strDownUrl, strName, strVersion, strItemId, strIcon, strUrlId, blUseUrlId)
        Catch ex As Exception
            '添加下载异常信息记录文本
            Common.LogException(ex.ToString, "Welmero_DownloadCatchException")
        End Try
    End Sub

    Private Sub BeginDownloadTask(ByVal url As String, Optional ByVal name As String = "", Optional ByVal version As String = "", Optional ByVal itemId As String = "", Optional ByVal iconForShow As String = "", Optional ByVal urlId As String = "", Optional ByVal blUseUrlId As Boolean = False)
        Try
            Dim readyDownItem As New MultiThreadDownloadItemInfo

            With readyDownItem
                .IsSingleThread = False
                .SaveFolder = IniSetting.GetDownloadSoftFolder()
                .Type = ResourceType.Firmware
                .Class = ResourceClass.Software
                .Source = TaskSource.Webview
                .LoadId = urlId
                .Url = url
                .ItemId = itemId
                .IconUrl = iconForShow
                If blUseUrlId Then
                    .UrlId = urlId
                End If

                ' A given name gets the version and an .ipa extension, so "Game" with "1.2"
                ' becomes "Game_v1.2.ipa". A name already ending in .ipa, in any case, is not
                ' extended.
                If name.Length > 0 Then
                    If version.Length > 0 Then
                        name &= String.Format("_v{0}", version)
                    End If
                    If Not name.ToLower().EndsWith(".ipa") Then
                        name &= ".ipa"
                    End If
                End If
                If name.Length = 0 Then
                    ' Without a name, the last path segment of the address is used. For example,
                    ' /files/App%20X.ipa gives "App%20X.ipa", which the next line decodes to "App
                    ' X.ipa".
                    name = Path.GetFileName(New Uri(readyDownItem.Url).AbsolutePath)
                End If
                readyDownItem.Name = HttpUtility.UrlDecode(name)

                ' ".ipsw" anywhere in the address, in any case, marks the task as an update.
                If .Url.ToLower().Contains(".ipsw") Then
                    .IsUpdate = True
                End If

                ' The task is tied to the device only while one is connected.
                If Not mDevice Is Nothing AndAlso mDevice.IsConnected Then
                    .Identifier = mDevice.Identifier
                End If
            End With

            dl.NewTask(readyDownItem)
        Catch ex As Exception
            '添加下载异常信息记录文本
            Common.LogException(ex.ToString, "Welmero_DownloadCatchException")
        End Try
    End Sub

    Private Sub webBrowser_NavigateError(ByVal sender As Object, ByVal e As Welmero.Components.WebBrowserNavigateErrorEventArgs) Handles webRecommend.NavigateError
        Dim strHelpUrl As String
        Dim strForumUrl As String
        Dim strHomeUrl As String

        Dim filePath As String = Folder.CacheFolder & "NotificationFeeds.gif"
        ' The error image is written to the cache folder once and referenced by path from the
        ' error HTML.
        If Not File.Exists(filePath) Then
            My.Resources.welcome_gif_error.Save(filePath)
        End If

        If Not String.IsNullOrEmpty(e.Url) Then
            Me.webRecommend.Url = New Uri(e.Url)

            If String.IsNullOrEmpty(Me.strWelcomeUrl) Then
                Me.strWelcomeUrl = My.Resources.welcome_htm_error.Replace("[image]", filePath)
                Me.strWelcomeUrl = Me.strWelcomeUrl.Replace("[title]", Language.GetString("STR_WEB_ERROR_TITLE")).Replace("[retry]", Language.GetString("STR_WEB_ERROR_RETRY"))
                strHelpUrl = String.Format("http://help.example/{0}/", Language.CurrentLanguage.LangName)
                strForumUrl = String.Format("http://forum.example/{0}/", Language.CurrentLanguage.LangName)
                strHomeUrl = "http://www.welcome.example/"
                Dim strFaqUrl As String = "http://faq.example/"

                ' Replace, not String.Format, uses this string, so it is matched literally,
                ' doubled braces included, against the error template.
                Dim fmtErrorUrl As String = "welcome.htm?method=view&version={{0}}&lang={{1}}&uid={{2}}&target=_self"
                Dim strContent As String = "STR_WELCOME_ERROR_MESSAGE"

                ' The localized message receives the help, forum, home and FAQ addresses as
                ' arguments 0 to 3.
                Me.strWelcomeUrl = Me.strWelcomeUrl.Replace(fmtErrorUrl, String.Format(Language.GetString(strContent), strHelpUrl, strForumUrl, strHomeUrl, strFaqUrl))
            End If

            Me.webRecommend.DocumentText = Me.strWelcomeUrl
        End If

        ' The loading panel is hidden after a failed navigation as well as after a successful one.
        Me.ShowLoadingProgress()
    End Sub

    Private Sub webRecommend_NewWindow3(ByVal sender As Welmero.Components.tbWebBrowserEx, ByRef pDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Handles webRecommend.NewWindow3
        ' New windows never open inside the control; their address is handed to OpenExplorer.
        Cancel = True
        Common.OpenExplorer(bstrUrl)
    End Sub
#End Region

#Region "WebBrowser handlers"

    Private Sub ShowLoadingProgress()
        ' Navigation events may arrive off the UI thread, so the call re-enters itself through
        ' Invoke before touching the panel.
        If Me.InvokeRequired Then
            Dim de As New ThreadStart(AddressOf Me.ShowLoadingProgress)
            Me.Invoke(de)

        Else
            Me.pnlWebLoading.Visible = False
        End If

    End Sub

    Private Sub webRecommend_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles webRecommend.Navigated
        Me.ShowLoadingProgress()
    End Sub

#End Region

End Class
End Namespace
