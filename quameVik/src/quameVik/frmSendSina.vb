' Shows a dialog for posting a text message with an attached screenshot to Sina Weibo through a
' client object. Screenshots come from whatever handles TakeSnapshot, and the result is kept in
' mImage, which the rotate buttons change in place and the send step uploads. Sending runs on a
' background worker; on completion, success starts a countdown that closes the dialog with OK, and
' failure unlocks the controls again. Logging out clears the saved user and closes with Abort, and
' the text box keeps a running 140-unit character budget.
Namespace quameVik
Public Class frmSendSina
    Inherits quameVik.frmDeviceBase

    Private mClient As Welmero.CoreFoundation.Client
    ''' <summary>
    ''' The image that is previewed, rotated, viewed and sent; it is replaced only when a snapshot
    ''' handler supplies a new image.
    ''' </summary>
    Private mImage As Image
    ''' <summary>
    ''' Countdown value lowered by each tick of tmrClose; the dialog closes with OK when it reaches
    ''' zero.
    ''' </summary>
    Private mCloseSeconds As Integer
    ''' <summary>
    ''' Raised by btnReload so an outside handler can fill WeiboImageEventArgs.Image; HasFrame tells
    ''' the handler whether the manual-screenshot option is checked.
    ''' </summary>
    Public Event TakeSnapshot As EventHandler(Of WeiboImageEventArgs)

#Region "Init Interface"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.tbGuiBackground = My.Resources.frm_bg_blank
        Me.StartPosition = FormStartPosition.CenterScreen

        Me.lblLogout.Enabled = True
        Me.pnlLoading.Visible = False
        Me.lblGotoSina.Visible = False
        Me.ShowInTaskbar = True
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("需要分享什么？")
        Me.lblUserName.Text = Language.GetString("登录成功") & Language.GetString("新浪微博")
        Me.lblLogout.Text = Language.GetString("退出登录")
        Me.lblMessage.Text = Language.GetString("您已成功发送！：）")
        Me.lblLoading.Text = Language.GetString("正在加载...")
        Me.lblLeftNumInfo.Text = String.Format(Language.GetString("你还可以输入%s个字"), 140)
        Me.lblGotoSina.Text = Language.GetString("点此进入新浪微博")
        Me.btnSend.Text = Language.GetString("发送")
        Me.tsmiScreenshot.Text = Language.GetString("截图时隐藏")
        Me.tsmiScreenshotShell.Text = Language.GetString("手动截图")
    End Sub

#End Region

#Region "Private Method"

    ''' <summary>
    ''' Treats Nothing as black. Otherwise it checks the middle column, then the middle row, and
    ''' returns False at the first pixel that is not exactly opaque black. For a 100x50 image it
    ''' checks x=50 for y 0..49, then y=25 for x 0..99.
    ''' </summary>
    Private Function CheckBlackScreen(ByVal pic As Image) As Boolean

        If pic Is Nothing Then
            Return True
        End If

        ' Copies the image into a Bitmap so GetPixel can be used, and disposes the copy when the
        ' check ends.
        Using bitPic As New Bitmap(pic)

        ' 取中间一列的点来判断是否为黑屏
        Dim MidWidth As Integer = bitPic.Width / 2
        Dim MidHeight As Integer = Math.Round(bitPic.Height / 2)
        Dim currentColor As Color
        For MidHeightIndex As Integer = 0 To bitPic.Height - 1
            currentColor = bitPic.GetPixel(MidWidth, MidHeightIndex)
            If currentColor.A <> Color.Black.A OrElse currentColor.R <> Color.Black.R OrElse currentColor.G <> Color.Black.G OrElse currentColor.B <> Color.Black.B Then
                Return False
            End If
        Next

        ' 取中间一行的点来判断是否为黑屏
        For MidWidthIndex As Integer = 0 To bitPic.Width - 1
            currentColor = bitPic.GetPixel(MidWidthIndex, MidHeight)
            If currentColor.A <> Color.Black.A OrElse currentColor.R <> Color.Black.R OrElse currentColor.G <> Color.Black.G OrElse currentColor.B <> Color.Black.B Then
                Return False
            End If
        Next

        Return True
        End Using
    End Function

    Private Sub bgwSend_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSend.DoWork
        ' Any exception is swallowed, so e.Result stays Nothing and CBool turns it into False in
        ' RunWorkerCompleted, which takes the failure branch.
        Try
            ' The array is built by btnSend_Click as {text, image}, so the index order here must
            ' match it.
            Dim objArgs As Object() = e.Argument
            e.Result = Me.mClient.SendMessage(CStr(objArgs(0)), CType(objArgs(1), Image))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bgwSend_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSend.RunWorkerCompleted
        Me.pnlLoading.Visible = False
        ' True starts the auto-close countdown; anything else restores every control that
        ' btnSend_Click locked.
        If CBool(e.Result) Then
            Me.tmrClose.Start()
            Me.lblGotoSina.Visible = True
        Else
            Me.btnSend.Enabled = True
            Me.pnlWeiBo.Enabled = True
            Me.pnlScreenshot.Enabled = True
            Me.txtMsg.ReadOnly = False
            Me.lblGotoSina.Visible = False
            Me.lblCloseInfo.Text = String.Empty
            tbMessageBox.Show(Language.GetString("发送失败，请稍后重试。"), Language.GetString("信息"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub lblLogout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLogout.LinkClicked
        SinaConfig.ClearUser()
        Me.mClient.OAuth.SinaToken.Token = String.Empty
        ' Abort tells the caller that the user logged out rather than sent or cancelled.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub lblGotoSina_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblGotoSina.LinkClicked
        Welmero.CoreFoundation.Common.OpenExplorer("http://weibo.com")
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSend.DoubleClick, btnView.Click
        Dim frmView As New Welmero.Components.tbImageViewForm(mApplication)
        frmView.SrcPicture = Me.mImage
        frmView.ViewType = Welmero.Components.ViewType.ViewPicture
        frmView.ShowListView = False
        ' Flags are combined with Or, so the viewer hides all five toolbar buttons at once.
        frmView.HideButton = Welmero.Components.ToolBarButtonType.Main Or Welmero.Components.ToolBarButtonType.Delete Or Welmero.Components.ToolBarButtonType.WeiBo Or Welmero.Components.ToolBarButtonType.Refresh Or Welmero.Components.ToolBarButtonType.Print
        frmView.ShowDialog()
    End Sub

    Private Sub btnTurnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTurnLeft.Click
        If mImage Is Nothing Then Return
        ' RotateFlip changes the shared image itself, so the rotation also applies to the image
        ' that is sent. The PictureBox is reassigned so it redraws.
        mImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
        Me.picSend.Image = mImage
    End Sub

    Private Sub btnTurnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTurnRight.Click
        If mImage Is Nothing Then Return
        mImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Me.picSend.Image = mImage
    End Sub

    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        ' Locks reload, settings and send while the handler captures, so a second snapshot cannot
        ' start during the first.
        Call SetControlStatus(False)

        Dim args As New WeiboImageEventArgs()
        args.HasFrame = Me.tsmiScreenshotShell.Checked
        RaiseEvent TakeSnapshot(Me, args)

        If args.Image IsNot Nothing Then
            mImage = args.Image
            Me.picSend.Image = args.Image
            ' The notice label is shown only when the new image looks black by the middle row and
            ' column test.
            Me.lblMessage.Visible = Me.CheckBlackScreen(args.Image)
        End If

        Call SetControlStatus(True)
    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        ' Moves the check-mark image to whichever screenshot mode the ini setting reports before
        ' the menu opens.
        If Welmero.AppUnion.IniSetting.GetScreenshotShell() Then
            Me.tsmiScreenshotShell.Image = My.Resources.tsmi_checked
            Me.tsmiScreenshot.Image = Nothing
        Else
            Me.tsmiScreenshotShell.Image = Nothing
            Me.tsmiScreenshot.Image = My.Resources.tsmi_checked
        End If

        Me.munSetUp.Show(Me.btnSetting, New Point(0, Me.btnSetting.Bottom + 1))
    End Sub

    ''' <summary>
    ''' 设置控件状态
    ''' </summary>
    ''' <param name="blnEnable"></param>
    ''' <remarks></remarks>
    Public Sub SetControlStatus(ByVal blnEnable As Boolean)
        Me.btnReload.Enabled = blnEnable
        Me.btnSetting.Enabled = blnEnable
        Me.btnSend.Enabled = blnEnable

        ' Pumps pending messages so the enabled state is painted before the caller continues with
        ' blocking work.
        Application.DoEvents()
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Me.btnSend.Enabled = False
        Me.pnlWeiBo.Enabled = False
        Me.pnlScreenshot.Enabled = False
        Me.txtMsg.ReadOnly = True
        ' The loading panel shows only when the screenshot panel is visible.
        Me.pnlLoading.Visible = Me.pnlScreenshot.Visible
        Me.lblCloseInfo.Text = Language.GetString("正在发送...")
        Me.bgwSend.RunWorkerAsync(New Object() {Me.txtMsg.Text.Trim(), Me.mImage})
    End Sub

    Private Sub txtMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged
        Dim intBaseChineseLength As Integer
        Dim intExtra As Integer
        '对中文的字符串进行解析（中文可能被解析为两个中文占位符）
        intBaseChineseLength = System.Text.RegularExpressions.Regex.Matches(Me.txtMsg.Text, "[一-龥]").Count

        ' CJK characters in the 一-龥 range cost one unit each and all others cost half, rounded
        ' down. For example, "你好abc" has 2 CJK and 3 others, so 140 - 2 - 3\2 = 137 remain.
        intExtra = 140 - intBaseChineseLength - (Me.txtMsg.Text.Length - intBaseChineseLength) \ 2

        ' MaxLength becomes 5 + 137 = 142 in that example. This stops typing once the budget is
        ' used, but only by raw character count.
        Me.txtMsg.MaxLength = Me.txtMsg.Text.Length + intExtra
        Me.lblLeftNumInfo.Text = String.Format(Language.GetString("你还可以输入%s个字"), intExtra)
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        Me.mCloseSeconds -= 1
        ' Updates the label on every tick except the last. At zero it sets DialogResult, which
        ' closes the modal dialog.
        If Me.mCloseSeconds <> 0 Then
            Me.lblCloseInfo.Text = String.Format(Language.GetString("{0}秒后自动关闭"), Me.mCloseSeconds)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub SetMessageFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.txtMsg.Focus()
        ' Puts the caret after the last character with nothing selected, so typing appends to the
        ' text.
        Me.txtMsg.Select(Me.txtMsg.TextLength, 0)
    End Sub

#End Region

End Class
End Namespace
