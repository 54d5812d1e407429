Imports Welmero.CoreFoundation
Imports System.Web.Services
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Welmero.Utilities
Imports Welmero.AppUnion.Components
Imports Welmero.AppUnion.CustomComponents
Imports PkgInstaller
Imports System.Data.SQLite
Imports System.Net
Imports System.Web


Namespace Welmero.AppUnion
Partial Public Class SoftwareForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private AppContainer As Welmero.Components.IApplication

    Private TabPage_PageParaMapping As Dictionary(Of String, Object())

    Private mCurrentPageKey As String

    Private webBrowserSettings As System.Collections.Generic.Dictionary(Of String, String)

    Private Function OpenWelmeRoTuiPage(Optional ByVal ForceOpen As Boolean = False) As Boolean
        Dim result As Boolean = False
        Dim clientId As String = GetClientId()
        If ForceOpen Then
            NavToUrl(String.Format(WebUrl.WelmeroTuiUrl, clientId, Common.GetSoftVersion(), GetCurrentTranslation(Language.CurrentLanguage)), Language.GetString("Software_Page_WelmeroTui"), False, False, True, mCurrentPageKey, True, False)
            Return True
        End If
        Dim pageUrl As String = String.Format(WebUrl.WelmeroTuiUrl, clientId, Common.GetSoftVersion(), GetCurrentTranslation(Language.CurrentLanguage))
        If TabPage_PageParaMapping.ContainsKey(mCurrentPageKey) Then
            If TabPage_PageParaMapping(mCurrentPageKey).Length > 0 Then
                If Not TabPage_PageParaMapping(mCurrentPageKey)(0).URL Is Nothing AndAlso pageUrl <> TabPage_PageParaMapping(mCurrentPageKey)(0).URL Then
                    TabPage_PageParaMapping(mCurrentPageKey)(0).URL = pageUrl
                    NavToUrl(pageUrl, Language.GetString("Software_Page_WelmeroTui"), False, False, True, mCurrentPageKey, True, False)
                    result = True
                End If
            End If
        End If
        Return result
    End Function

    Private Function isActivePageByKey(ByVal pagekey As String) As Boolean
        Dim result As Boolean = False
        Dim para As WebPagePara
        Dim node As Welmero.Components.tbTreeNode = Me.AppContainer.MainTreeView.Nodes("").ChildNodes(pagekey)
        If node IsNot Nothing AndAlso node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is WebPagePara Then
            para = CType(node.Tag, WebPagePara)
        Else
            Return result
        End If
        If para IsNot Nothing Then
            If TabPage_PageParaMapping.ContainsKey(para.PageKey) Then
                If TabPage_PageParaMapping(para.PageKey).Length > 0 Then
                    If Not TabPage_PageParaMapping(para.PageKey)(0).URL Is Nothing AndAlso para.URL <> TabPage_PageParaMapping(para.PageKey)(0).URL Then
                        TabPage_PageParaMapping(para.PageKey)(0).URL = para.URL
                        NavToUrl(para.URL, para.Title, False, False, True, para.PageKey, True, False)
                        result = True
                    End If
                End If
            End If
        End If
        Return result
    End Function

    Private Sub OpenWelmeRoTuiPageZXZ()
        Try
            Dim dev As Welmero.Device.MobileDeviceManager = CType(CType(Me.AppContainer, IServiceProvider).GetService(GetType(Welmero.Device.MobileDeviceManager)), Welmero.Device.MobileDeviceManager)
            If dev.ConnectedDevices.Count = 0 Then
                MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim deviceNode As Welmero.Components.tbTreeNode
            For Each phone As Welmero.Device.iPhoneDevice In dev.ConnectedDevices
                Dim devicesNode As Welmero.Components.tbTreeNode = Me.AppContainer.MainTreeView.Nodes("")
                Dim productNode As Welmero.Components.tbTreeNode = devicesNode.ChildNodes(phone.ProductType)
                If productNode Is Nothing Then Continue For
                deviceNode = productNode.ChildNodes(phone.Identifier & "")
                If deviceNode IsNot Nothing Then
                    Me.AppContainer.MainTreeView.SelectedNode = deviceNode
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub


#Region " HandleNavigate "
    Private Sub HandleNavigate(ByVal sender As Welmero.Components.tbWebBrowserEx, ByRef e As Object, ByRef UseEventCancel As Boolean, ByVal Flags As UInt32, ByVal targetFrameName As String, ByVal URL As String)
        Dim issubcribe As Boolean = False
        Dim token As String = ""
        Dim browser As Welmero.Components.tbWebBrowserEx = sender
        Dim referrer As String = String.Empty
        If browser.Url IsNot Nothing Then
            referrer = browser.Url.ToString()
        End If
        Dim cookie As String = String.Empty
        If browser.Document IsNot Nothing Then
            cookie = browser.Document.Cookie
        End If
        If Me.webBrowserSettings.ContainsKey(browser.Name) Then
            Dim fsetting() As String = webBrowserSettings(sender.Name).Split("|"c)
            If fsetting IsNot Nothing AndAlso fsetting.Length = 2 Then
                issubcribe = String.Compare(fsetting(0), "True", True) = 0
                token = fsetting(1)
            End If
        End If

        Dim lowerUrl As String = URL.ToLower()
        If (Not lowerUrl.Contains("?") AndAlso lowerUrl.EndsWith(".ipa")) OrElse lowerUrl.EndsWith(".deb") _
            OrElse Not (lowerUrl.IndexOf("syncapp.example") <= 0 AndAlso lowerUrl.IndexOf("freehao123.com") <= 0) Then
            Dim task As MultiThreadDownloadItemInfo = Common.GetTaskFromString(URL, issubcribe, token, cookie, referrer, False)
            CheckDownloadClass.NewTask(False, CType(CType(AppContainer, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload), task, "")
            UseEventCancel = True
        ElseIf lowerUrl.IndexOf("javascript:") >= 0 Then
            UseEventCancel = True
        ElseIf Utility.CheckIfAdvertisementSite(lowerUrl, CoreDownloadHelper.Instance(AppContainer).AdvertisementSites) Then
            UseEventCancel = True
        ElseIf lowerUrl.Contains(WebUrl.ShowInIEPara) Then
            Dim explorerPath As String = ""
            If lowerUrl.StartsWith(WebUrl.ShowInIEPara) Then
                explorerPath = URL.Replace(WebUrl.ShowInIEPara, "")
            Else
                explorerPath = "http://" & URL
            End If
            Common.OpenExplorer(explorerPath)
            UseEventCancel = True
        ElseIf lowerUrl <> "" AndAlso lowerUrl <> "about:blank" Then
            Dim bw As Welmero.Components.tbWebBrowser = Me.NavToUrl(URL, Language.GetString(""), True, True, False, URL, True, False)
            If Me.webBrowserSettings.ContainsKey(bw.Name) Then
                webBrowserSettings(bw.Name) = String.Format("{0}|{1}", issubcribe, token)
            Else
                webBrowserSettings.Add(bw.Name, String.Format("{0}|{1}", issubcribe, token))
            End If
            bw.Focus()
            UseEventCancel = True
        End If
    End Sub
#End Region

End Class
End Namespace
