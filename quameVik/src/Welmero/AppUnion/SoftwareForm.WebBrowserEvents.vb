Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class SoftwareForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private m_UIPlatform As IApplication
    Private m_ExMessagePage As Dictionary(Of String, Object())

    Private m_SearchPageKey As String
    Private m_DownloadAppPageKey As String

    Private m_DownloadNewAppPage As Dictionary(Of String, String)

    Private Sub WebBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        Dim blnNewApp As Boolean
        Dim strCurrentUrl As String
        Dim strNewAppValue As String
        Dim strUrl As String
        Dim wb As tbWebBrowserEx
        Dim arrValues As String()
        Dim helper As DynamicLoadTreeNodeHelper
        Dim strName As String
        Dim strNodeText As String
        Dim strNodeUrl As String
        Dim blnFromSearch As Boolean
        Dim page As tbTabPanelPage
        Dim result As NewAppTrackrDownloadPageResult
        Dim strTitle As String
        Dim strAppUrl As String
        Dim wbCurrent As tbWebBrowserEx
        Dim frmCheckCode As CheckCodeAppTrackr
        Dim itemInfo As MultiThreadDownloadItemInfo
        Dim wbNew As tbWebBrowser
        Dim strCallback As String
        Dim strPageTitle As String
        Dim strPageUrl As String
        Dim strPageName As String
        Dim pageFound As tbTabPanelPage

        Try
            wb = CType(sender, tbWebBrowserEx)
            strCurrentUrl = String.Empty
            If wb.Url IsNot Nothing Then
                strCurrentUrl = wb.Url.OriginalString
            End If
            strUrl = e.Url.ToString()
            blnNewApp = False
            strNewAppValue = ""
            If m_DownloadNewAppPage.ContainsKey(wb.Name) Then
                arrValues = m_DownloadNewAppPage(wb.Name).Split("|"c)
                If arrValues IsNot Nothing AndAlso arrValues.Length = 2 Then
                    blnNewApp = (String.Compare(arrValues(0), "True", True) = 0)
                    strNewAppValue = arrValues(1)
                End If
            End If

            If strUrl.StartsWith(WebUrl.ParaWebsiteTreeNode) Then
                Me.LoadWebsiteTreeNode(strUrl)
                e.Cancel = True
                Exit Sub
            End If

            If Utility.CheckIfAdvertisementSite(strUrl, CType(m_UIPlatform.DownloadHelper, CoreDownloadHelper).AdvertisementSites) Then
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.Contains(WebUrl.ParaLoadFamilyStoreList) Then
                LoadFamilyStoreList(strUrl)
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaGiveRight2Store) >= 0 Then
                ShowGiveRight2Store(strUrl)
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaHomePage) >= 0 Then
                LogicHomeNavigate("")
                Exit Sub
            End If

            If strUrl.IndexOf("welmero://app/openpage?url=") >= 0 Then
                e.Cancel = True
                strNodeUrl = Utility.GetParamValueFromQuery("url", strUrl)
                helper = New DynamicLoadTreeNodeHelper(m_UIPlatform)
                strName = Utility.GetParamValueFromQuery("name", strUrl)
                strNodeText = helper.FormatDynamicNodeText(strName, strName, FunctionKey.None)
                If strNodeUrl.Length > 0 Then
                    If strName.Length = 0 Then
                        strName = strNodeUrl
                    End If
                    If strName.ToLower() <> "new" Then
                        ShowWebPage(strNodeUrl, strNodeText, False, False, False, strName, False, False)
                    Else
                        strNodeUrl = strNodeUrl & "#" & Guid.NewGuid().ToString("N")
                        ShowWebPage(strNodeUrl, strNodeText, False, False, False, strName, True, True)
                    End If
                End If
                Exit Sub
            End If

            If CBool(CheckDownloadUrlHelper.CheckDownload(m_UIPlatform, "", False, strUrl, blnNewApp, strNewAppValue, strCurrentUrl, False, "")) Then
                e.Cancel = True
                Exit Sub
            End If

            If Not String.IsNullOrEmpty(e.Url.Query) AndAlso e.Url.Query.IndexOf("q=") >= 0 Then
                blnFromSearch = False
                page = GetNoActiveTab(CType(sender, tbWebBrowserEx))
                If page IsNot Nothing AndAlso page.Text.Contains(m_SearchPageKey) Then
                    blnFromSearch = True
                End If
                strAppUrl = ""
                strTitle = ""
                result = CheckDownloadUrlHelper.NewAppTrackrDownloadPage(m_UIPlatform, e.Url.Query.TrimStart("?"c), strAppUrl, strTitle, blnFromSearch, blnNewApp, strNewAppValue, CType(sender, tbWebBrowserEx))
                If result = NewAppTrackrDownloadPageResult.ShowCheckCodeAppTrackr Then
                    wbCurrent = CType(pnlMain.SelectedPage.Tag, tbWebBrowserEx)
                    itemInfo = CType(Me.GetDownloadObject(wbCurrent), MultiThreadDownloadItemInfo)
                    frmCheckCode = New CheckCodeAppTrackr(m_UIPlatform, strAppUrl, itemInfo, "", CStr(blnNewApp))
                    frmCheckCode.ShowDialog(m_UIPlatform)
                    frmCheckCode.Dispose()
                ElseIf result = NewAppTrackrDownloadPageResult.ShowNewWebPage Then
                    wbNew = ShowWebPage(strAppUrl, strTitle, True, True, False, strAppUrl, True, False)
                    If Not m_DownloadNewAppPage.ContainsKey(wbNew.Name) Then
                        m_DownloadNewAppPage.Add(wbNew.Name, String.Format("{0}|{1}", blnNewApp, strNewAppValue))
                    Else
                        m_DownloadNewAppPage(wbNew.Name) = String.Format("{0}|{1}", blnNewApp, strNewAppValue)
                    End If
                End If
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaAppLogin) >= 0 Then
                ShowLogin(CType(sender, WebBrowser))
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaAppGetCookieInfo) >= 0 Then
                Me.SetCookieInfo(CType(sender, WebBrowser))
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaAppCheckLogin) >= 0 Then
                If Me.IsUserLogined() Then
                    strCallback = Utility.GetParamValueFromQuery("callback", strUrl)
                    If strCallback.Length > 0 Then
                        sender.ExecuteScript(strCallback)
                    End If
                End If
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.ToLower().IndexOf("welmero://app/openexplorer") >= 0 Then
                If Common.IsOpenInExplorer() Then
                    Common.OpenExplorer(strUrl)
                Else
                    Try
                        CType(sender, tbWebBrowser).Document.InvokeScript("", New Object() {""})
                    Catch ex As Exception
                    End Try
                End If
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaAppRefresh) >= 0 Then
                e.Cancel = True
                If CanRefreshPage() Then
                    RefreshPage(CType(sender, WebBrowser))
                End If
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ParaAppDownload) >= 0 Then
                e.Cancel = True
                DownloadApp(strUrl)
                Exit Sub
            End If

            If strUrl.IndexOf(WebUrl.ShowInIEPara) >= 0 Then
                Common.OpenExplorer(strUrl.Replace(WebUrl.ShowInIEPara, ""))
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf("welmero://app/newpage?") >= 0 Then
                strPageTitle = Utility.GetParamValueFromQuery("title", strUrl)
                strPageUrl = Utility.GetParamValueFromQuery("url", strUrl)
                If strPageUrl.Length > 0 Then
                    ShowWebPage(strPageUrl, strPageTitle, True, True, False, strPageUrl, True, False)
                End If
                Exit Sub
            End If

            If strUrl.IndexOf("welmero://app/selectpage?") >= 0 Then
                e.Cancel = True
                strPageName = Utility.GetParamValueFromQuery("name", strUrl)
                pageFound = Nothing
                For Each item As tbTabPanelPage In pnlMain.Pages
                    If item.Name.ToLower().StartsWith(strPageName.ToLower()) Then
                        pageFound = item
                        Exit For
                    End If
                Next
                If pageFound Is Nothing Then
                    Exit Sub
                End If
                pnlMain.SelectedPage = pageFound
                Exit Sub
            End If

            If strUrl.IndexOf("welmero://app/itunes") >= 0 Then
                If Common.IsOS64Bit() Then
                    Common.OpenExplorer(WebUrl.iTunes64DownloadUrl)
                Else
                    Common.OpenExplorer(WebUrl.iTunesDownloadUrl)
                End If
                e.Cancel = True
                Exit Sub
            End If

            If strUrl.IndexOf("welmero://app/action") >= 0 Then
                e.Cancel = True
                ProcessUrlAction()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub WebBrowser_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        Dim wb As tbWebBrowserEx

        wb = CType(sender, tbWebBrowserEx)
        If wb.Name <> Me.pnlMain.SelectedPage.Name Then
            Exit Sub
        End If

        upDateWebCmdButtons(wb)

        If m_UIPlatform.MainTreeView.SelectedNode IsNot Nothing AndAlso m_UIPlatform.MainTreeView.SelectedNode.Name = "" Then
            pnlMain.tbBarWebButtonsNextEnable = False
            pnlMain.tbBarWebButtonsPreviousEnable = False
        End If
    End Sub

    Private Sub WebBrowser_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs)
        Dim page As tbTabPanelPage

        page = GetNoActiveTab(CType(sender, tbWebBrowserEx))
        If page Is Nothing Then
            Exit Sub
        End If

        If e.MaximumProgress <= 0 Then
            page.ProgressValue = -1
        ElseIf e.CurrentProgress >= 0 Then
            page.ProgressValue = CInt(e.CurrentProgress / e.MaximumProgress * 100)
        End If
    End Sub

    Private Sub WebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim page As tbTabPanelPage

        page = GetNoActiveTab(CType(sender, tbWebBrowserEx))
        If page Is Nothing Then
            Exit Sub
        End If

        Try
            Dim wb As tbWebBrowser = CType(sender, tbWebBrowserEx)
            If wb.Document IsNot Nothing AndAlso page.CanClose Then
                If String.IsNullOrEmpty(wb.Document.Title) Then
                    page.Text = Language.GetString("")
                Else
                    page.Text = Utility.GetSubString(wb.Document.Title, 30, True)
                End If
            End If
        Catch ex As Exception
        End Try

        page.ProgressValue = -1
    End Sub

    Private Sub WebHome(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.WebHome
        Dim strPageKey As String

        strPageKey = pnlMain.SelectedPage.Name
        If m_ExMessagePage.ContainsKey(strPageKey) = False Then
            Exit Sub
        End If

        If strPageKey = m_DownloadAppPageKey AndAlso CurrentDownloadPageIsMain(False) Then
            Exit Sub
        End If

        If CheckSpecialPageHome(strPageKey) Then
            Exit Sub
        End If

        If strPageKey <> m_SearchPageKey AndAlso Me.pnlMain.SelectedIndex > 0 AndAlso Me.pnlMain.Pages.Count > 0 Then
            Me.pnlMain.SelectedIndex = 0
            Exit Sub
        End If

        If Me.m_UIPlatform.MainTreeView.SelectedNode IsNot Nothing AndAlso Me.m_UIPlatform.MainTreeView.SelectedNode.Name = "tvMain" Then
            Me.LogicHomeNavigate("")
            Exit Sub
        End If

        Call DirectCast(m_ExMessagePage(strPageKey)(0), tbWebBrowserEx).GoBack(m_ExMessagePage(strPageKey)(0).HomeUrl)
    End Sub

    Private Sub WebPrevious(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.WebPrevious
        Dim strPageKey As String

        strPageKey = pnlMain.SelectedPage.Name
        If m_ExMessagePage.ContainsKey(strPageKey) = True Then
            m_ExMessagePage(strPageKey)(0).GoBack()
        End If
    End Sub

    Private Sub WebRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.WebRefresh
        Me.RefreshCurrentPage()
    End Sub

    Private Sub WebNext(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.WebNext
        Dim strPageKey As String

        strPageKey = pnlMain.SelectedPage.Name
        If m_ExMessagePage.ContainsKey(strPageKey) = True Then
            m_ExMessagePage(strPageKey)(0).GoForward()
        End If
    End Sub

End Class
End Namespace
