Imports System.Text
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' A page of the resource center (funcWebSite): the store and the sites the server lists, each
''' in a tab with its browser, whose links the page's code takes (downloads, the program's
''' commands, new tabs). Its pieces name the application, the tab list and the page keys under
''' several names; the constructor gives each name the same object.
''' </summary>
Partial Public Class SoftwareForm

    ''' <summary>Prefix of the entry of a family-sharing value that holds its id (see SaveWebPageSetting: "fn=").</summary>
    Private Const cstInnerID_KEY As String = "fn="

    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey, ByVal name As String, ByVal isDefault As Boolean, ByVal isUpdate As Boolean)
        InitializeComponent()
        Me.Name = name
        Me.FunctionMappingKey = key
        Me.Language = application.Language
        Me.CanbeMove = False

        m_Manager = application
        m_app = application
        AppContainer = application
        m_UIPlatform = application
        _applicaiton = application
        mainApp = application
        app = application

        ' One list of tabs: page key -> {browser, loaded ("0"/"1")}.
        m_SoftTabTitle = New Dictionary(Of String, Object())
        m_ExMessagePage = m_SoftTabTitle
        _pageList = m_SoftTabTitle
        _Pages = m_SoftTabTitle
        m_Plugins = New Dictionary(Of String, Object())
        TabPage_PageParaMapping = New Dictionary(Of String, Object())
        webBrowserSettings = New Dictionary(Of String, String)
        m_DownloadNewAppPage = New Dictionary(Of String, String)
        pagesBySerial = New Dictionary(Of String, WebPagePara)
        m_UrlToMac = New Dictionary(Of String, String)
        m_UrlToWebPagePara = New Dictionary(Of String, WebPagePara)
        desKey = Utility.KeyArray(0)

        m_DefaultPageKey = name
        m_NewDefaultPageKey = name & "_player"
        mCurrentPageKey = name
        _firstPageName = name
        ActivePagesName = name
        m_SearchPageKey = "Search"
        m_DownloadAppPageKey = name
        m_inPlayer = True
        m_InitBFinish = True

        If isUpdate Then
            m_LocalSoftVer = TryCast(CType(application, IServiceProvider).GetService(GetType(IPluginCheckLocalSoftUpdate)), LocalSoftUpdateForm)
        End If
        _sinaWeiBo = TryCast(CType(application, IServiceProvider).GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        m_SinaWeiBoPlugin = _sinaWeiBo

        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf OnMainTreeViewSelectedIndexChanged
        If isDefault Then
            ' The store node of the resource center opens the store's page.
            Dim para As New WebPagePara(String.Format(WebUrl.WelmeroTuiUrl, GetClientId(), Common.GetSoftVersion(), GetCurrentTranslation(application.Language.CurrentLanguage)), _
                                        application.Language.GetString("Software_Page_WelmeroTui"), False, True, False, name, "_self", "", False, "")
            TabPage_PageParaMapping(name) = New Object() {para}
            m_UrlToWebPagePara(para.URL) = para
            Dim webSite As PluginWebSite = TryCast(CType(application, IServiceProvider).GetService(GetType(IPluginWebSite)), PluginWebSite)
            If webSite IsNot Nothing Then AddHandler webSite.NavigateInWeb, AddressOf NavigateInWeb
        End If
    End Sub

#Region "tabs"

    ''' <summary>A link handed to the program (PluginWebSite.NavigateInWeb): this page comes up and opens it in a tab.</summary>
    Private Sub NavigateInWeb(ByVal url As String)
        app.MainTreeView.SelectedNode = app.MainTreeView.Nodes(Me.Name)
        ShowUrl(url)
    End Sub

    ''' <summary>Opens the page in a tab (see NavToUrl); canClose lets the user close the tab.</summary>
    Private Function ShowWebPage(ByVal url As String, ByVal title As String, ByVal canClose As Boolean, ByVal icon As Object, ByVal showScriptError As Boolean, ByVal pageKey As String, ByVal selectTab As Boolean, ByVal addFirst As Boolean) As tbWebBrowser
        Return NavToUrl(url, title, canClose, selectTab, showScriptError, pageKey, True, addFirst)
    End Function

    Private Function OpenUrlInTab(ByVal url As String, ByVal title As String, ByVal canClose As Boolean, ByVal selectTab As Boolean, ByVal showNavigateErrorPage As Boolean, ByVal pageKey As String, ByVal navigate As Boolean, ByVal addFirst As Boolean) As tbWebBrowser
        Return NavToUrl(url, title, canClose, selectTab, showNavigateErrorPage, pageKey, navigate, addFirst)
    End Function

    Private Sub NavigateUrl(ByVal url As String, ByVal addFirst As Boolean, ByVal sender As Object)
        NavToUrl(url, Language.GetString("mainTitle"), True, True, False, url, True, addFirst)
    End Sub

    ''' <summary>The browser of the tab shown (Nothing when none is).</summary>
    Private Function SelectedBrowser() As tbWebBrowserEx
        If pnlMain.SelectedPage Is Nothing OrElse Not m_SoftTabTitle.ContainsKey(pnlMain.SelectedPage.Name) Then Return Nothing
        Return CType(m_SoftTabTitle(pnlMain.SelectedPage.Name)(0), tbWebBrowserEx)
    End Function

    ''' <summary>The browser's name is its start address.</summary>
    Private Sub SetURL(ByVal browser As tbWebBrowserEx, ByVal url As String)
        browser.Name = url
    End Sub

    Private Sub SetControlText(ByVal panel As tbTabPanel, ByVal text As String)
        Dim page As tbTabPanelPage = panel.Pages(m_DefaultPageKey)
        If page IsNot Nothing Then
            page.Text = text
        End If
    End Sub

    Private Sub SetTabPanelToSelect(ByVal web As tbWebBrowser, ByVal centerName As String)
        Dim page As tbTabPanelPage = GetNoActiveTab(CType(web, tbWebBrowserEx))
        If page IsNot Nothing Then
            pnlMain.SelectedPage = page
        End If
    End Sub

    ''' <summary>Shows the loading picture on the browser of the tab shown.</summary>
    Private Sub SetLoading(ByVal isLoading As Boolean)
        Dim browser As tbWebBrowserEx = SelectedBrowser()
        If browser IsNot Nothing Then
            browser.ShowLoadingWait = isLoading
        End If
    End Sub

    ''' <summary>The tab shown goes back to its start address.</summary>
    Private Sub LogicHomeNavigate(ByVal pageKey As String)
        Dim browser As tbWebBrowserEx = SelectedBrowser()
        If browser IsNot Nothing AndAlso browser.Tag IsNot Nothing Then
            browser.Navigate(CStr(browser.Tag))
        End If
    End Sub

    Private Function CanRefreshPage() As Boolean
        Return pnlMain.SelectedPage IsNot Nothing
    End Function

    Private Sub RefreshPage(ByVal browser As WebBrowser)
        If TypeOf browser Is tbWebBrowser Then
            CType(browser, tbWebBrowser).Refresh()
        Else
            browser.Refresh()
        End If
    End Sub

    Private Sub RefreshCurrentPage()
        Dim browser As tbWebBrowserEx = SelectedBrowser()
        If browser IsNot Nothing Then
            RefreshPage(browser)
        End If
    End Sub

    Private Sub ProcessUrlAction()
        RefreshCurrentPage()
    End Sub

    ''' <summary>Whether the download tab shows its start page (then Home has nothing to do).</summary>
    Private Function CurrentDownloadPageIsMain(ByVal navigate As Boolean) As Boolean
        Dim browser As tbWebBrowserEx = SelectedBrowser()
        Dim isMain As Boolean = browser IsNot Nothing AndAlso browser.Url IsNot Nothing AndAlso browser.Tag IsNot Nothing AndAlso browser.Url.ToString() = CStr(browser.Tag)
        If Not isMain AndAlso navigate Then
            LogicHomeNavigate(m_DownloadAppPageKey)
        End If
        Return isMain
    End Function

    ''' <summary>The search tab's Home leads to the search's start page.</summary>
    Private Function CheckSpecialPageHome(ByVal pageKey As String) As Boolean
        If pageKey <> m_SearchPageKey Then Return False
        LogicHomeNavigate(pageKey)
        Return True
    End Function

    ''' <summary>
    ''' Loads the page of this node (the store's, or the node's site) the first time it is
    ''' chosen, and again after the user or the devices changed; with a device's serial the
    ''' page is told which device is connected.
    ''' </summary>
    Private Sub RefreshWebPage(ByVal serial As String)
        If Not TabPage_PageParaMapping.ContainsKey(mCurrentPageKey) Then
            RefreshCurrentPage()
            Return
        End If
        Dim para As WebPagePara = CType(TabPage_PageParaMapping(mCurrentPageKey)(0), WebPagePara)
        Dim url As String = para.URL
        If serial.Length > 0 Then
            url = String.Format(WebUrl.DeviceUrlFormat, url, serial, Common.GetMacAddress(), para.DeviceId, "")
        End If
        ShowWebPage(url, para.Title, para.CanClose, para.Icon, para.IsShowScripError, para.PageKey, True, False)
    End Sub

    Private Function GetClientId() As String
        Return Common.GetMacAddress()
    End Function

    Private Function GetCurrentTranslation(ByVal lang As LangInfo) As String
        If lang Is Nothing Then Return ""
        Return lang.LangName
    End Function

#End Region

#Region "the program's commands in the pages"

    ''' <summary>welmero://app/download?url=ADDRESS: the address becomes a download task.</summary>
    Private Sub DownloadApp(ByVal url As String)
        Dim target As String = Utility.GetParamValueFromQuery("url", url)
        If target.Length = 0 Then Return
        If Not CBool(CheckDownloadUrlHelper.CheckDownload(m_UIPlatform, "", False, target, False, "", url, False, "")) Then
            Dim task As MultiThreadDownloadItemInfo = Common.GetTaskFromString(target, False, "", "", url, False)
            CheckDownloadClass.NewTask(False, CType(CType(m_UIPlatform, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload), task, "")
        End If
    End Sub

    Private Shared Function QueryOf(ByVal url As String) As String
        Dim q As Integer = url.IndexOf("?"c)
        Return If(q < 0, "", url.Substring(q + 1))
    End Function

    Private Sub LoadWebsiteTreeNode(ByVal url As String)
        LoadWebsiteNodes(QueryOf(url))
    End Sub

    Private Sub LoadFamilyStoreList(ByVal url As String)
        LoadFamilyStores(QueryOf(url))
    End Sub

    Private Sub ShowGiveRight2Store(ByVal url As String)
        GiveRightToStore(QueryOf(url))
    End Sub

    ''' <summary>The page asks for the user: the sign-in dialog, then the page is loaded again.</summary>
    Private Sub ShowLogin(ByVal browser As WebBrowser)
        If IsUserLogined() Then
            RefreshPage(browser)
        End If
    End Sub

    ''' <summary>The page's cookies become the user's (the sign-in plugin keeps them).</summary>
    Private Sub SetCookieInfo(ByVal browser As WebBrowser)
        Dim login As IPluginLogin = CType(CType(m_UIPlatform, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
        If login IsNot Nothing AndAlso browser.Document IsNot Nothing Then
            login.SaveCookies(browser.Document.Cookie)
        End If
    End Sub

    ''' <summary>The first page asks for the sign-in when it is chosen and the user is not signed in; True when it asked.</summary>
    Private Function ShowSessionDialog(ByVal force As Boolean) As Boolean
        Dim login As IPluginLogin = CType(CType(_applicaiton, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
        If Not force OrElse login Is Nothing OrElse login.IsLogin Then Return False
        login.Login()
        Return True
    End Function

    ''' <summary>The user's tab shows the user's profile window instead of a page; True when it did.</summary>
    Private Function ShowUserDialog(ByVal pageName As String) As Boolean
        If pageName <> "user" Then Return False
        Dim profile As New frmWebInfo(_applicaiton, WebStyle.Profile, WebUrl.ProfileUrl, Language.GetString("ScoreInfo"))
        profile.ShowDialog(Me)
        Return True
    End Function

    Private Sub SetBrowserCookie(ByVal browser As WebBrowser, ByVal cookie As String)
        If browser.Document IsNot Nothing AndAlso Not String.IsNullOrEmpty(cookie) Then
            browser.Document.Cookie = cookie
        End If
    End Sub

    Private Function GetBrowserCookie(ByVal url As Uri) As String
        If url Is Nothing Then Return ""
        Return quameVik.CookieApi.GetCookie(url.ToString(), "")
    End Function

    ''' <summary>The first tab goes to the store's page.</summary>
    Private Sub tbWebBrowser_Tongbutui(ByVal query As String)
        OpenWelmeRoTuiPage(True)
    End Sub

    Private Function GetLocalPackageInfo(ByVal path As String) As PackageInfo
        Return PackageInfoReader.GetPackageInfo(path)
    End Function

    ''' <summary>"1" when the download manager has the package's app, else "0".</summary>
    Private Function tbWebBrowser_GetPackageStatus(ByVal info As PackageInfo) As String
        Return If(MultiThreadDownloadDB.GetInstance().IsExists(info.Identifier), "1", "0")
    End Function

    Private Function LoginWeiBoStatus(ByVal login As IPluginLogin) As Boolean
        Return login IsNot Nothing AndAlso login.IsLogin
    End Function

#End Region

#Region "the sites the server lists (SoftwareForm.WebsiteNodes)"

    Private Shared Function GetPageTitle(ByVal para As WebPagePara) As String
        Return para.Title
    End Function

    Private Shared Function GetPageUrl(ByVal para As WebPagePara) As String
        Return para.URL
    End Function

    Private Shared Function GetDeviceSerial(ByVal para As WebPagePara) As String
        Return para.DeviceSerial
    End Function

    Private Shared Function BuilderText(ByVal sb As StringBuilder) As String
        Return sb.ToString()
    End Function

    ''' <summary>The settings keep a site's entries as Base64 of the text (funcWebSite.LoadDynamicNodes reads them so).</summary>
    Private Shared Function ToBase64Text(ByVal encoding As Encoding, ByVal text As String) As Object
        Return Convert.ToBase64String(encoding.GetBytes(text))
    End Function

    ''' <summary>The app id of a store-list query (appid=), and its extra= value.</summary>
    Private Shared Function GetStoreAppId(ByVal query As String, ByRef extra As String) As String
        extra = Utility.GetParamValueFromQuery("extra", query)
        Return Utility.GetParamValueFromQuery("appid", query)
    End Function

    ''' <summary>The serials of the connected devices.</summary>
    Private Function GetDeviceInfo() As String
        Dim identifiers As String = ""
        Return HttpUtility.UrlEncode(GetConnectedDeviceInfo("", identifiers))
    End Function

    ''' <summary>The user's token: their id and the time, encrypted (BuildLoginToken).</summary>
    Private Function GetLoginToken() As String
        Return HttpUtility.UrlEncode(BuildLoginToken())
    End Function

#End Region

End Class
End Namespace
