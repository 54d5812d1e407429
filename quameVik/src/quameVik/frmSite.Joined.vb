Imports System.IO
Imports System.Threading
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSite

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
        Me.Language = application.Language
    End Sub

    ''' <summary>
    ''' The parts the page's pieces share: one browser per site key (the pieces name that one
    ''' dictionary pWebItems, pPages, mWebBrowsers, dicBrowser, siteInfo and _history), one download
    ''' manager, the tab panel of the App Store page, the search grid and the tree's group nodes.
    ''' </summary>
    Private Sub InitComponents()
        pWebItems = New Dictionary(Of String, tbWebBrowserEx)
        pPages = pWebItems
        mWebBrowsers = pWebItems
        dicBrowser = pWebItems
        _history = pWebItems
        mDownload = MultiThreadDownload.Instance()
        _dw = mDownload
        ' The site list is read from the cache folder (GetWebSiteObjectFromPlist), so it is written there too.
        cache = Folder.CacheFolder
        mPanelTab = New tbTabPanel()
        dgvMusic = New tbDataGridView()
        dgvMusic.Dock = DockStyle.Fill
        pnlDgv.Controls.Add(dgvMusic)
        nodeCached = tvwDevice.Nodes.Add("WebSite", Language.GetString("treeview_site"), True)
        mDeviceNode = tvwDevice.Nodes.Add("DeviceSite", Language.GetString("treeview_device"), True)
        AddHandler tvwDevice.SelectedIndexChanged, AddressOf tvwDevice_SelectedIndexChanged
        AddHandler tvwDevice.KeyUp, AddressOf tvwDevice_KeyUp
        InitSearchComponents()
    End Sub

    ''' <summary>The search part of the page (its grid's columns and handlers), where it is built.</summary>
    Partial Private Sub InitSearchComponents()
    End Sub

    ''' <summary>Shows the search panel with the results for the text in txtSearch, where the search part is built.</summary>
    Partial Private Sub ViewSite()
    End Sub

    ''' <summary>The program's client id (as its own web pages send it: the MAC address).</summary>
    Private ReadOnly Property ClientID As String
        Get
            Return Common.GetMacAddress()
        End Get
    End Property

    ''' <summary>The serial number of the device shown ("" while none is).</summary>
    Private ReadOnly Property SerialNumber As String
        Get
            If mDevice Is Nothing Then Return String.Empty
            Return mDevice.SerialNumber
        End Get
    End Property

    ''' <summary>The identifier of the device shown ("" while none is).</summary>
    Private ReadOnly Property DeviceId As String
        Get
            If mDevice Is Nothing Then Return String.Empty
            Return mDevice.Identifier
        End Get
    End Property

    ''' <summary>The {param} part of a site's address: the device's serial number and the client id.</summary>
    Private Function GetUrlParameter() As String
        Return String.Format("sn={0}&cid={1}", HttpUtility.UrlEncode(SerialNumber), HttpUtility.UrlEncode(ClientID))
    End Function

    ''' <summary>The key of a site's browser: the name of its tree node.</summary>
    Private Function GetHashKeyFromWebSiteObject(ByVal ws As WebSiteObject) As String
        Return ws.Name
    End Function

    ''' <summary>The file name a site's icon is cached under (the one GetWebSiteIconImage reads).</summary>
    Private Function GetFolderName(ByVal ws As WebSiteObject) As String
        If String.IsNullOrEmpty(ws.IconName) Then Return ws.Name
        Return ws.IconName
    End Function

    ''' <summary>Writes the value under the section's IconVersion key of the ini file.</summary>
    Private Sub WritePrivateProfileString(ByVal section As String, ByVal iniFile As String, ByVal value As Integer)
        IniClass.SetIniSectionKey(section, "IconVersion", value.ToString(), iniFile)
    End Sub

    ''' <summary>
    ''' The pages' style follows the device shown: a cookie names its product type. False when no
    ''' device is shown.
    ''' </summary>
    Private Function InitCss() As Boolean
        If mDevice Is Nothing OrElse String.IsNullOrEmpty(mDevice.ProductType) Then Return False
        CookieApi.SetCookie("5AM_Css", mDevice.ProductType.ToLower(), Now.AddDays(14))
        Return True
    End Function

    ''' <summary>The pages' style for a phone that is no Apple device.</summary>
    Private Sub InitCssWithAndroidPhone()
        CookieApi.SetCookie("5AM_Css", "android", Now.AddDays(14))
    End Sub

    ''' <summary>
    ''' Loads the page's sites off the UI thread: writes the built-in list when none is cached,
    ''' adds a node and a browser per site (on the UI thread), then fetches the icons not cached yet.
    ''' </summary>
    Private Sub SearchOnline()
        Try
            If Not File.Exists(Path.Combine(cache, "Plugin.plist")) Then
                InitializeWebSites()
            End If
            If IsDisposed OrElse Not IsHandleCreated Then Return
            If CBool(Me.Invoke(New Func(Of Boolean)(AddressOf CreateTabPages))) Then
                DownloadInternetIcon()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString(), "SearchOnline")
        End Try
    End Sub

    ''' <summary>Opens the address in the browser of the site selected (else in the App Store page's).</summary>
    Private Sub LoadURL(ByVal url As String)
        Dim browser As tbWebBrowserEx = Nothing
        If tvwDevice.SelectedNode IsNot Nothing Then
            dicBrowser.TryGetValue(tvwDevice.SelectedNode.Name, browser)
        End If
        If browser Is Nothing Then browser = _cBrowser
        If browser IsNot Nothing Then browser.Navigate(url)
    End Sub

    ''' <summary>The value of the named parameter of the address's query (decoded).</summary>
    Private Function ParseString(ByVal name As String, ByVal url As String) As String
        Dim query As String = url
        Dim pos As Integer = url.IndexOf("?"c)
        If pos >= 0 Then query = url.Substring(pos + 1)
        Return Utility.GetParamValueFromQuery(name, query, "&", True)
    End Function

    ''' <summary>The file name at the end of the address's path (decoded); "" for no valid address.</summary>
    Private Function ParseString(ByVal url As String) As String
        Dim uri As Uri = Nothing
        If String.IsNullOrEmpty(url) OrElse Not Uri.TryCreate(url, UriKind.Absolute, uri) Then Return String.Empty
        Return Path.GetFileName(HttpUtility.UrlDecode(uri.AbsolutePath))
    End Function

    ''' <summary>Asks the statistics address in the background, with the wait cursor shown meanwhile.</summary>
    Private Sub ShowWaitCursor(ByVal url As String)
        Me.Cursor = Cursors.WaitCursor
        Dim worker As New Thread(Sub()
                                     Try
                                         Utility.GetContentStringFromUrl(url, System.Text.Encoding.UTF8)
                                     Catch ex As Exception
                                         Common.LogException(ex.ToString(), "ShowWaitCursor")
                                     End Try
                                     If Not IsDisposed AndAlso IsHandleCreated Then
                                         BeginInvoke(New MethodInvoker(Sub() Me.Cursor = Cursors.Default))
                                     End If
                                 End Sub)
        worker.IsBackground = True
        worker.Start()
    End Sub

    ''' <summary>
    ''' A link the site hands to the program: a resource with a title or a type is downloaded
    ''' (StartDownload; the extra value is the page it came from, fStart starts it at once); any other
    ''' address is opened in the page without its "#no_history" mark.
    ''' </summary>
    Private Sub dealFirstURL(ByVal url As String, ByVal title As String, ByVal type As String, ByVal id As String, ByVal size As String, ByVal extra As String, ByVal fStart As Boolean)
        If String.IsNullOrEmpty(url) Then Return
        If String.IsNullOrEmpty(title) AndAlso String.IsNullOrEmpty(type) Then
            If url.EndsWith("#no_history") Then
                url = url.Substring(0, url.Length - "#no_history".Length)
            End If
            LoadURL(url)
        Else
            StartDownload(url, title, id, String.Empty, extra, id, fStart)
        End If
    End Sub

    ''' <summary>Shows the list of all apps the address names in a new tab of the App Store page.</summary>
    Private Sub ShowAppAllView(ByVal url As String)
        OpenTabPage(url, url, ParseString("title", url))
    End Sub

    ''' <summary>Shows the wallpaper page in a new tab of the App Store page.</summary>
    Private Sub ShowWallpaper(ByVal url As String, ByVal sourceUrl As String)
        OpenTabPage(sourceUrl, url, Language.GetString("itxt_menugroup_wallpaper"))
    End Sub

    Private Sub OpenTabPage(ByVal key As String, ByVal url As String, ByVal title As String)
        Dim browser As tbWebBrowserEx = CreateWebBrowser(url, True, mPanelTab)
        mPanelTab.Pages.Add(New tbTabPanelPage(key, title, browser))
        _cBrowser = browser
        browser.Navigate(url)
    End Sub

End Class
End Namespace
