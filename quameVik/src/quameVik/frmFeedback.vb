' Sets up a fixed-size, non-minimizable feedback window whose embedded browser shows a feedback
' page. InitControls builds the page address once. It joins version, OS type and memory size with
' pipes, DES-encrypts the result, URL-encodes it, and fills a format template with it. The refresh
' handler loads that address, and popup links open in the external browser.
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

        Dim fb As Welmero.CoreFoundation.MEMORY_INFO = Nothing
        Welmero.CoreFoundation.Utility.GlobalMemoryStatus(fb)
        ' The encrypted payload is URL-encoded so it fits into the address as a single query
        ' value.
        Dim u As String = HttpUtility.UrlEncode(Welmero.CoreFoundation.Utility.EncryptDES(Welmero.CoreFoundation.Common.GetSoftVersion() & "|" & Welmero.CoreFoundation.Common.GetOsType() & "|" & Welmero.CoreFoundation.Utility.FormatFileSize(fb.dwTotalPhys) & "M|" & Welmero.CoreFoundation.Utility.FormatFileSize(fb.dwTotalPhys) & "M", Welmero.CoreFoundation.Utility.KeyArray(Welmero.CoreFoundation.Utility.KeyToken), Welmero.CoreFoundation.Utility.KeyArray(Welmero.CoreFoundation.Utility.KeyToken)))
        ' The placeholders are filled in this order: language name, key token, encoded payload,
        ' and the post address chosen by RunInChina.
        fbSearchUrl = String.Format(fbUrl, Language.CurrentLanguage.LangName, Welmero.CoreFoundation.Utility.KeyToken, u, IIf(Welmero.CoreFoundation.Common.RunInChina, My.Resources.Strings.fbPostUrlCN, My.Resources.Strings.fbPostUrlEn))
        If Welmero.CoreFoundation.Common.RunInChina Then
            wbNavigate.LoadingGif = My.Resources.gif_loading_24
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString(My.Resources.Strings.frmFeedback)
    End Sub

    Private Sub tbToolBar_tbRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the address built in InitControls, so that method must have run first.
        wbNavigate.Navigate(fbSearchUrl)
    End Sub

    Private Sub wbNavigate_NewWindow3(ByVal sender As Welmero.Components.tbWebBrowserEx, ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Handles wbNavigate.NewWindow3
        If Not String.IsNullOrEmpty(bstrUrl) Then
            Welmero.CoreFoundation.Common.OpenExplorer(bstrUrl)
            ' Cancelling stops the embedded browser from opening its own window. An empty URL
            ' skips this and keeps the default behavior.
            Cancel = True
        End If
    End Sub

End Class
End Namespace
