Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    Private dicBrowser As Dictionary(Of String, tbWebBrowserEx)
    Dim isse As Boolean
    Dim _cstrFirstURL As String
    Dim _cstrFailHTML As String
    Dim _cBrowser As tbWebBrowserEx

#Region "Function For Control"
    Private Sub DealEncryptedUrl(ByVal strUrl As String)
        Dim blnFlag As Boolean
        Dim strTitle As String
        Dim strMode As String
        Dim strContent As String
        Dim strSize As String
        Dim strId As String
        Dim strExtra As String
        Dim strType As String
        Try
            Dim strTarget As String = Utility.GetParamValueFromQuery("", strUrl, "", True)
            strTitle = Utility.GetParamValueFromQuery("", strUrl, "", True)
            strType = Utility.GetParamValueFromQuery("", strUrl, "", True)
            strId = Utility.GetParamValueFromQuery("", strUrl, "", True)
            strSize = Utility.GetParamValueFromQuery("", strUrl, "", True)
            strExtra = String.Empty
            blnFlag = False
            strContent = Utility.GetContentStringFromUrl(strTarget, System.Text.Encoding.UTF8)
            If strContent.Length = 0 Then
                Common.LogException("" & strTarget)
                tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            strContent = Common.DecryptDES(strContent, "<DES_KEY>", "<DES_IV>")
            strTarget = Utility.GetParamValueFromQuery("", strContent, "")
            strExtra = Utility.GetParamValueFromQuery("", strContent, "")
            strMode = Utility.GetParamValueFromQuery("", strContent, "")
            If strMode.ToLower() = "" Then
                blnFlag = True
            End If
            Me.dealFirstURL(strTarget, strTitle, strType, strId, strSize, strExtra, blnFlag)
        Catch ex As Exception
            Common.LogException(ex.ToString(), "")
        End Try
    End Sub

    Private Sub dicBrowser_WebBrowserNavigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        Me.mPanelTab.WebNextEnabled = Me._cBrowser.CanGoForward
        Me.mPanelTab.WebPreviousEnabled = Me._cBrowser.CanGoBack
    End Sub

    Private Sub dicBrowser_WebBrowserNavigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        Dim strURL As String = ""
        Try
            strURL = e.Url.ToString()
            If strURL.EndsWith("#no_history") Then
                Me.dealFirstURL(strURL, "", "", "", "", "", False)
                e.Cancel = True
                Exit Sub
            End If

            If Not String.IsNullOrEmpty(e.Url.Query) AndAlso e.Url.Query.IndexOf("/AppStore2/GetAppStat") >= 0 Then
                Me.ShowWaitCursor(e.Url.OriginalString)
                e.Cancel = True
                Exit Sub
            End If

            If strURL.StartsWith("http://AppStoreClient/Detail.aspx", StringComparison.OrdinalIgnoreCase) Then
                Dim strurl2 As String = strURL
                Dim pkg As New PackageInfo()
                pkg.ItemId = Utility.GetParamValueFromQuery("id", strurl2)
                pkg.Name = ParseString("name", strurl2)
                pkg.PackageSize = Long.Parse(ParseString("sizebytes", strurl2))
                CoreUpdateHelper.Instance().DownloadAppleSoft(pkg)
                e.Cancel = True
                Exit Sub
            End If

            If strURL.StartsWith("http://AppStoreClient/ViewAll.aspx", StringComparison.OrdinalIgnoreCase) Then
                Me.Download(strURL)
                e.Cancel = True
                Exit Sub
            End If

            If strURL.StartsWith("http://AppStoreClient/AllView.aspx", StringComparison.OrdinalIgnoreCase) Then
                Me.ShowAppAllView(strURL)
                e.Cancel = True
                Exit Sub
            End If

            If strURL.StartsWith("http://appstoreClient/Wallpaper.aspx", StringComparison.OrdinalIgnoreCase) Then
                Me.ShowWallpaper(strURL, e.Url.ToString())
                e.Cancel = True
                Exit Sub
            End If

            If strURL.StartsWith("http://deviceclient/device.aspx", StringComparison.OrdinalIgnoreCase) Then
                Dim strName As String = Utility.GetParamValueFromQuery("name", strURL)
                Me.txtSearch.Text = strName
                Me.ViewSite()
                e.Cancel = True
                Exit Sub
            End If

            If strURL.ToLower().IndexOf("itms://") >= 0 Then
                If Common.CheckiTunesInstall() Then
                    Common.OpenExplorer(strURL)
                Else
                    Try
                        CType(sender, tbWebBrowser).Document.InvokeScript("ShowiTunesTips", New Object() {"itms://"})
                    Catch ex As Exception

                    End Try
                End If
                e.Cancel = True
                Exit Sub
            End If
            If strURL.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then
                e.Cancel = True
                Exit Sub
            End If
            If strURL.StartsWith("http://www.apple.com/", StringComparison.OrdinalIgnoreCase) Then
                Common.OpenExplorer(strURL.Replace("http://www.apple.com/", ""))
                e.Cancel = True
                Exit Sub
            End If
            If strURL.IndexOf("ftp://") >= 0 Then
                If Common.NetworkIsAvailable() Then
                    Common.OpenExplorer("http://www.apple.com/downloads/")
                Else
                    Common.OpenExplorer("http://www.apple.com")
                End If
                e.Cancel = True
                Exit Sub
            End If
            If e.Url.ToString().ToLower().Contains("http://localhost/") Then
                e.Cancel = True
                Dim tmpWebBrowser As tbWebBrowser = CType(sender, tbWebBrowser)
                tmpWebBrowser.Navigate(tmpWebBrowser.Name)
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub dicBrowser_WebBrowserNavigateError(ByVal sender As Object, ByVal e As Welmero.Components.WebBrowserNavigateErrorEventArgs)
        Dim strGifFile As String
        Dim wb As tbWebBrowser
        Dim strLang As String
        Dim strStyle As String
        Dim strScript As String

        wb = CType(sender, tbWebBrowser)
        strGifFile = Path.Combine(Common.PrefixPath, "welcome_error_ext.html")
        If Not File.Exists(strGifFile) Then
            My.Resources.welcome_gif_error.Save(strGifFile)
        End If
        If String.IsNullOrEmpty(e.Url) Then
            Exit Sub
        End If
        wb.Url = New Uri(e.Url)
        If String.IsNullOrEmpty(Me._cstrFailHTML) Then
            Me._cstrFailHTML = My.Resources.welcome_htm_error.Replace("%%WELCOME_GIF%%", strGifFile).Replace("%%GIF%%", "GIFFILE")
            Me._cstrFailHTML = Me._cstrFailHTML.Replace("Your network appears to be disabled. Please connect your device to the Internet and try again.", Language.GetString("device.site.error"))
            strLang = String.Format("lang='{0}'", Language.CurrentLanguage.LangName)
            strStyle = String.Format("", Language.CurrentLanguage.LangName)
            strScript = ""
            Dim strTitle As String = ""
            Me._cstrFailHTML = Me._cstrFailHTML.Replace("%%ERROR_TIPS%%", String.Format(Language.GetString(""), strLang, strStyle, strScript, strTitle))
        End If
        wb.DocumentText = Me._cstrFailHTML
    End Sub

    Private Sub SetFirstUrl(ByVal sender As Welmero.Components.tbWebBrowserEx, ByRef ppDisp As Object, ByRef cancel As Boolean, ByVal flags As UInteger, ByVal urlContext As String, ByVal url As String)
        If Not String.IsNullOrEmpty(url) Then
            Me.LoadURL(url)
            cancel = True
        End If
    End Sub

    Private Sub tvwDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        Dim strSite As String = Me.tvwDevice.SelectedNode.Name
        Dim wb As tbWebBrowser = Me.dicBrowser(strSite)
        If strSite = "!设备管理器" AndAlso Me.isse Then
            Me.pnlSearch.BringToFront()
            Exit Sub
        End If
        If strSite <> "!设备管理器" Then
            wb.BringToFront()
        Else
            Me.pnlDevice.BringToFront()
        End If
        If wb.Tag Is Nothing Then
            wb.Tag = strSite
            If String.IsNullOrEmpty(Me._cstrFirstURL) Then
                wb.Navigate(wb.Name)
            Else
                wb.Navigate(Me._cstrFirstURL)
                Me._cstrFirstURL = String.Empty
            End If
        End If
    End Sub

    Private Sub tvwDevice_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.tvwDevice.SelectedNode Is Nothing Then
            Me.tvwDevice.SelectedNode = Me.tvwDevice.Nodes("!设备管理器")
        End If
    End Sub

    Public Sub SelectSite(ByVal strSiteName As String, Optional ByVal strUrl As String = "")
        Try
            Me._cstrFirstURL = strUrl
            Dim tn As tbTreeNode = Me.tvwDevice.Nodes(strSiteName)
            If tn Is Nothing Then
                Exit Sub
            End If
            If String.IsNullOrEmpty(strUrl) Then
                Me.tvwDevice.SelectedNode = tn
                Exit Sub
            End If
            If Me.tvwDevice.SelectedNode Is Nothing OrElse Me.tvwDevice.SelectedNode.Name <> tn.Name Then
                Me.tvwDevice.SelectedNode = tn
            Else
                Me._cstrFirstURL = String.Empty
                Dim wb As tbWebBrowser = Me.dicBrowser(strSiteName)
                wb.Navigate(strUrl)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "tbTabPanel Function"
    Private Sub mPanelTab_WebHome(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPanelTab.WebHome
        Me._cBrowser.Navigate(Me._cBrowser.Name)
    End Sub

    Private Sub mPanelTab_WebNext(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPanelTab.WebNext
        Me._cBrowser.GoForward()
    End Sub

    Private Sub mPanelTab_WebPrevious(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPanelTab.WebPrevious
        Me._cBrowser.GoBack()
    End Sub

    Private Sub mPanelTab_WebRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPanelTab.WebRefresh
        Me._cBrowser.Navigate(Me._cBrowser.Url.ToString())
    End Sub

#End Region

    Private Sub Download(ByVal strUrl As String)
        Dim dl As MultiThreadDownloadItemInfo
        Dim strImagePath As String
        If String.IsNullOrEmpty(strUrl) Then
            Exit Sub
        End If
        dl = New MultiThreadDownloadItemInfo()
        dl.Url = ParseString("", strUrl)
        dl.Name = Me.ParseString(dl.Url)
        strImagePath = Utility.BytesToHexStr(Utility.MD5(ParseString("", strUrl)))
        Dim strFolder As String = Path.Combine(IniSetting.GetDownloadWallpaperFolder(), strImagePath, "")
        Folder.CheckFolder(strFolder)
        dl.Folder = strFolder
        Dim strExtension As String = Path.GetExtension(dl.Name)
        If strExtension = ".mp3" Then
            dl.Type = ResourceType.RingTone
        Else
            dl.Type = ResourceType.Image
        End If
        dl.Identifier = strImagePath
        dl.ResourceClass = ResourceClass.Wallpaper
        dl.Index = Utility.GetParamValueFromQuery("index", strUrl)
        mDownload.NewTask(dl)
    End Sub
End Class
End Namespace
