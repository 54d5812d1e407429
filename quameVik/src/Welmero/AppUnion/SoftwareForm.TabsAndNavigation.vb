' Hosts the software pages as web-browser tabs inside pnlMain and builds data from the pages they
' load. NavToUrl creates each tab and records its browser in m_SoftTabTitle under the tab key with
' a "0" flag. When that tab is later selected, the selection handler switches the flag to "1" and
' navigates to the URL kept in the browser's Tag. Other helpers read values out of the loaded
' HTML, query services from m_app for login and device details, and keep the forward and back
' buttons in line with the browser history.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.Text

Namespace Welmero.AppUnion
Partial Public Class SoftwareForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Service source for the login and mobile-device lookups below.
    ''' </summary>
    Private m_app As IApplication
    ''' <summary>
    ''' Tab key to a two-item array: the tab's tbWebBrowserEx, then a state string that is "0" until
    ''' the tab is first selected and "1" afterwards. The key is also the page name in pnlMain.
    ''' </summary>
    Private m_SoftTabTitle As Dictionary(Of String, Object())
    ''' <summary>
    ''' The selection handler does nothing unless this is True.
    ''' </summary>
    Private m_inPlayer As Boolean
    ''' <summary>
    ''' The first load of this tab key records FunctionKey.OpenMainPage.
    ''' </summary>
    Private m_DefaultPageKey As String
    ''' <summary>
    ''' The first load of this tab key records FunctionKey.OpenPlayerPage.
    ''' </summary>
    Private m_NewDefaultPageKey As String

    Private Sub pnlMain_SelectIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.SelectIndexChanged
        Dim br As tbWebBrowserEx
        Dim pageKey As String
        Dim browserState As String
        If m_inPlayer AndAlso Not Me.pnlMain.SelectedPage Is Nothing Then
            pageKey = pnlMain.SelectedPage.Name
            ' Pages without a browser entry leave the command buttons as they are.
            If Not m_SoftTabTitle.ContainsKey(pageKey) Then Return
            br = CType(m_SoftTabTitle(pageKey)(0), tbWebBrowserEx)
            browserState = CStr(m_SoftTabTitle(Me.pnlMain.SelectedPage.Name)(1))
            ' Pages load lazily: the stored URL is fetched only on the first selection. The flag
            ' is set to "1" before navigating, so later selections never reload the page or record
            ' a function mapping again.
            If browserState = "0" Then
                If pageKey = m_DefaultPageKey Then
                    FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.OpenMainPage)
                ElseIf pageKey = m_NewDefaultPageKey Then
                    FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.OpenPlayerPage)
                End If
                Me.m_SoftTabTitle(Me.pnlMain.SelectedPage.Name)(1) = "1"
                br.Navigate(br.Tag)
            End If

            '命令按钮状态
            upDateWebCmdButtons(br)
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        ' Runs after the base interface setup so that the panel text comes from the language
        ' resource.
        Me.SetControlText(pnlMain, Language.GetString("Software&GameDefaultPageTitle"))
    End Sub

    ''' <summary>
    ''' Returns an empty string when no element has the given id.
    ''' </summary>
    Private Function GetElementInnerTextById(ByVal hDoc As HtmlDocument, ByVal id As String) As Object
        Dim ele As HtmlElement
        Dim strText As String = ""
        ele = hDoc.GetElementById(id)
        If Not ele Is Nothing Then
            strText = ele.InnerText
        End If
        Return strText
    End Function

    Private Function GetDownloadObject(ByVal br As tbWebBrowserEx) As MultiThreadDownloadItemInfo
        Dim doc As HtmlDocument
        Dim info As MultiThreadDownloadItemInfo
        info = New MultiThreadDownloadItemInfo
        ' The page URL is the fallback source. It is replaced below when the page has an
        ' installFile element with a downurl attribute.
        info.SourceUrl = br.Url.ToString
        doc = br.Document
        If Not doc Is Nothing Then
            Try
                If Not doc.GetElementById("mainclassification") Is Nothing Then
                    info.Category = doc.GetElementById("mainclassification").GetAttribute("value")
                End If
                If Not doc.GetElementById("game-version") Is Nothing Then
                    info.Version = doc.GetElementById("game-version").GetAttribute("value")
                End If
                If Not doc.GetElementById("installFile") Is Nothing Then
                    info.SourceUrl = doc.GetElementById("installFile").GetAttribute("downurl")
                End If
                If Not doc.GetElementById("game-developer") Is Nothing Then
                    info.Developer = doc.GetElementById("game-developer").InnerText
                End If
                ' Runs after mainclassification, so when both elements exist this attribute's
                ' value replaces Category.
                If Not doc.GetElementById("item-info") Is Nothing Then
                    info.Category = doc.GetElementById("item-info").GetAttribute("游戏人数")
                End If
                If Not doc.GetElementById("game-size") Is Nothing Then
                    Dim s As String = doc.GetElementById("game-size").GetAttribute("value")
                    If CoreFoundation.Utility.SafeGetLength(s.Trim) > 0 Then
                        ' A non-numeric size makes Long.Parse throw. The handler below swallows
                        ' it, which keeps the fields already filled and leaves Size at its
                        ' default, e.g. a size of "12ab" still keeps Version and Developer.
                        info.Size = Long.Parse(s)
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        Return info
    End Function

    Private Function NavToUrl(ByVal url As String, ByVal enterPage As String, Optional ByVal showLoadingWait As Boolean = False, Optional ByVal selectTab As Boolean = True, Optional ByVal showNavigateErrorPage As Boolean = True, Optional ByVal enterTabPage As String = "", Optional ByVal enterNav As Boolean = True, Optional ByVal CurrentSelect As Boolean = False) As tbWebBrowser
        Dim time As tbWebBrowserEx = Nothing
        Try
            ' Reuses a live browser for an existing key, selecting and navigating it as the flags
            ' ask. A disposed or missing browser has its stale entry removed, and a new tab is
            ' then built under the same key.
            If Me.m_SoftTabTitle.ContainsKey(enterTabPage) Then
                time = CType(Me.m_SoftTabTitle(enterTabPage)(0), tbWebBrowserEx)
                If Not time Is Nothing AndAlso Not time.IsDisposed Then
                    If selectTab Then
                        Me.pnlMain.SelectedPage = pnlMain.Pages(enterTabPage)
                        Application.DoEvents()
                    End If
                    If enterNav Then
                        time.Navigate(url)
                    End If
                    Return time
                End If
                Me.m_SoftTabTitle.Remove(enterTabPage)
                time = New tbWebBrowserEx
            End If
            If time Is Nothing Then
                time = New tbWebBrowserEx
            End If
            time.IsUseCoreServer = True
            time.ShowLoadingWait = False
            time.Dock = DockStyle.Fill
            Me.SetURL(time, url)
            time.Tag = url
            ' An empty key gets a fresh 32-character hex GUID, so every unnamed call creates a new
            ' tab.
            If CoreFoundation.Utility.SafeGetLength(enterTabPage) = 0 Then
                enterTabPage = System.Guid.NewGuid.ToString("N")
            End If
            ' Stored as "0" so that the first selection of the tab performs the navigation to Tag.
            Me.m_SoftTabTitle.Add(enterTabPage, New Object() {time, "0"})
            Dim page As New tbTabPanelPage(enterTabPage, enterPage, time, showLoadingWait)
            ' With CurrentSelect the page is inserted first. Otherwise it is appended to the end.
            If Not CurrentSelect Then
                Me.pnlMain.Pages.Add(page)
            Else
                Me.pnlMain.Pages.Insert(page, 0)
            End If

            ' Each handler is removed before it is added so that the browser holds exactly one
            ' subscription to each event.
            RemoveHandler time.ProgressChanged, AddressOf Me.WebBrowser_ProgressChanged
            AddHandler time.ProgressChanged, AddressOf Me.WebBrowser_ProgressChanged
            RemoveHandler time.DocumentCompleted, AddressOf Me.WebBrowser_DocumentCompleted
            AddHandler time.DocumentCompleted, AddressOf Me.WebBrowser_DocumentCompleted
            RemoveHandler time.Navigating, AddressOf Me.WebBrowser_Navigating
            AddHandler time.Navigating, AddressOf Me.WebBrowser_Navigating
            RemoveHandler time.Navigated, AddressOf Me.WebBrowser_Navigated
            AddHandler time.Navigated, AddressOf Me.WebBrowser_Navigated
            RemoveHandler time.NewWindow3, AddressOf Me.HandleNavigate
            AddHandler time.NewWindow3, AddressOf Me.HandleNavigate
            time.ShowNavigateErrorPage = showNavigateErrorPage
            Try
                ' CurrentSelect forces the selection even when selectTab is False.
                If CurrentSelect OrElse selectTab Then
                    Me.pnlMain.SelectedPage = pnlMain.Pages(enterTabPage)
                    Application.DoEvents()
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' Is Nothing if an exception occurs before a browser is assigned. Otherwise it is the
        ' reused or new browser.
        Return time
    End Function

    Private Function IsUserLogined() As Boolean
        Dim isLogined As Boolean = False
        Dim service As IPluginLogin
        service = CType(Me.m_app.GetService(GetType(IPluginLogin)), IPluginLogin)
        ' The login prompt appears only when the user is not already logged in. IsLogin is then
        ' checked again to report the result.
        If Not service.IsLogin Then
            service.Login()
        End If
        If service.IsLogin Then
            isLogined = True
        End If
        Return isLogined
    End Function

    ''' <summary>
    ''' Returns "1" if the last connected device's name contains "appstore", "2" if it contains only
    ''' "store", and an empty string otherwise, when no device is connected or when any call throws.
    ''' </summary>
    Private Function GetAppstoreUuid() As String
        Dim deviceType As String
        Dim deviceManager As IMobileDeviceManager
        Dim loopCount As Integer
        Dim name As String
        deviceManager = CType(Me.m_app.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        deviceType = ""
        Try
            If deviceManager.ConnectedDevices.Count > 0 Then
                name = deviceManager.ConnectedDevices(deviceManager.ConnectedDevices.Count - 1).Name.ToLower
                loopCount = 0
                ' Polls at most 10 times at 0.1-second intervals, about one second in total, for
                ' the device name to become non-empty.
                While String.IsNullOrEmpty(name) AndAlso loopCount < 10
                    CoreFoundation.Utility.WaitSeconds(0.1)
                    loopCount += 1
                    name = deviceManager.ConnectedDevices(deviceManager.ConnectedDevices.Count - 1).Name.ToLower
                End While
                ' The "appstore" check must come first, because any name with "appstore" also
                ' contains "store" and would otherwise get "2".
                If name.IndexOf("appstore") >= 0 Then
                    deviceType = "1"
                ElseIf name.IndexOf("store") >= 0 Then
                    deviceType = "2"
                End If
            End If
        Catch ex As Exception
        End Try
        Return deviceType
    End Function

    Private Function GetMessage() As String
        Dim deviceManager As IMobileDeviceManager
        Dim sb As StringBuilder
        deviceManager = CType(Me.m_app.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        sb = New StringBuilder
        If Not deviceManager Is Nothing AndAlso Not deviceManager.ConnectedDevices Is Nothing Then
            ' Devices without an identifier are skipped. The first device counted adds its name,
            ' and each later one adds its product type in the labeled format.
            For Each device As iPhoneDevice In deviceManager.ConnectedDevices
                If Not String.IsNullOrEmpty(device.Identifier) Then
                    If sb.Length <= 0 Then
                        sb.Append(device.Name.ToString())
                    Else
                        sb.AppendFormat("机型: {0} ", device.ProductType.ToString())
                    End If
                End If
            Next
        End If
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Finds the page of a browser by reference equality against the stored entries. This works
    ''' because each page is named after its key.
    ''' </summary>
    Private Function GetNoActiveTab(ByVal br As tbWebBrowserEx) As tbTabPanelPage
        Dim pageKey As String
        Dim returnPage As tbTabPanelPage
        returnPage = Nothing
        pageKey = ""
        If Not m_SoftTabTitle Is Nothing Then
            ' The key whose entry holds this browser. Returns Nothing when no key does.
            For Each loopPageKey As String In m_SoftTabTitle.Keys
                If m_SoftTabTitle(loopPageKey)(0) Is br Then
                    pageKey = loopPageKey
                    Exit For
                End If
            Next
        End If
        If CoreFoundation.Utility.SafeGetLength(pageKey) > 0 Then
            returnPage = Me.pnlMain.Pages(pageKey)
        End If
        Return returnPage
    End Function

    Private Sub upDateWebCmdButtons(ByVal br As tbWebBrowserEx)
        ' A Nothing browser leaves both buttons unchanged. Otherwise they follow the browser's
        ' current forward and back history.
        If Not br Is Nothing Then
            pnlMain.tbBarWebButtonsNextEnable = br.CanGoForward
            pnlMain.tbBarWebButtonsPreviousEnable = br.CanGoBack
        End If
    End Sub

End Class
End Namespace
