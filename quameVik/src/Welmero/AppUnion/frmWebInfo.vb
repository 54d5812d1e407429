' Hosts a web browser in a skinned form that opens a given address once the form is shown, sized
' by a WebStyle preset. While the user browses, the Navigating handler intercepts certain
' addresses. A desktop-call script link is passed to the PluginWebSite service and the form is
' minimized. A close-marker address closes the form, and profile or step-2 pages resize it. On
' closing, the page cookies go to the PluginLogin service, which then refreshes the user info.
Imports Welmero.Components
Imports Welmero.Utilities
Imports Welmero.Components.FormSkin
Imports System.Web
Imports System.Drawing.Design
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class frmWebInfo
    Inherits tbBaseGuiForm
    Private strWebUrl As String
    Private mApplication As IApplication

    Public Sub New(ByVal application As IApplication, ByVal style As WebStyle, ByVal url As String, ByVal title As String)
        InitializeComponent()
        mApplication = application
        Language = application.Language
        strWebUrl = url
        Me.Text = title
        Me.Size = GetWebFormSize(style)
        ' Loading is deferred to the first Shown event, so the browser starts only after the form
        ' is displayed.
        AddHandler Me.Shown, AddressOf OngotoWebload
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
    End Sub

    Private Sub OngotoWebload(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.webShowInfo.Navigate(strWebUrl)
    End Sub

    Private Sub webShowInfo_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webShowInfo.Navigating
        Dim strNavToUrl As String = ""

        ' Lowercased so all prefix and marker matches below ignore case, which also means the text
        ' forwarded at the plugin call is lowercase.
        strNavToUrl = e.Url.ToString().ToLower()

        If strNavToUrl.IndexOf("javascript:window.external.calldesktoptodo(") >= 0 Then
            Me.WindowState = FormWindowState.Minimized

            Dim pluginLoginSvc As PluginWebSite = CType(CType(Me.mApplication, IServiceProvider).GetService(GetType(PluginWebSite)), PluginWebSite)
            If Not pluginLoginSvc Is Nothing Then
                ' Everything after the prefix is passed on, including any closing parenthesis.
                pluginLoginSvc.NavigateInTonbutui(strNavToUrl.Replace("javascript:window.external.calldesktoptodo(", ""))
            End If

            ' Cancelled so the browser never runs the script address itself.
            e.Cancel = True

        ElseIf strNavToUrl.IndexOf(WebUrl.ParaLoginClose) >= 0 Then
            e.Cancel = True

            Me.Close()

        ElseIf strNavToUrl.IndexOf(WebUrl.ProfileUrl) >= 0 Then
            'user页面
            Me.Size = GetWebFormSize(WebStyle.Profile)

        ElseIf strNavToUrl.IndexOf(WebUrl.Setp2Url) >= 0 Then
            Me.Size = GetWebFormSize(WebStyle.Step2)
        End If
    End Sub

    Private Sub SaveCookieAfterClose()
        Dim pluginLoginSvc As PluginLogin

        ' No service is touched when nothing has loaded or the page has no cookie.
        If Not Me.webShowInfo.Document Is Nothing Then
            If Not Me.webShowInfo.Document.Cookie Is Nothing Then
                pluginLoginSvc = CType(CType(Me.mApplication, IServiceProvider).GetService(GetType(PluginLogin)), PluginLogin)
                pluginLoginSvc.SaveCookies(Me.webShowInfo.Document.Cookie)
                pluginLoginSvc.GetUserInfo()
            End If
        End If
    End Sub

    Private Function GetWebFormSize(ByVal webStyle As WebStyle) As Size
        Dim webSize As Size

        Select Case webStyle
            Case WebStyle.Step2
                webSize = New Size(750, 620)
            Case WebStyle.Profile
                webSize = New Size(800, 530)

            Case WebStyle.Register
                webSize = New Size(540, 450)

            Case WebStyle.SendPass
                webSize = New Size(510, 420)

            ' Any other style returns Size's default of zero width and height.
            Case Else

        End Select

        Return webSize
    End Function

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)

        ' Runs regardless of the cancel flag the base call may have set.
        Me.SaveCookieAfterClose()
    End Sub

    ''' <summary>Shows the page at the address (see SetDisplayUrl).</summary>
    Public Sub Navigate(ByVal url As String)
        SetDisplayUrl(url)
    End Sub

    Friend Sub SetDisplayUrl(ByVal displayUrl As String)
        ' Compared case-sensitively against the last requested address, not the current page, so a
        ' link the user followed does not prevent returning to this address.
        If Me.strWebUrl = displayUrl Then Return

        Me.strWebUrl = displayUrl
        Me.webShowInfo.Navigate(displayUrl)
    End Sub
End Class
End Namespace
