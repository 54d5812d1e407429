' Decides whether closing the main window should minimize it, close it, or be cancelled. A stored
' setting can answer directly; otherwise a modal dialog asks the user, and the chosen option is
' saved back to the settings before being returned.
Namespace Welmero.AppUnion
Public Class frmAppExist
    Inherits Welmero.Components.tbBaseGuiForm

    Private mApplication As Components.IApplication

    Public Shared Function CheckClosingFromSetting(ByVal app As Components.IApplication) As CloseAction
        ' When the remember flag is set, the stored minimize choice decides the result and no
        ' dialog is shown.
        If IniSetting.GetRememberOnClose Then
            Return IIf(IniSetting.GetMinizedOnClose, CloseAction.Minize, CloseAction.Close)
        End If

        Using frm As New frmAppExist(app)
            ' Cancel leaves DialogResult at its default, so any result other than OK, including
            ' closing the window, yields Cancel.
            If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Return CloseAction.Cancel
            End If
            ' The result is Close whenever rdbMini is not checked.
            Dim action As CloseAction = IIf(frm.rdbMini.Checked, CloseAction.Minize, CloseAction.Close)
            IniSetting.SetMinizedOnClose(frm.rdbMini.Checked)
            Return action
        End Using
    End Function

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        gpbExist.Text = Language.GetString("subFormTitle_action_select")
        rdbExist.Text = Language.GetString("action_close_option_close")
        rdbMini.Text = Language.GetString("action_close_option_minize")
        btnOK.tbText = Language.GetString("btnOK")
        btnCancel.tbText = Language.GetString("cancel")
        chkRemember.Text = Language.GetString("hotkey_multi_alert")
        Me.Text = Language.GetString("apppath_exist")
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmAppExist_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            '保存设置
            IniSetting.SetRememberOnClose(chkRemember.Checked)
        End If
    End Sub
End Class
End Namespace
