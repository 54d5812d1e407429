' Decides what happens when the application closes: minimize, close, or cancel. A stored
' "remember" setting answers directly; otherwise this dialog asks the user. Pressing OK sets the
' dialog result before closing, so the closing handler stores the remember checkbox and the caller
' stores the minimize choice.
Imports Welmero.Components
Imports Welmero.AppUnion

Namespace quameVik
Public Class frmAppExist

    Private mApplication As IApplication

    Public Sub New(ByVal app As IApplication)
        InitializeComponent()
        mApplication = app
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        gpbExist.Text = Language.GetString("frmAppExist.gpbExist")
        rdbExist.Text = Language.GetString("frmAppExist.rdbExist")
        rdbMini.Text = Language.GetString("frmAppExist.rdbMini")
        btnOK.tbText = Language.GetString("Common.OK")
        btnCancel.tbText = Language.GetString("frmBase.Button.Cancel")
        chkRemember.Text = Language.GetString("frmAppExist.chkRemember")
        Me.Text = Language.GetString("frmAppExist")

        Return
    End Sub

    Public Shared Function CheckClosingFromSetting(ByVal app As IApplication) As CloseAction
        Dim action As CloseAction

        ' Cancel is the default, returned whenever the dialog ends without OK.
        action = CloseAction.Cancel

        ' With a remembered choice the dialog is never shown, and the saved minimize flag picks
        ' Minize or Close.
        If IniSetting.GetRememberOnClose() Then
            action = IIf(IniSetting.GetMinizedOnClose(), CloseAction.Minize, CloseAction.Close)
            Return action
        End If

        Dim _form As New frmAppExist(app)
        If _form.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            _form.Dispose()
            Return action
        End If
        action = IIf(_form.rdbMini.Checked, CloseAction.Minize, CloseAction.Close)
        ' Only the minimize choice is saved here; the remember checkbox is saved by the
        ' FormClosing handler.
        IniSetting.SetMinizedOnClose(_form.rdbMini.Checked)
        _form.Dispose()
        Return action
    End Function

    Private Sub btnCancel_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub btnOK_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' DialogResult must be set before Close so ShowDialog returns OK and FormClosing persists
        ' the checkbox.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    
    Private Sub frmAppExist_FormClosing(ByVal c As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling leaves the stored remember setting untouched.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            IniSetting.SetRememberOnClose(chkRemember.Checked)
        End If
    End Sub
End Class
End Namespace
