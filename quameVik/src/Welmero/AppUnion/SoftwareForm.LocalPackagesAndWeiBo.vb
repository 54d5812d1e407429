' Connects a tab panel of embedded browsers to the host application. Switching tabs refreshes the
' selected page's browser with its cookies reapplied, and page scripts receive local .ipa package
' details and Weibo login data through InvokeScript. Sharing a package fills a URL from its fields
' and from a 75x75 icon file written to the temp folder, then navigates the first page's browser
' to it. Weibo sharing has two stages: ShareSinaWeibo stores the encoded text in _weiBoStr and
' registers WeiboShareMix, which later splits that text into a message, an image list and a score
' action. _pageList and _firstPageName are used by both the tab-switch path and the share path.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Windows.Forms
Imports System.IO
Imports System.Collections.Generic
Imports System.Web

Namespace Welmero.AppUnion
Partial Public Class SoftwareForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private _applicaiton As IApplication
    ''' <summary>
    ''' Maps a tab page name to an object array whose element 0 is read as that page's browser.
    ''' </summary>
    Private _pageList As Dictionary(Of String, Object())
    Private _firstPageName As String
    Private _sinaWeiBo As PluginSinaWeiBo
    ''' <summary>
    ''' Holds the URL-encoded share text from ShareSinaWeibo until WeiboShareMix runs; WeiboShareMix
    ''' replaces it with its decoded form.
    ''' </summary>
    Private _weiBoStr As String

    ''' <summary>
    ''' 选择Page页
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectedIndexChanged()
        Dim pageName As String
        pageName = pnlMain.SelectedPage.Name

        ' On the first page, a True result from ShowSessionDialog(False) ends the switch before
        ' any refresh. A True result from ShowUserDialog likewise stops handling for any page.
        If pageName = _firstPageName AndAlso ShowSessionDialog(False) Then
            Exit Sub
        End If

        If ShowUserDialog(pageName) Then
            Exit Sub
        End If

        If _pageList.ContainsKey(pageName) AndAlso _pageList(pageName)(0) IsNot Nothing Then
            Dim webBrowser As tbWebBrowserEx = _pageList(pageName)(0)
            ' Cookies for the current URL are reapplied before Refresh so the reloaded page
            ' carries them.
            SetBrowserCookie(webBrowser, GetBrowserCookie(webBrowser.Url))
            webBrowser.Refresh()
            webBrowser = Nothing
            ' The follow-up call runs only when the host's main tree has exactly this name.
            If _applicaiton.MainTreeView Is Nothing OrElse _applicaiton.MainTreeView.Name <> "tabMain.tabSearch.tabWebAppSearch.ctrlSearch.treeAppList" Then Exit Sub

            tbWebBrowser_Tongbutui("")
        End If
    End Sub


    ''' <summary>
    ''' 后台上传本地包
    ''' </summary>
    ''' <param name="webBrowser"></param>
    ''' <remarks></remarks>
    Private Sub addLocalPackage(ByVal webBrowser As System.Windows.Forms.WebBrowser)

        Dim fileDialog As OpenFileDialog
        fileDialog = New OpenFileDialog
        ' Only one existing .ipa file may be picked; cancelling the dialog leaves the page
        ' unchanged.
        fileDialog.Filter = Language.GetString("Package") & "(*.ipa)|*.ipa"
        fileDialog.CheckFileExists = True
        fileDialog.Multiselect = False
        fileDialog.Title = Language.GetString("Package")
        If fileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Try
            Dim info As PackageInfo = GetLocalPackageInfo(fileDialog.FileName)
            Dim status As String
            Dim uiDeviceFamily As Integer

            If info Is Nothing Then Exit Sub
            If webBrowser Is Nothing Then Exit Sub

            ' An empty item id is sent to the page as "-1".
            If String.IsNullOrEmpty(info.ItemId) Then info.ItemId = "-1"
            status = tbWebBrowser_GetPackageStatus(info)
            uiDeviceFamily = ConvertUIDeviceFamilyToInt(info.UIDeviceFamily)
            ' The page first receives the name and status, then the icon file path as the image
            ' src, then the minimum OS, status, name, device-family code, id and product type. A
            ' failure at any step, such as a missing element, is swallowed by the empty Catch.
            webBrowser.Document.InvokeScript("addLocalPackage", New String() {info.ItemName, status})
            webBrowser.Document.GetElementById("LocalPackageIcon").SetAttribute("src", GetPackageIcon(info))
            webBrowser.Document.InvokeScript("addLocalPackageError", _
                                             New Object() {info.MinimumOSVersion, status, info.ItemName, uiDeviceFamily, _
                                                           info.ItemId, info.ProductTypeId})
        Catch ex As Exception
        Finally
            fileDialog = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Gives the numeric code used by page scripts and the share URL: iPhone is 1, iPad is 2, and
    ''' any other value is 0.
    ''' </summary>
    Private Function ConvertUIDeviceFamilyToInt(ByVal family As UIDeviceFamily) As Integer
        Dim familyValue As Integer
        Select Case family
            Case UIDeviceFamily.iPhone
                familyValue = 1
            Case UIDeviceFamily.iPad
                familyValue = 2
            Case Else
                familyValue = 0
        End Select
        Return familyValue
    End Function

    Private Sub LoginSinaWeiBo(ByVal webBrowser As WebBrowser)
        Try
            If webBrowser Is Nothing Then Exit Sub
            Dim weibouid As Integer = 0
            Dim sinaWeiBoLogin As IPluginLogin = _applicaiton.GetService(GetType(IPluginLogin))
            If sinaWeiBoLogin Is Nothing Then Exit Sub
            If String.IsNullOrEmpty(sinaWeiBoLogin.Uid) Then Exit Sub
            ' A Uid that is not a valid Int32 leaves weibouid at 0, so the script receives 0.
            Int32.TryParse(sinaWeiBoLogin.Uid, weibouid)
            webBrowser.Document.InvokeScript("LoginWeibo", New Object() {weibouid, sinaWeiBoLogin.AccessToken})
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 程序分享
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="args"></param>
    ''' <remarks></remarks>
    Public Sub ShareSoft2TonbugTui(ByVal sender As Object, ByVal args As EventArgs)
        ' The main tree is switched to the search node first. The remaining steps need
        ' _firstPageName in _pageList and a PackageInfo passed as sender.
        _applicaiton.MainTreeView.SelectedNode = _applicaiton.MainTreeView.Nodes("tabMain.tabSearch.tabWebAppSearch.ctrlSearch.treeAppList")
        If Not _pageList.ContainsKey(_firstPageName) Then Exit Sub

        Dim packageInfo As PackageInfo = sender
        If packageInfo Is Nothing Then Exit Sub
        Dim webBrowser As tbWebBrowser = _pageList(_firstPageName)(0)
        If webBrowser Is Nothing Then Exit Sub

        Try
            ' When the inactive tab found for this browser is not the selected page, it becomes
            ' the selected page.
            Dim webPage As tbTabPanelPage = GetNoActiveTab(CType(webBrowser, tbWebBrowserEx))
            Dim packageIcon As String

            If webPage IsNot Nothing And pnlMain IsNot Nothing Then
                If pnlMain.SelectedPage IsNot Nothing AndAlso pnlMain.SelectedPage.Name <> webPage.Name Then
                    pnlMain.SelectedPage = webPage
                End If
            End If

            Dim sinaWeiBoLogin As IPluginLogin = CType(_applicaiton, IServiceProvider).GetService(GetType(IPluginLogin))
            ' Login is tried only when the user is not logged in. If LoginWeiBoStatus then reports
            ' failure, Exit Try skips the navigation.
            If Not sinaWeiBoLogin.IsLogin Then sinaWeiBoLogin.Login()

            If Not LoginWeiBoStatus(sinaWeiBoLogin) Then Exit Try

            packageIcon = GetPackageIcon(packageInfo)

            If String.IsNullOrEmpty(packageInfo.ItemId) Then
                ' Unlike the local-package path, an empty id becomes "0" here.
                packageInfo.ItemId = CStr(0)
            End If
            Dim url As String = WebUrl.AppShareUrl
            ' AppShareUrl is filled by position, with each value URL-encoded: {0} name, {1}
            ' version, {2} product type, {3} local icon path, {4} minimum OS, {5} id, {6} display
            ' size, {7} device-family code.
            url = String.Format(url, HttpUtility.UrlEncode(packageInfo.ItemName), HttpUtility.UrlEncode(packageInfo.Version), HttpUtility.UrlEncode(packageInfo.ProductTypeId), HttpUtility.UrlEncode(packageIcon), HttpUtility.UrlEncode(packageInfo.MinimumOSVersion), HttpUtility.UrlEncode(packageInfo.ItemId), HttpUtility.UrlEncode(packageInfo.FileSizeDisplay), HttpUtility.UrlEncode(CStr(ConvertUIDeviceFamilyToInt(packageInfo.UIDeviceFamily))))

            webBrowser.Navigate(url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the path of a new GUID-named PNG in the temp folder that holds the icon at 75x75,
    ''' preferring AppIconOriginal over AppIcon. Returns an empty string when the package or both
    ''' icons are missing. Each call writes a new file.
    ''' </summary>
    Private Function GetPackageIcon(ByVal packageInfo As PackageInfo) As String

        Dim appIcon As Image = Nothing
        Dim packageIcon As String = Nothing
        If packageInfo Is Nothing Then
            Return ""
        End If
        packageIcon = IO.Path.Combine(Common.GetTempFolder(), String.Format("tongbugoblet{0}.png", Guid.NewGuid.ToString()))
        appIcon = packageInfo.AppIconOriginal
        If appIcon Is Nothing Then
            appIcon = packageInfo.AppIcon
        End If
        If appIcon Is Nothing Then
            packageIcon = ""
        Else
            appIcon = Common.ResizeImage(appIcon, New Size(75, 75), False, False)
            appIcon.Save(packageIcon)
        End If

        Return packageIcon
    End Function


    ''' <summary>
    ''' Expects the decoded text to contain, in order, WebUrl.SinaWeiBoUrl, the share message, the
    ''' start marker, pipe-separated image names, the end marker and a ScoreAction name.
    ''' </summary>
    Private Sub WeiboShareMix()
        Dim softActionStr As String
        Dim nextProxyName As String
        Dim proxyName As String
        Dim imageStr As String
        Dim start As String
        Dim [end] As String
        Dim totalImage As System.Drawing.Image
        Dim randImage As System.Drawing.Image
        Dim randNumber As Integer

        start = "我告诉你，我马上，请你安装"
        [end] = "，#微博下载过iPhone软体，超爽APP超实用装机必备"

        _weiBoStr = System.Web.HttpUtility.UrlDecode(_weiBoStr)
        ' The message lies between the URL prefix and the start marker. For example, with a
        ' 20-character URL and the start marker at index 50, this is Substring(20, 30), covering
        ' characters 20 to 49.
        softActionStr = _weiBoStr.Substring(WebUrl.SinaWeiBoUrl.Length, _weiBoStr.IndexOf(start) - WebUrl.SinaWeiBoUrl.Length)
        proxyName = ""
        proxyName = _weiBoStr.Substring(_weiBoStr.IndexOf(start) + start.Length, _
                                         _weiBoStr.IndexOf([end]) - _weiBoStr.IndexOf(start) - start.Length)
        nextProxyName = _weiBoStr.Substring(_weiBoStr.IndexOf([end]) + [end].Length, _
                                             _weiBoStr.Length - _weiBoStr.IndexOf([end]) - [end].Length)

        imageStr = ""
        ' When no image names lie between the markers, one of the stock logos is used; otherwise
        ' the named images are merged into a single PNG.
        If String.IsNullOrEmpty(proxyName) Then
            Randomize()
            ' Rnd() is in [0,1), so Rnd()*2 is in [0,2), and CInt rounds it to 0, 1 or 2; adding 1
            ' selects logo 1, 2 or 3.
            randNumber = CInt(Rnd() * 2)
            randNumber = randNumber + 1
            randImage = Common.DownloadImage(Folder.AppFolder & "applogo_" & randNumber.ToString() & "applogo.png")
            imageStr = Common.GetTempFolder() & Common.GenerateGuid() & ".png"
            randImage.Save(imageStr)
            Utility.FreeResource(randImage)
            randImage = Nothing
        Else
            totalImage = Common.ImagesMerge(proxyName.Split(New Char() {"|"c}))
            imageStr = Folder.TempFolder & Common.GenerateGuid() & ".png"
            totalImage.Save(imageStr)
            Utility.FreeResource(totalImage)
            totalImage = Nothing
        End If

        ' The text after the end marker is the ScoreAction's name (or its number).
        _sinaWeiBo.SendTextImg(softActionStr, imageStr, CType([Enum].Parse(GetType(ScoreAction), nextProxyName), ScoreAction), Language.GetString("ShareSucceed"))
    End Sub

    Private Sub ShareSinaWeibo(ByVal text As String)
        _weiBoStr = text
        ' _weiBoStr is set and the handler registered before login starts, since WeiboShareMix
        ' reads _weiBoStr whenever the plugin invokes it.
        _sinaWeiBo.SetTextImgHander(AddressOf WeiboShareMix)

        _sinaWeiBo.LoginSinaWeiBo()
    End Sub

    Private Sub ShowUrl(ByVal url As String)
        ' Passes the fixed values False and Nothing, so callers supply only the address.
        NavigateUrl(url, False, Nothing)
    End Sub
End Class
End Namespace
