Imports System.Text
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' Asks for the check code the song-address service wants before it gives a song's address:
''' shows the service's code picture, sends the code typed and keeps the address it answers.
''' </summary>
Public Class CheckCodeGoogle
    Inherits tbBaseGuiForm

    Private ReadOnly mCode As String
    Private ReadOnly picCode As New PictureBox()
    Private ReadOnly txtCode As New TextBox()
    Private ReadOnly lblInfo As New Label()
    Private WithEvents btnOK As New Button()
    Private WithEvents btnCancel As New Button()

    ''' <summary>The song's address; "" until the service took the code.</summary>
    Public Property DownloadUrl As String = ""

    Public Sub New(ByVal app As IApplication, ByVal strCode As String)
        mCode = strCode
        Language = app.Language
        ClientSize = New Size(300, 140)
        StartPosition = FormStartPosition.CenterParent
        picCode.SetBounds(20, 20, 100, 36)
        txtCode.SetBounds(130, 26, 150, 23)
        lblInfo.SetBounds(20, 66, 260, 20)
        lblInfo.ForeColor = Color.Red
        btnOK.SetBounds(120, 100, 75, 26)
        btnCancel.SetBounds(205, 100, 75, 26)
        Controls.AddRange(New Control() {picCode, txtCode, lblInfo, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private ReadOnly Property AddressUrl As String
        Get
            Return String.Format(WebUrl.SongAddressUrl, System.Web.HttpUtility.UrlEncode(mCode))
        End Get
    End Property

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Text = Language.GetString("actionInputCheckCode")
        btnOK.Text = Language.GetString("btn_ok")
        btnCancel.Text = Language.GetString("btn_cancel")
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        picCode.Image = Common.DownloadImage(AddressUrl & "&checkcode=image")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim answer As String = Common.GetContentStringFromUrl(AddressUrl & "&checkcode=" & System.Web.HttpUtility.UrlEncode(txtCode.Text.Trim()), Encoding.UTF8, 20000).Trim()
        If answer.Length = 0 OrElse answer.ToLower() = "download attention" Then
            lblInfo.Text = Language.GetString("actionCheckCode")
            picCode.Image = Common.DownloadImage(AddressUrl & "&checkcode=image")
            Return
        End If
        DownloadUrl = answer
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
End Namespace
