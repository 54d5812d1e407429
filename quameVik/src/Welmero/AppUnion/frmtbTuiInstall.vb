' Walks a device through two install steps, each shown as a picture. mWebClipType holds the
' current step, and UpdateInterface redraws the form for it. Clicking Install reuses or creates
' the device's AuthorizeHelper. If the device already carries an authorization tag, the form jumps
' straight to step 2. Otherwise it subscribes to AuthorizeCompleted and calls Authorize. The
' completion handler either advances to step 2 or shows a red error and returns to step 1. The red
' error text links to a help page.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.PackageManager
Imports Welmero.AppUnion.CydiaHelper
Imports System.Resources

Namespace Welmero.AppUnion

Public Class frmtbTuiInstall : Inherits Welmero.Components.tbBaseGuiForm

    Dim mApp As Components.IApplication '当前项目
    Dim mDevice As iPhoneDevice
    Dim mInstallResult As Boolean
    ''' <summary>
    ''' 1 shows the install step and 2 the web clip step; UpdateInterface changes nothing for any
    ''' other value, including the initial 0.
    ''' </summary>
    Dim mWebClipType As Integer
    ''' <summary>
    ''' Created on the first click and kept, so later RemoveHandler calls target the same instance
    ''' that AddHandler used.
    ''' </summary>
    Dim mAuthHelper As Device.AuthorizeHelper
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnPrev.Text = "在Web Clip上安装苹果推"

    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' When the form is embedded in a parent control, the do-not-remind checkbox is hidden and
        ' cannot be ticked.
        If Me.Parent IsNot Nothing Then
            chkNoTip.Visible = False
        End If
    End Sub
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        ' Saves the choice under the device identifier.
        If Me.chkNoTip.Checked Then
            Call Welmero.AppUnion.IniSetting.SetCheckWebClip(mDevice.Identifier)
        End If
    End Sub
    ''' <summary>
    ''' 设置为安装过步骤二Web Clip
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToInstallWebClip()
        picTui.Image = My.Resources.webclip_step2

        btnInstall.Visible = False
        picLoading.Visible = False
        lblInfo.Visible = False

        ' Runs both after a fresh authorization and when an authorization tag already exists.
        Call mAuthHelper.InstallTuiMC()

        mWebClipType = 2
        Call UpdateInterface()

    End Sub
    Private Sub UpdateInterface()

        If mWebClipType = 1 Then
            picTui.Image = My.Resources.webclip_step1


            Me.btnInstall.Visible = True

            Me.btnPrev.Visible = False

            btnInstall.Enabled = True

            Me.btnInstall.Text = "安装 推送助手"

        ElseIf mWebClipType = 2 Then
            picTui.Image = My.Resources.webclip_step2

            Me.btnInstall.Visible = False

            Me.btnPrev.Visible = True

        End If


    End Sub
    Private Sub btnInstall_AuthorizeCompleted(ByVal sender As Object, ByVal e As Device.AuthorizeEventArgs)

        If mAuthHelper IsNot Nothing Then
            ' Unsubscribing here means each click adds exactly one handler, so repeated retries
            ' never stack completion calls.
            RemoveHandler mAuthHelper.AuthorizeCompleted, AddressOf btnInstall_AuthorizeCompleted
        End If

        If e.Result = AuthorizeResult.Complete Then

            Call SetToInstallWebClip()
        Else
            lblInfo.ForeColor = Color.Red
            lblInfo.Text = "安装没有完成，请重试或者联系客服"
            picLoading.Visible = False

            ' UpdateInterface re-enables the button and restores its install caption, replacing
            ' the retry text set on click.
            mWebClipType = 1
            UpdateInterface()
        End If
    End Sub
    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstall.Click

        Try
            picLoading.Visible = True

            btnInstall.Enabled = False

            ' The download runs when the device's install flag is set and mInstallResult is False.
            If mDevice.InstallCydia AndAlso Not mInstallResult Then

                CheckDownloadUrlHelper.DownloadTbTui(mApp, mDevice.Identifier)

            End If

            If mAuthHelper Is Nothing Then
                mAuthHelper = Device.AuthorizeHelper.GetInstance(mDevice)
            End If
            If mAuthHelper.CheckHasAuthorizeTag(False) Then

                Call SetToInstallWebClip()

                Exit Sub

            Else

                btnInstall.Text = "重试"

                Me.lblInfo.ForeColor = Color.DarkGray

            End If

            lblInfo.Text = "正在安装推送助手"

            lblInfo.Visible = True

            ' The handler is attached before Authorize so that a completion raised during the call
            ' is still caught.
            AddHandler mAuthHelper.AuthorizeCompleted, AddressOf btnInstall_AuthorizeCompleted

            Call mAuthHelper.Authorize(False)
        Catch ex As Exception
            ' Detaching keeps the next click's AddHandler from doubling the subscription.
            If mAuthHelper IsNot Nothing Then
                RemoveHandler mAuthHelper.AuthorizeCompleted, AddressOf btnInstall_AuthorizeCompleted
            End If
            lblInfo.ForeColor = Color.Red
            lblInfo.Text = "安装没有完成，请重试或者联系客服"
            lblInfo.Visible = True
            picLoading.Visible = False
            btnInstall.Enabled = True
        End Try


    End Sub
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click

        ' Returns to step 1 without clearing lblInfo.
        mWebClipType = 1

        Call UpdateInterface()

    End Sub

    Private Sub lblInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblInfo.Click
        ' Red marks the error state, so the grey progress message is not clickable.
        If Me.lblInfo.ForeColor = Color.Red Then
            Call Welmero.CoreFoundation.Common.OpenExplorer("http://help.example/d.php?f=dq")
        End If
    End Sub
End Class
End Namespace
