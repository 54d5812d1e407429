' Shows one of two full-size panels: an introduction panel, or a notice panel whose rich text is
' loaded from resources. The constructor always starts on the introduction panel and takes its
' display language from the application object passed in. Both buttons open the same help web page
' through Common.OpenExplorer.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPhoneIntroduceForm
    Inherits Components.tbBaseGuiForm

    Private myApp As Components.IApplication = Nothing

    Public Sub New(ByVal name As String, ByVal app As Components.IApplication)
        MyBase.New()
        InitializeComponent()
        Me.Name = name
        switchView(True)
        myApp = app
        ' The app argument must not be Nothing, or reading its Language property throws a
        ' NullReferenceException.
        Me.Language = myApp.Language
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        btnNotice.tbText = Language.GetString("label13")
        btnIntroduce.tbText = Language.GetString("label12")
        Label6.Text = Language.GetString("turnOn")
        Label7.Text = Language.GetString("updateRtfNotice")
        Label8.Text = Language.GetString("turnOnDesc")
        Label9.Text = Language.GetString("turnOnDesc2")
        Label4.Text = Language.GetString("backUPdesc")
        Label5.Text = Language.GetString("backUPcontentsON")
        Label3.Text = Language.GetString("backUP")
        Label2.Text = Language.GetString("backUPappON")
        Label1.Text = Language.GetString("updateLabel1")
    End Sub

    ''' <summary>
    ''' Docks the chosen panel to fill the form and hides the other, so only one is visible. The
    ''' notice RTF is reloaded from resources every time the notice view is chosen.
    ''' </summary>
    Private Sub switchView(ByVal showIntroduce As Boolean)
        If showIntroduce Then
            Me.pnlIntroduce.Location = New Point(0, 0)
            Me.pnlIntroduce.Dock = DockStyle.Fill
            Me.pnlIntroduce.Visible = True
            Me.pnlNotic.Visible = False
        Else
            Me.rtfNotice.Rtf = My.Resources.rtfNotice
            Me.pnlNotic.Location = New Point(0, 0)
            Me.pnlNotic.Dock = DockStyle.Fill
            Me.pnlNotic.Visible = True
            Me.pnlIntroduce.Visible = False
        End If
    End Sub

    Private Sub showNotice(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotice.Click, btnIntroduce.Click
        Common.OpenExplorer(WebUrl.MainHelperUrl)
    End Sub
End Class
End Namespace
