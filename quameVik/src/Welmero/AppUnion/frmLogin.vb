' Runs a login dialog that checks a mobile-number account and password, passes the attempt to a
' PluginLogin object and reacts to its LoginEvent. The constructor hooks the event and fills in
' the saved account. btnLogin_Click validates the input, disables the login button and calls
' StartLogin or GetUserInfo. OnPluginLoginEvent turns ReturnCode into a message, closes the form
' on code 1 and enables the button again. A disabled btnLogin is the shared signal that a login
' started by this form is still pending. On close, the remember-password choice is written to the
' settings.
Imports System.Text.RegularExpressions


Namespace Welmero.AppUnion
Public Class frmLogin
    Inherits Components.tbBaseGuiForm

    Private _tbLogin As PluginLogin
    Private _appControl As Components.IApplication
    ''' <summary>
    ''' Set to False in the constructor and to True only when a login succeeds; no code in this form
    ''' reads it.
    ''' </summary>
    Private _WasCancelLogin As Boolean

    Public Sub New( _
           ByVal tbLogin As PluginLogin, _
           ByVal aplApp As Components.IApplication)

        InitializeComponent()

        '---------------------------------------------------------------------
        Me._tbLogin = tbLogin
        Me._appControl = aplApp

        Me._WasCancelLogin = False

        ' Runs after the fields are assigned, because setup reads _tbLogin.
        Call SetupLoginPlugin()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.lblInfo.Text = ""

        '设置语言界面
        Me.lblUser.Text = Language.GetString("用户账号") + Language.GetString("：")
        Me.lblPwd.Text = Language.GetString("用户密码") + Language.GetString("：")
        Me.lklForget.Text = Language.GetString("忘记密码")

        Me.lklRegister.Text = Language.GetString("立即注册")

        Me.chkRemember.Text = Language.GetString("记住登录密码")
        Me.btnLogin.tbText = Language.GetString("登录")

        Me.btnCancel.tbText = Language.GetString("取消")
        Me.Text = Language.GetString("登录")
    End Sub

    '功能：插件的初始化
    '------------------------------------------------------------------
    Private Sub SetupLoginPlugin()

        ' Removing the handler before adding it means this form is subscribed at most once, so one
        ' LoginEvent never runs the handler twice.
        RemoveHandler Me._tbLogin.LoginEvent, AddressOf OnPluginLoginEvent
        AddHandler Me._tbLogin.LoginEvent, AddressOf OnPluginLoginEvent

        ' An empty stored auto-login value means nothing has been saved yet, so the checkbox
        ' defaults to checked; otherwise the plugin's saved choice is used.
        If IniSetting.GetAutoLogin().Length = 0 Then
            Me.chkRemember.Checked = True
        Else
            Me.chkRemember.Checked = Me._tbLogin.GetAutoLogin() '读取是否记忆密码
        End If
        Me.cboUser.Text = Me._tbLogin.UserAccount

        If Me._tbLogin.UserAccount.Length > 0 Then
            If Me._tbLogin.Uid.Length > 0 Then
                ' A placeholder replaces the real password when a Uid is already known;
                ' btnLogin_Click looks for this exact text to decide whether to fetch user info
                ' instead of logging in again.
                Me.txtPwd.Text = "隐藏密码"
                Me.txtPwd.TabIndex = 0
                Me.txtPwd.Focus()
            End If
        End If
    End Sub

    '登录的响应函数
    '------------------------------------------------------------------
    Private Sub OnPluginLoginEvent(ByVal e As Object, _
                                          ByVal m As EventArgs)
        ' btnLogin is disabled only from the click handler until this event arrives, so an enabled
        ' button means the event came from a login this form did not start.
        If Me.btnLogin.Enabled = True Then '只响应本窗口发起的登录
            Return
        End If

        '登录提示
        '------------------------------------------------------------------
        If Me._tbLogin.ReturnCode = 0 Then
            Me.lblInfo.Text = Language.GetString("请您稍等，客户端正在初始化。")
            Me.cboUser.Focus()

        ElseIf Me._tbLogin.ReturnCode = -1 Then
            Me.lblInfo.Text = Language.GetString("请您输入正确的账号。")
            Me.cboUser.Focus()

        ElseIf Me._tbLogin.ReturnCode = -2 Then
            Me.lblInfo.Text = Language.GetString("您输入的密码错误，请重新输入。")
            Me.txtPwd.Focus()

        ElseIf Me._tbLogin.ReturnCode = -3 Then
            '登录前提示
            Me.lblInfo.Text = Language.GetString("登录前请启动同步助手。")
            Me.txtPwd.Focus()

        ElseIf Me._tbLogin.ReturnCode = 1 Then
            '登录成功
            Me.lblInfo.Text = Language.GetString("恭喜，您已成功登录同步助手。")
            Me._WasCancelLogin = True
            Me.Close()

        Else
            Me.lblInfo.Text = Language.GetString("登录失败，请检查输入是否正确。")
        End If

        ' Re-enables the button that the click handler left disabled, allowing another attempt.
        Me.btnLogin.Enabled = True
    End Sub

    '功能：登录的按钮事件
    '------------------------------------------------------------------
    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                                          Handles btnLogin.Click
        Dim strUid As String
        Dim strPwd As String
        Dim oRe As Regex

        strUid = Me.cboUser.Text.Trim()
        strPwd = Me.txtPwd.Text.Trim()
        ' Accepts an optional leading 0 or +86, then 1, one of 3/4/5/8, and nine more digits. For
        ' example, 13812345678 and +8613812345678 match, but 12012345678 fails on its second
        ' digit.
        oRe = New Regex("^(0?|(\+86)?)1[3458][0-9]{9}$")

        '输入的验证
        '------------------------------------------------------------------
        Call Me.EnableControl(False)
        If strUid.Length = 0 Then
            Me.lblInfo.Text = Language.GetString("请您输入用户账号。")
            Call Me.EnableControl(True)
            Me.cboUser.Focus()
            Return
        End If

        If oRe.Match(strUid).Success = False Then
            Me.lblInfo.Text = Language.GetString("请您输入正确的手机号码。")
            Call Me.EnableControl(True)
            Me.cboUser.Focus()
            Return
        End If

        If strPwd.Length = 0 Then
            Me.lblInfo.Text = Language.GetString("请您输入用户密码。")
            Call Me.EnableControl(True)
            Me.txtPwd.Focus()
            Return
        End If

        ' The check runs on the trimmed text, so "  abc12  " counts as 5 characters and is
        ' rejected.
        If strPwd.Length < 6 Then
            Me.lblInfo.Text = Language.GetString("密码长度不能少于6位。")
            Call Me.EnableControl(True)
            Me.txtPwd.Focus()
            Return
        End If

        ' Stays disabled after EnableControl(True) below, since EnableControl never touches
        ' btnLogin; only OnPluginLoginEvent turns it back on.
        Me.btnLogin.Enabled = False
        ' Compares the untrimmed text with the placeholder set in SetupLoginPlugin; a stored Uid
        ' with an unchanged placeholder reuses the existing session instead of sending the
        ' placeholder as a password.
        If Me.txtPwd.Text = "隐藏密码" AndAlso Me._tbLogin.Uid.Length > 0 Then
            Me._tbLogin.GetUserInfo()
        Else
            Me._tbLogin.StartLogin(strUid, strPwd, Me.chkRemember.Checked)
        End If
        Call Me.EnableControl(True)
    End Sub

    '功能：Cancel按钮事件
    '------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                                         Handles btnCancel.Click
        Me._tbLogin.CancelLogin()

        Me.Close()

    End Sub

    Private Sub lklRegister_Click(ByVal e As Object, _
                                ByVal m As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                               Handles lklRegister.LinkClicked

        ' The web form is shown modally and disposed afterwards, because a form closed after
        ' ShowDialog is hidden but not disposed.
        Dim tbloginui As New frmWebInfo( _
                                 Me._appControl, WebStyle.Register, _
                                 Welmero.CoreFoundation.WebUrl.RegUrl, _
                                 Language.GetString("申请账户"))

        Call tbloginui.ShowDialog()
        tbloginui.Dispose()

    End Sub

    Private Sub lklForget_Click(ByVal e As Object, _
                                        ByVal m As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                                                       Handles lklForget.LinkClicked

        Dim tbloginui As New frmWebInfo( _
                                         Me._appControl, WebStyle.SendPass, _
                                         Welmero.CoreFoundation.WebUrl.SendPass, _
                                         Language.GetString("找回密码"))

        Call tbloginui.ShowDialog()
        tbloginui.Dispose()
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        ' Enter submits only while btnLogin is enabled, so pressing it during a pending login does
        ' nothing.
        If e.KeyCode = Keys.Return AndAlso Me.btnLogin.Enabled Then
            btnLogin_Click(Me.btnLogin, New EventArgs)
        End If
    End Sub

    '关闭窗体
    '-----------------------------------------------------------------------
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)

        '关闭窗体的时候，保存配置
        '-------------------------------------------------------------------
        IniSetting.SetAutoLogin(Me.chkRemember.Checked)

    End Sub

    '功能：控件的状态
    '------------------------------------------------------------------
    Private Sub EnableControl(ByVal e As Boolean)

        Me.cboUser.Enabled = e
        Me.txtPwd.Enabled = e
        Me.btn_close.Enabled = e
        Me.btnCancel.Enabled = e
        Me.chkRemember.Enabled = e
    End Sub

End Class
End Namespace
