Namespace Welmero.AppUnion
''' <summary>
''' The micro-blog share window of PluginSinaWeiBo: the text and the picture to share, a note
''' when the picture (a screenshot) came out black, and a link to take the screenshot again.
''' Sending needs a signed-in account, which the stand-in refuses.
''' </summary>
Public Class FrmTUpdate
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>Asks the page to take the screenshot again (sender is this window).</summary>
    Public Event ReGetScreenshot As EventHandler

    Private ReadOnly mPlugin As PluginSinaWeiBo
    Private ReadOnly txtMessage As New TextBox()
    Private ReadOnly picImage As New PictureBox()
    Private ReadOnly pnlMsg As New Panel()
    Private ReadOnly lblMsg As New Label()
    Private ReadOnly lnkReGetScreenshot As New LinkLabel()
    Private ReadOnly btnSend As New Welmero.Components.tbButton()
    Private mImagePath As String = ""

    Public Sub New(ByVal plugin As PluginSinaWeiBo)
        mPlugin = plugin
        Me.ClientSize = New Size(420, 330)
        Me.StartPosition = FormStartPosition.CenterParent
        txtMessage.Multiline = True
        txtMessage.SetBounds(10, 10, 400, 70)
        picImage.SetBounds(10, 88, 180, 180)
        picImage.SizeMode = PictureBoxSizeMode.Zoom
        pnlMsg.SetBounds(200, 88, 210, 60)
        lblMsg.Dock = DockStyle.Fill
        lblMsg.Text = Language.GetString("screenshot_black_tip")
        pnlMsg.Controls.Add(lblMsg)
        pnlMsg.Visible = False
        lnkReGetScreenshot.SetBounds(200, 156, 210, 20)
        lnkReGetScreenshot.Text = Language.GetString("screenshot_reget")
        lnkReGetScreenshot.Visible = False
        btnSend.SetBounds(310, 290, 100, 28)
        btnSend.tbText = Language.GetString("weibo_send")
        Me.Controls.AddRange(New Control() {txtMessage, picImage, pnlMsg, lnkReGetScreenshot, btnSend})
        AddHandler lnkReGetScreenshot.LinkClicked, Sub(s, e) RaiseEvent ReGetScreenshot(Me, EventArgs.Empty)
        AddHandler btnSend.Click, AddressOf btnSend_Click
    End Sub

    ''' <summary>Shows (True) or hides the note that the screenshot came out black.</summary>
    Public WriteOnly Property SetMsgPnlStatus As Boolean
        Set(ByVal value As Boolean)
            pnlMsg.Visible = value
        End Set
    End Property

    ''' <summary>The link to take the screenshot again; offered for the phone the screenshot came from.</summary>
    Public Sub SetScreenshotContralStatus(ByVal enabled As Boolean, ByVal productType As String)
        lnkReGetScreenshot.Visible = enabled
        lnkReGetScreenshot.Enabled = enabled AndAlso Not String.IsNullOrEmpty(productType)
    End Sub

    ''' <summary>The picture to share, from a file.</summary>
    Public Sub ReSetWeiBoImage(ByVal path As String)
        mImagePath = path & ""
        If picImage.Image IsNot Nothing Then picImage.Image.Dispose()
        picImage.Image = If(IO.File.Exists(mImagePath), Welmero.CoreFoundation.Utility.LoadImageNoLocker(mImagePath), Nothing)
    End Sub

    ''' <summary>The text and the picture to share.</summary>
    Public Sub SetContent(ByVal text As String, ByVal imagePath As String)
        txtMessage.Text = text & ""
        Me.ReSetWeiBoImage(imagePath)
    End Sub

    ''' <summary>Sending needs the account; the plugin refuses.</summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs)
        mPlugin.SetWeiBoContent(txtMessage.Text, mImagePath, Welmero.Components.ScoreAction.ShareWeiBo, "")
        mPlugin.Show()
    End Sub
End Class
End Namespace
