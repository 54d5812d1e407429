' A sign-in dialog that checks a user ID and password, stores them through SinaConfig and logs in
' on the bgwLogin background worker so the form stays responsive. InitControls fills the boxes
' from the saved values. DoLogin validates the input, locks the fields, saves the credentials and
' hands them to the worker as a two-item string array. The worker logs in through the client's
' OAuth object and, on success, fetches the user's info to set the token's nickname. The
' completion handler unlocks the fields and either closes the form or shows an error.
Imports System.Data

Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation

Namespace quameVik
Public Class frmLoginSina
    Inherits frmDeviceBase

    Private Client As Welmero.CoreFoundation.Client
#Region "重写父类方法，重设控件"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.tbGuiBackground = My.Resources.frm_bg_blank
        Me.StartPosition = FormStartPosition.CenterScreen

        Me.txtUserID.Text = SinaConfig.GetUser()
        Me.txtPwd.Text = SinaConfig.GetPwd()

        ' The box starts checked only when a password was saved, and DoLogin saves one only when
        ' the box is checked, so the choice carries over to the next time the dialog opens.
        Me.chkRemember.Checked = (Me.txtPwd.Text.Length > 0)
        Me.lblErrorInfo.Text = String.Empty
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("")
        Me.lblNoLogin.Text = Language.GetString("")
        Me.lblRegister.Text = Language.GetString("")
        Me.lblUser.Text = String.Concat(Language.GetString(""), Language.GetString(""))
        Me.lblPwd.Text = String.Concat(Language.GetString(""), Language.GetString(""))
        Me.chkRemember.Text = Language.GetString("")
        Me.lblShowTip.Text = Language.GetString("")
        Me.btnLogin.Text = Language.GetString("")
        Me.btnCancel.Text = Language.GetString("")
    End Sub
#End Region

#Region "事件处理函数"
    Private Sub lblRegister_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegister.LinkClicked
        Welmero.CoreFoundation.Common.OpenExplorer("")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Me.DoLogin()
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        If e.KeyCode = Keys.Return AndAlso Not Me.bgwLogin.IsBusy Then
            Me.DoLogin()
        End If
    End Sub

    Private Sub bgwLogin_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLogin.DoWork
        Try
            ' Index 0 is the trimmed user ID and index 1 is the password exactly as typed, in the
            ' order DoLogin builds them.
            Dim args() As String = CType(e.Argument, String())
            If Me.Client.OAuth.ClientLogin(args(0), args(1)) Then
                Dim tmpResp As String = Me.Client.GetUserInfo(Me.Client.OAuth.SinaToken.UID)
                Dim jsObj As Welmero.CoreFoundation.JsonObject = Welmero.CoreFoundation.JsonParser.ParseString(tmpResp)
                ' The nickname is optional: the login still counts as a success when the user info
                ' lacks this key.
                If jsObj.ContainsKey("") Then
                    Me.Client.OAuth.SinaToken.NickName = CType(jsObj(""), Welmero.CoreFoundation.JsonString).Value
                End If
                e.Result = True
            Else
                e.Result = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bgwLogin_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLogin.RunWorkerCompleted
        ' The fields are unlocked before the result is read, so both success and failure restore
        ' what DoLogin locked.
        Me.btnLogin.Enabled = True
        Me.txtUserID.ReadOnly = False
        Me.txtPwd.ReadOnly = False
        Me.chkRemember.Enabled = True
        ' An exception in DoWork is caught and leaves Result as Nothing, which CBool turns into
        ' False, so the error text is shown and the form stays open.
        If CBool(e.Result) Then
            Me.Close()
        Else
            Me.lblErrorInfo.Text = Language.GetString("")
        End If
    End Sub

    Private Sub AutoLogin(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The password is not trimmed here, so a password of only spaces passes this check, and
        ' DoLogin then rejects it with an error.
        If Me.txtUserID.Text.Trim().Length <> 0 AndAlso Me.txtPwd.Text.Length > 0 Then
            Me.DoLogin()
        End If
    End Sub

    Private Sub DoLogin()
        If Me.txtUserID.Text.Trim().Length = 0 Then
            Me.lblErrorInfo.Text = Language.GetString("")
            Me.txtUserID.Focus()
            Return
        End If

        ' Whitespace-only passwords are rejected, but the value that is saved and sent keeps any
        ' spaces.
        If Me.txtPwd.Text.Trim().Length = 0 Then
            Me.lblErrorInfo.Text = Language.GetString("")
            Me.txtPwd.Focus()
            Return
        End If

        ' Locking the inputs stops a second click from calling RunWorkerAsync while it is busy,
        ' which would throw; Enter in the password box checks IsBusy before calling here.
        Me.btnLogin.Enabled = False
        Me.txtUserID.ReadOnly = True
        Me.txtPwd.ReadOnly = True

        Me.chkRemember.Enabled = False
        If Me.chkRemember.Checked Then
            SinaConfig.SetValue(Me.txtUserID.Text.Trim(), Me.txtPwd.Text)
        Else
            ' When the box is unchecked, an empty password is written and the user ID is kept,
            ' which clears any previously saved password.
            SinaConfig.SetValue(Me.txtUserID.Text.Trim(), String.Empty)
        End If

        bgwLogin.RunWorkerAsync(New String() {Me.txtUserID.Text.Trim(), Me.txtPwd.Text})
    End Sub
#End Region

End Class
End Namespace
