' Shows an advice dialog in the application's language. The constructor keeps the host
' application, which InitControls makes the window's owner. SetInterface fills every caption from
' language keys. The OK and Cancel buttons set DialogResult before closing, and any other close is
' reported as Cancel.
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Public Class frmPhotoInfo

    Dim wapp As IApplication
    Public Sub New(ByVal app As IApplication, ByVal iPhone As iPhoneDevice)
        InitializeComponent()
        wapp = app
        ' SetInterface reads every caption through Me.Language, so the dialog follows the
        ' application's language setting.
        Me.Language = app.Language
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        '初始化窗体
        Me.FilletRadius = 6
        Me.Owner = Me.wapp
        ' CenterParent places the dialog over the owner assigned just above.
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Icon = Global.My.Resources.Resources.quameVik
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.lblMessage.Text = Me.Language.GetString("frmPhotoInfo.Message")
        Me.lblStep1.Text = Me.Language.GetString("frmPhotoInfo.Step1")
        Me.lblStep2.Text = Me.Language.GetString("frmPhotoInfo.Step2")
        Me.btnOk.Text = Me.Language.GetString("POP.OK")
        Me.btnCancel.Text = Me.Language.GetString("POP.Cancel")

        Me.Text = Me.Language.GetString("Advice")

        Me.cbxNoShow.Text = Me.Language.GetString("sys.advice.nolongershownow")
    End Sub

    Private Sub Ok_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ' Closing the window any other way leaves DialogResult at None; mapping it to Cancel means
        ' only the OK button returns OK.
        If Me.DialogResult = DialogResult.None Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
End Namespace
