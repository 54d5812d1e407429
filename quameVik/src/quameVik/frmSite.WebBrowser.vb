' Builds a device form's web area: a tab panel holding one embedded device page, and a set of
' browsers keyed by tree-node name, each pointed at a URL built from the app version, language and
' device details, with INI overrides. BuildLeftTree adds the child nodes and browsers and calls
' InitWebBrowser and CreateWebBrowser. mDeviceNode and mWebBrowsers must already exist when it
' runs. CheckInit reloads the "Info" page when the connection state changes and writes device
' cookies. StartDownload turns a URL and title into a download item queued on mDownload.
Imports Welmero.Components
Imports quameVik.DeviceManagement
Imports Welmero.CoreFoundation
Imports quameVik.UI.TreeView


Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    ''' <summary>
    ''' Keys are "Site", "Home", "Device", "Tips" and "Info", added once in BuildLeftTree;
    ''' Dictionary.Add throws on a duplicate key, so a second build would fail.
    ''' </summary>
    Private mWebBrowsers As Dictionary(Of String, tbWebBrowserEx)
    Private mDownload As MultiThreadDownload

    ''' <summary>
    ''' Connection state seen on the previous CheckInit; it starts False, so the first connected
    ''' check counts as a change.
    ''' </summary>
    Private mDeviceOnline As Boolean
    ''' <summary>
    ''' The single browser hosted in mPanelTab; it is also stored under "Device".
    ''' </summary>
    Private mDevicePage As tbWebBrowserEx
    Private mDeviceNode As tbTreeNode


#Region "Init and loads "
    ''' <summary>
    ''' The fixed 752x641 size is replaced by the parent's size once Dock Fill applies after
    ''' mPanelTab is added to pnlContainer.
    ''' </summary>
    Private Sub InitWebBrowser()
        With mPanelTab
            .BackColor = Color.White
            .Dock = DockStyle.Fill
            .Location = New Point(0, 0)
            .Margin = New Padding(0)
            .Name = "mPanelTab"
            .SelectedIndex = -1
            .SelectedPage = Nothing
            .Size = New Size(752, 641)
            .TabIndex = 0
            .TabStop = True
            .tbBackgroundImage = Nothing
            .Text = ""
            .tbBarHeight = 31
            .tbBarOffset = New Point(0, 0)
            .tbBarShadowColor = Color.White
            .tbBarTextOffset = New Point(0, -1)
            .tbBarShowWebButtons = True
            .tbBarWebButtonsHomeEnable = True

            '无需显示下一页 和 上一页
            .tbBarWebButtonsNextEnable = False
            .tbBarWebButtonsPreviousEnable = False

            .tbBarShowRefreshButton = True
            .tbBarRefreshButtonStatus = tbTabPanelBar.BarRefreshButtonStatus.Enable
            .tbBarTitle = ""
            .tbPageHeight = 21
            .tbPageNextButtonEnable = False
            .tbPageOnCenter = True
            .tbPagePrevButtonEnable = False
            .tbPageSpace = 2
            .tbBarBackgroundImage = My.Resources.Resources.pnl_bg_navigation
        End With

    End Sub

    Private Sub BuildLeftTree()
        Dim oNode As tbTreeNode = Nothing
        Dim ver As String = My.Application.Info.Version.ToString(4)
        Dim strLangName As String = Language.CurrentLanguage.LangName
        Dim strClientID As String = ClientID

        ' Used as the device segment of the site URL when no device is attached.
        Dim strDeviceName As String = "local"
        If mDevice IsNot Nothing Then
            strDeviceName = mDevice.ProductType.ToLower()
        End If

        ' Only the site URL carries the serial number and device type. The home URL carries just
        ' version and language, and the info URL adds the client ID.
        Dim strSiteUrl As String = String.Format("http://res.devicesite.example/pc/v_2_1/?v={0}&lang={1}&sn={2}&c={3}", ver, strLangName, SerialNumber, strDeviceName)
        Dim strHomeUrl As String = String.Format("http://res.devicesite.example/pc/v_2_1/?v={0}&lang={1}", ver, strLangName)
        Dim strInfoUrl As String = String.Format("http://res.devicesite.example/pc/v_2_1/mydevice.html?v={0}&lang={1}&c={2}", ver, strLangName, strClientID)
        Dim strTipsUrl As String = String.Format("http://res.devicesite.example/pc/v_2_1/mydevice.html?v={0}&lang={1}&ex=f0", ver, strLangName)
        ' Fixed "v=1.0" rather than the app version, and unlike the other four URLs it has no INI
        ' override.
        Dim strDevicePage As String = "http://res.devicesite.example/pc/v_2_1/?v=1.0&ex=f0"
        Dim strStaticRes As String = Folder.AppFolder & "resLink.ini"

        Dim strConfig As String = String.Empty
        ' Each INI value replaces its default only when non-empty, so a missing file or key keeps
        ' the built-in URL. "DeviceRes/URL" feeds the Tips page and "ConfigPath/URLMydevice" feeds
        ' the Info page.
        strConfig = IniClass.GetIniSectionKey("UrlSite", "SiteURL", strStaticRes)
        If Not String.IsNullOrEmpty(strConfig) Then
            strSiteUrl = strConfig
        End If

        strConfig = IniClass.GetIniSectionKey("UrlSite", "HomeURL", strStaticRes)
        If Not String.IsNullOrEmpty(strConfig) Then
            strHomeUrl = strConfig
        End If

        strConfig = IniClass.GetIniSectionKey("DeviceRes", "URL", strStaticRes)
        If Not String.IsNullOrEmpty(strConfig) Then
            strTipsUrl = strConfig
        End If

        strConfig = IniClass.GetIniSectionKey("ConfigPath", "URLMydevice", strStaticRes)
        If Not String.IsNullOrEmpty(strConfig) Then
            strInfoUrl = strConfig
        End If

        oNode = Nothing

        ' Node names double as mWebBrowsers keys for Info, Site, Tips and Home. "App" gets no
        ' browser here, and the "Device" browser has no matching node.
        With mDeviceNode
            oNode = .ChildNodes.Add("Info", Language.GetString("treeview_device_info"))
            oNode.NodeIcon = My.Resources.Resources.tvw_info_2
            oNode.NodeIconState = ImageState.Normal

            oNode = .ChildNodes.Add("Site", Language.GetString("treeview_device"))
            oNode.NodeIcon = My.Resources.Resources.tvw_ringtone_2
            oNode.NodeIconState = ImageState.Normal

            oNode = .ChildNodes.Add("App", Language.GetString("treeview_app"))
            oNode.NodeIcon = My.Resources.Resources.tvw_apps_2
            oNode.NodeIconState = ImageState.Normal

            oNode = .ChildNodes.Add("Tips", Language.GetString("treeview_tips"))
            oNode.NodeIcon = My.Resources.Resources.tvw_tips_2
            oNode.NodeIconState = ImageState.Normal

            oNode = .ChildNodes.Add("Home", Language.GetString("treeview_home"))
            oNode.NodeIcon = My.Resources.Resources.tvw_site_2
            oNode.NodeIconState = ImageState.Normal
        End With

        ' The panel must be configured and parented before CreateWebBrowser reads its Width and
        ' Height to size the device page.
        InitWebBrowser()
        pnlContainer.Controls.Add(mPanelTab)

        ' Passing mPanelTab makes this the browser with the Navigated handler and sets _cBrowser.
        ' It is not added to any Controls collection there; the tab page wraps it instead.
        mDevicePage = CreateWebBrowser(strDevicePage, True, mPanelTab)
        mPanelTab.Pages.Add(New tbTabPanelPage(strDevicePage, Language.GetString("treeview_device"), mDevicePage))

        ' These browsers go into pnlWebBrowser with scrollbars off, while the device page keeps
        ' them on.
        mWebBrowsers.Add("Site", CreateWebBrowser(strSiteUrl, False, Nothing))
        mWebBrowsers.Add("Home", CreateWebBrowser(strHomeUrl, False, Nothing))
        mWebBrowsers.Add("Device", mDevicePage)
        mWebBrowsers.Add("Tips", CreateWebBrowser(strTipsUrl, False, Nothing))
        mWebBrowsers.Add("Info", CreateWebBrowser(strInfoUrl, False, Nothing))
    End Sub

    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        If mDevice Is Nothing Then Exit Sub
        If mDevice.IsConnected <> mDeviceOnline AndAlso tvwDevice.SelectedNode IsNot Nothing Then
            If tvwDevice.SelectedNode.Name = "Info" Then
                ' CreateWebBrowser stores the start URL in Name, so navigating to Name reloads the
                ' original Info page after a connect or disconnect.
                mWebBrowsers("Info").Navigate(mWebBrowsers("Info").Name)
            End If
        End If
        ' Updated after the comparison so the next call detects only a new change.
        mDeviceOnline = mDevice.IsConnected

        ' Each cookie expires 14 days from now. IIf returns Object, hence the CStr.
        CookieApi.SetCookie("5AM_DeviceIsConnected", CStr(IIf(mDeviceOnline, "true", "false")), Now.AddDays(14))
        CookieApi.SetCookie("5AM_ClientID", ClientID, Now.AddDays(14))
        CookieApi.SetCookie("5AM_DeviceID", mDevice.Identifier, Now.AddDays(14))
        CookieApi.SetCookie("5AM_Url", "http://res.devicesite.example", Now.AddDays(14))

        IniSetting.SetDeviceConnectedOneTime(True)

    End Sub

#End Region

    ''' <summary>
    ''' Without a container, the browser is placed in pnlWebBrowser. With one, it is only sized
    ''' against it and becomes _cBrowser with the extra Navigated handler.
    ''' </summary>
    Private Function CreateWebBrowser(strSource As String, Optional fAllowScroll As Boolean = True, Optional oContainer As Control = Nothing) As tbWebBrowserEx
        Dim oWebBrowserEx As tbWebBrowserEx
        oWebBrowserEx = New tbWebBrowserEx()
        AddHandler oWebBrowserEx.Navigating, AddressOf dicBrowser_WebBrowserNavigating
        AddHandler oWebBrowserEx.NavigateError, AddressOf dicBrowser_WebBrowserNavigateError
        AddHandler oWebBrowserEx.NewWindow3, AddressOf SetFirstUrl
        If oContainer Is Nothing Then
            oContainer = Me.pnlWebBrowser
            oContainer.Controls.Add(oWebBrowserEx)
        Else
            AddHandler oWebBrowserEx.Navigated, AddressOf dicBrowser_WebBrowserNavigated
            _cBrowser = oWebBrowserEx
        End If

        oWebBrowserEx.IsWebBrowserContextMenuEnabled = False
        oWebBrowserEx.ScriptErrorsSuppressed = True
        oWebBrowserEx.ScrollBarsEnabled = fAllowScroll
        oWebBrowserEx.ShowNavigateErrorPage = False
        oWebBrowserEx.AllowNavigate = True

        oWebBrowserEx.Name = strSource
        ' Making the browser 4 px larger and placing it at (-2,-2) pushes its 2 px border outside
        ' the container on every side. For example, a 752x641 container gives a 756x645 browser.
        ' The anchors keep that margin when the container resizes.
        oWebBrowserEx.Size = New Size(oContainer.Width + 4, oContainer.Height + 4)
        oWebBrowserEx.Location = New Point(-2, -2)

        oWebBrowserEx.Dock = DockStyle.None
        oWebBrowserEx.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom

        If Common.RunInChina Then
            oWebBrowserEx.LoadingGif = My.Resources.gif_loading_24
        End If

        Return oWebBrowserEx
    End Function

    Private Sub StartDownload(ByVal strUrl As String,
                              Optional ByVal strSizeTitle As String = "",
                              Optional ByVal strID As String = "",
                              Optional ByVal strSN As String = "",
                              Optional ByVal strLink As String = "",
                              Optional ByVal strLoadId As String = "",
                              Optional ByVal fStart As Boolean = False)
        Try
            Dim iteminfo As New MultiThreadDownloadItemInfo

            With iteminfo
                .AutoInstall = False
                .SaveFolder = IniSetting.GetDownloadSoftFolder()
                .Type = ResourceType.Other
                .Class = ResourceClass.Tips
                .Source = TaskSource.RealTime
                .LoadId = strLoadId
                .Url = strUrl
                .SN = strSN
                .Link = strLink

                If fStart Then
                    .UrlId = strLoadId
                End If

                ' The ID is appended before the extension check. For example, "Game" with ID "42"
                ' becomes "Game/42.ipa". "game.IPA" stays unchanged because the comparison is
                ' lower-cased.
                If strSizeTitle.Length > 0 Then
                    If strID.Length > 0 Then
                        strSizeTitle += String.Format("/{0}", strID)
                    End If

                    If Not strSizeTitle.ToLower().EndsWith(".ipa") Then
                        strSizeTitle = strSizeTitle & ".ipa"
                    End If
                End If

                If strSizeTitle.Length = 0 Then
                    strSizeTitle = New Uri(iteminfo.Url).AbsolutePath
                End If

                .Title = System.Web.HttpUtility.UrlDecode(strSizeTitle)

                ' The match is case-insensitive on the enum's name.
                If .ResourceType.ToString().ToLower = "mt" Then
                    .IsUpdate = True
                End If

                ' The device identifier is attached only while the device is connected, so items
                ' queued offline carry none.
                If mDevice IsNot Nothing Then
                    If mDevice.IsConnected Then
                        .Identifier = mDevice.Identifier
                    End If
                End If
            End With

            mDownload.NewTask(iteminfo)
        Catch ex As Exception
            Common.LogException(ex.ToString, "StartDownload")
        End Try

    End Sub
End Class
End Namespace
