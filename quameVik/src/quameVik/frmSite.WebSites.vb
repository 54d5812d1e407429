' Builds, reads and displays a cached list of web site entries for the device form.
' InitializeWebSites writes a default plist under the "CN" key. CreateTabPages reads the entries
' back through GetWebSiteObjectFromPlist, adds one tree node under nodeCached for each entry, and
' creates a browser for each entry in pPages. DownloadInternetIcon later fetches any icon files
' that are missing and sets them on the nodes through AddIconImage, which moves the update onto
' the UI thread.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    ''' <summary>
    ''' Browsers keyed by GetHashKeyFromWebSiteObject, so two entries that give the same key make
    ''' CreateTabPages fail.
    ''' </summary>
    Private pPages As Dictionary(Of String, tbWebBrowserEx)
    ''' <summary>
    ''' Browser for the "tbAppStore" entry, the only one placed in a visible tab page.
    ''' </summary>
    Private wb As tbWebBrowserEx
    Private nodeCached As tbTreeNode
    Private cache As String

    ''' <summary>
    ''' Writes five entries as string dictionaries. ShowTab is stored as the text "True", which
    ''' GetWebSiteObjectFromPlist turns back into a Boolean with CBool. Only the "CN" key is
    ''' written, so a reader that looks up a language name finds no entries here.
    ''' </summary>
    Private Sub InitializeWebSites()
        Dim dict As Dictionary(Of Object, Object)
        Dim items As List(Of Object)
        items = New List(Of Object)()
        dict = New Dictionary(Of Object, Object)()
        dict.Add("Name", "tbAppStore")
        dict.Add("Text", "App Store")
        dict.Add("Url", "http://appstore.site.example")
        dict.Add("IconUrl", "http://appstore.site.example/logo.png")
        dict.Add("ShowTab", "True")
        dict.Add("IconName", "tvw_appstore")
        items.Add(dict)
        dict = New Dictionary(Of Object, Object)()
        dict.Add("Name", "tbDownLoadSoft")
        dict.Add("Text", "Software")
        dict.Add("Url", "http://soft.site.example/download/pc/index.aspx")
        dict.Add("IconUrl", "http://img.site.example/product/pc.jpg")
        dict.Add("ShowTab", "True")
        dict.Add("IconName", "tvw_itongpc")
        items.Add(dict)
        dict = New Dictionary(Of Object, Object)()
        dict.Add("Name", "tbBBS")
        dict.Add("Text", "Forum")
        dict.Add("Url", "http://bbs.site.example")
        dict.Add("IconUrl", "http://bbs.site.example/template/image/logo.png")
        dict.Add("ShowTab", "True")
        dict.Add("IconName", "tvw_bbs")
        items.Add(dict)
        dict = New Dictionary(Of Object, Object)()
        dict.Add("Name", "tbNew")
        dict.Add("Text", "What's New")
        dict.Add("Url", "http://www.site.example/ios/iphone.htm")
        dict.Add("IconUrl", "http://www.site.example/App_Themes/img/other/logo.png")
        dict.Add("ShowTab", "True")
        dict.Add("IconName", "tvw_itongdocs")
        items.Add(dict)
        dict = New Dictionary(Of Object, Object)()
        dict.Add("Name", "tbPolicy")
        dict.Add("Text", "User Agreement")
        dict.Add("Url", "http://www.site.example/pages/agreement.aspx")
        dict.Add("IconUrl", "http://www.site.example/App_Themes/img/other/logo.png")
        dict.Add("ShowTab", "True")
        dict.Add("IconName", "tvw_policy")
        items.Add(dict)
        Dim root As New Dictionary(Of Object, Object)()
        root.Add("CN", items)
        Welmero.Device.CoreFoundation.WritePlist(root, IO.Path.Combine(cache, "Plugin.plist"))
    End Sub

    ''' <summary>
    ''' Each child node tagged with a WebSiteObject downloads its IconUrl only when the PNG file for
    ''' that site is absent, so each icon is fetched once per cache folder.
    ''' </summary>
    Private Sub DownloadInternetIcon()
        Dim fileName As String
        Dim img As Image
        For Each c As tbTreeNode In Me.nodeCached.ChildNodes
            If c.Tag IsNot Nothing AndAlso TypeOf c.Tag Is WebSiteObject Then
                fileName = IO.Path.Combine(cache, GetFolderName(CType(c.Tag, WebSiteObject)))
                If Not IO.File.Exists(fileName) Then
                    img = Common.DownloadImage(CType(c.Tag, WebSiteObject).IconUrl)
                    If img IsNot Nothing Then
                        img.Save(fileName, Drawing.Imaging.ImageFormat.Png)
                        ' The node icon is set only for a new download. Icons already on disk are
                        ' not applied here.
                        AddIconImage(c, img)
                    End If
                End If
            End If
        Next
        WritePrivateProfileString("Config", IO.Path.Combine(cache, "conf.ini"), 10)
    End Sub

    ''' <summary>
    ''' When called off the UI thread, it calls itself again through Invoke, so the Icon is always
    ''' set on the thread that owns the control. Invoke blocks until that call finishes.
    ''' </summary>
    Private Sub AddIconImage(ByVal c As tbTreeNode, ByVal e As Image)
        If Not Me.InvokeRequired Then
            c.Icon = e
            ' Lets the tree repaint after each icon instead of after the whole loop.
            Application.DoEvents()
        Else
            Me.Invoke(New SetTreeNodeImage(AddressOf AddIconImage), c, e)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the plist exists and yields at least one entry. Any exception gives
    ''' False, but nodes and browsers added before the failure remain.
    ''' </summary>
    Private Function CreateTabPages() As Boolean
        Dim file As String
        Dim url As String
        Dim childNode As tbTreeNode
        CreateTabPages = False
        file = IO.Path.Combine(cache, "Plugin.plist")
        Try
            If IO.File.Exists(file) Then
                Dim root As tbTreeNode = Me.nodeCached
                For Each ws As WebSiteObject In GetWebSiteObjectFromPlist()
                    CreateTabPages = True
                    childNode = Nothing
                    ' Child nodes use the bundled image until DownloadInternetIcon replaces it.
                    childNode = CType(root.ChildNodes.Add(ws.Name, ws.Text), tbTreeNode)
                    childNode.Icon = GetWebSiteIconImage(ws.IconName)
                    childNode.ImageState = ImageState.Enabled
                    childNode.Tag = ws
                    url = FormatWebSiteUrl(ws.Url)
                    ' pnlContainer is cleared and given mPanelTab each time this branch runs.
                    ' Every other entry gets a browser with no parent panel.
                    If ws.ShowTab AndAlso ws.Name = "tbAppStore" Then
                        pnlContainer.Controls.Clear()
                        pnlContainer.Controls.Add(mPanelTab)
                        wb = CreateWebBrowser(url, True, mPanelTab)
                        mPanelTab.Pages.Add(New tbTabPanelPage(url, Language.GetString("tbMainPage"), wb))
                        pPages.Add(GetHashKeyFromWebSiteObject(ws), wb)
                    Else
                        pPages.Add(GetHashKeyFromWebSiteObject(ws), CreateWebBrowser(url, ws.ShowTab, Nothing))
                    End If
                Next
                root = Nothing
            End If
        Catch ex As Exception
            CreateTabPages = False
        End Try
        Return CreateTabPages
    End Function

    ''' <summary>
    ''' Uses the "CN" key when RunInChina is set, otherwise the current language name. A missing key
    ''' makes the dictionary lookup throw KeyNotFoundException, which CreateTabPages catches.
    ''' </summary>
    Public Shared Function GetWebSiteObjectFromPlist() As List(Of WebSiteObject)
        Dim key As String = "CN"
        If Not Common.RunInChina Then
            key = LanguageInterface.Instance().CurrentLanguage.LangName
        End If
        Dim plist As String = IO.Path.Combine(Folder.CacheFolder, "Plugin.plist")
        Dim wss As New List(Of WebSiteObject)
        Dim plistRoot As Object = Welmero.Device.CoreFoundation.ReadPlist_managed(plist)
        ' A file that does not parse to a dictionary gives an empty list.
        If TypeOf plistRoot Is Dictionary(Of Object, Object) Then
            Dim dict As Dictionary(Of Object, Object) = CType(plistRoot, Dictionary(Of Object, Object))
            ' Each element must be a dictionary, or the loop throws InvalidCastException.
            For Each dict_item As Dictionary(Of Object, Object) In CType(dict(key), IEnumerable)
                Dim ws As New WebSiteObject()
                For Each obj_key As Object In dict_item.Keys
                    ' Unknown keys are ignored, and absent keys leave the WebSiteObject field at
                    ' its default.
                    Select Case obj_key
                        Case "Name"
                            ws.Name = CStr(dict_item(obj_key))
                        Case "Text"
                            ws.Text = CStr(dict_item(obj_key))
                        Case "Url"
                            ws.Url = CStr(dict_item(obj_key))
                        Case "IconUrl"
                            ws.IconUrl = CStr(dict_item(obj_key))
                        Case "ShowTab"
                            ws.ShowTab = CBool(dict_item(obj_key))
                        Case "IconName"
                            ws.IconName = CStr(dict_item(obj_key))
                    End Select
                Next
                wss.Add(ws)
            Next
        End If
        Return wss
    End Function

    ''' <summary>
    ''' Falls back to the bundled tvw_tongbuapp_2 image when no cached file named iconName exists.
    ''' </summary>
    Private Function GetWebSiteIconImage(ByVal iconName As String) As Image
        Dim img As Image = My.Resources.tvw_tongbuapp_2
        Dim file As String = IO.Path.Combine(cache, iconName)
        If IO.File.Exists(file) Then
            img = Utility.GetImageFormFile(file)
        End If
        Return img
    End Function

    Private Function FormatWebSiteUrl(ByVal url As String) As String
        Dim version As String
        Dim langName As String
        Dim param As String
        Dim deviceId As String
        Dim platform As String
        Dim result As String
        ' ToString(4) keeps all four version parts, including trailing zeros.
        version = My.Application.Info.Version.ToString(4)
        langName = Language.CurrentLanguage.LangName
        param = GetUrlParameter()
        deviceId = Me.DeviceId
        platform = "standard"
        ' ProductType is used only when a device object is present. Otherwise the placeholder
        ' stays "standard".
        If mDevice IsNot Nothing Then
            platform = mDevice.ProductType
        End If
        result = url.Replace("{version}", version).Replace("{lang}", langName).Replace("{param}", param).Replace("{deviceid}", deviceId).Replace("{device}", platform)
        Return result
    End Function

End Class
End Namespace
