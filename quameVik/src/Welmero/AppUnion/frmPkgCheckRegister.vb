' Offers the package installer sign-up and records the user's choice in IniSetting. OK opens a
' local sign-up page if it exists and stores True for opening the installer. Cancel stores False,
' and also turns off this prompt when the remember box is checked.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.IO

Namespace Welmero.AppUnion
Public Class frmPkgCheckRegister
    Inherits Components.tbBaseGuiForm
    ''' <summary>
    ''' Set only by the application constructor; nothing shown here reads it.
    ''' </summary>
    Private m_application As IApplication

#Region " Windows 窗体设计器支持的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor so InitializeComponent runs first.
    ''' </summary>
    Public Sub New(ByVal application As IApplication)
        Me.New()
        m_application = application
    End Sub
#End Region

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.chkRemember.Text = Language.GetString("chkRemember.text")
        Me.btnOK.Text = Language.GetString("btnOK.text")
        Me.btnCancel.Text = Language.GetString("btnCancel.text")
        Me.lblLearnMore.Text = Language.GetString("lblLearnMore.text")
        lblNewFunction.Text = Language.GetString("lblNewFunction.text")
        lblNewFunctionDescription.Text = Language.GetString("lblNewFunctionDescription.text")

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The remember box is only read on cancel; OK never writes this setting.
        If chkRemember.Checked Then
            IniSetting.SetShowPkgInstallerRegister(False)
        End If
        IniSetting.SetOpenPkgInstaller(False)
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' AppFolder is joined without a separator, so it must already end with one.
            Dim strAbsoluteClewSingUpUrl As String = Folder.AppFolder & "pkgInstaller_clew_singUp.html"
            If Not File.Exists(strAbsoluteClewSingUpUrl) Then
                ' A missing page skips the launch but still saves True and closes.
                Exit Try
            End If
            System.Diagnostics.Process.Start(strAbsoluteClewSingUpUrl, "#go_singUp") '执行外部程序
        Catch ex As Exception

        End Try

        IniSetting.SetOpenPkgInstaller(True)
        Me.Close()


    End Sub

    Private Sub lblLearnMore_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLearnMore.LinkClicked
        Common.OpenExplorer(WebUrl.MainIntroduceUrl)
    End Sub

    Private Sub lblNewFunction_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblNewFunction.TextChanged
        ' Keeps the window title matching the localized caption set in SetInterface.
        Me.Text = lblNewFunction.Text
    End Sub
End Class
End Namespace
