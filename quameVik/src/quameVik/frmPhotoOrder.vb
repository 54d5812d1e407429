' Shows a captioned dialog with two order radio buttons, a photo-library label and checkbox, and a
' Yes button. The constructor fixes the caption and a flag that picks the window height in
' InitControls. SetInterface fills the control texts from the application's language strings, and
' Yes closes the form with an OK result.
Imports Welmero.Components


Namespace quameVik
Public Class frmPhotoOrder
    Inherits tbBaseGuiForm

    Private mApplication As Welmero.Components.IApplication
    Private mCaption As String = ""
    ''' <summary>
    ''' The field defaults to False, but the constructor's optional parameter defaults to True, so
    ''' callers that omit it get the taller window.
    ''' </summary>
    Private mShowPhotoLibMessage As Boolean = False

    Public Sub New(app As Welmero.Components.IApplication, strCaption As String, Optional blnShowPhotoLibMessage As Boolean = True)
        MyBase.New()
        InitializeComponent()
        Me.mApplication = app
        ' The application's Language is copied here so that SetInterface's GetString calls use it.
        Me.Language = Me.mApplication.Language
        Me.Icon = My.Resources.quameVik
        Me.mCaption = strCaption
        Me.mShowPhotoLibMessage = blnShowPhotoLibMessage
        Me.FilletRadius = 6
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' The width stays 335 in both cases. With the flag set, the height is 235 instead of 173,
        ' which is 62 pixels taller.
        If Me.mShowPhotoLibMessage Then
            Me.Size = New System.Drawing.Size(335, 235)
        Else
            Me.Size = New System.Drawing.Size(335, 173)
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Me.mCaption
        Me.btnYes.Text = Me.Language.GetString("tb_12")
        Me.lblOrderBy.Text = Me.Language.GetString("frmPhotoOrder_01")
        Me.rbtnOrderByName.Text = Me.Language.GetString("frmPhotoOrder_03")
        Me.rbtnOrderByTime.Text = Me.Language.GetString("frmPhotoOrder_08")
        Me.lblPhotLib.Text = Me.Language.GetString("frmPhotoOrder_18")
        Me.cbxCreatePhotoLib.Text = Me.Language.GetString("frmPhotoOrder_81")
    End Sub

    Private Sub btnYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' Setting OK before Close lets a caller of ShowDialog tell confirmation apart from other
        ' ways of closing the form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub
End Class
End Namespace
