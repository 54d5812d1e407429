Imports System.Web
Namespace quameVik
Public Class frmFeedback

    Private fbUrl As String
    Private fbSearchUrl As String

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.ShowInTaskbar = False
        Me.tbShowTitleOnForm = True
        Me.CanResize = False
        Me.btn_minimize.Visible = False
        Me.btn_normal.Visible = False
        Me.wbNavigate.ShowProgress = False

        Dim fb As quameVik.CoreFoundation.MEMORY_INFO = Nothing
        quameVik.CoreFoundation.Utility.GlobalMemoryStatus(fb)
        ' The encrypted text is URL-encoded so it can be carried as a query value in the page
        ' address.
        Dim u As String = HttpUtility.UrlEncode(CoreFoundation.Utility.EncryptDES(CoreFoundation.Common.GetSoftVersion() & "|" & CoreFoundation.Common.GetOsType() & "|" & CoreFoundation.Utility.FormatFileSize(fb.dwTotalPhys) & "M|" & CoreFoundation.Utility.FormatFileSize(fb.dwTotalPhys) & "M", CoreFoundation.Utility.KeyArray(CoreFoundation.Utility.KeyToken), CoreFoundation.Utility.KeyArray(CoreFoundation.Utility.KeyToken)))
        ' The format string gets language name, key token, encrypted payload and post URL as
        ' placeholders 0 to 3, in that order.
        fbSearchUrl = String.Format(fbUrl, Language.CurrentLanguage.LangName, CoreFoundation.Utility.KeyToken, u, IIf(CoreFoundation.Common.RunInChina, My.Strings.fbPostUrlCN, My.Strings.fbPostUrlEn))
        If CoreFoundation.Common.RunInChina Then
            wbNavigate.LoadingGif = My.Resources.gif_loading_24
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        ' The title is looked up through the current language here rather than kept from the
        ' designer.
        Me.Text = Language.GetString(My.Strings.frmFeedback)
    End Sub

    Private Sub tbToolBar_tbRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        wbNavigate.Navigate(fbSearchUrl)
    End Sub

    Private Sub wbNavigate_NewWindow3(ByVal sender As Components.tbWebBrowserEx, ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Handles wbNavigate.NewWindow3
        If Not String.IsNullOrEmpty(bstrUrl) Then
            CoreFoundation.Common.OpenExplorer(bstrUrl)
            ' Cancelling stops the embedded browser from opening its own window once the link has
            ' gone to the system browser. An empty URL is not cancelled, so the browser's default
            ' handling still applies.
            Cancel = True
        End If
    End Sub

End Class
End Namespace
