' Shows a captured screenshot in a picture box and lets the user copy it to the clipboard, save it
' as a PNG, enlarge it in a viewer, or request a new capture. The form does not capture images
' itself: the re-capture button only raises ReGetScreenshot, so whichever subscriber handles that
' event does the work. A drop-down menu switches between two capture modes stored through
' IniSettingCommon, with a check icon marking the current mode. The copy, save and re-capture
' handlers each disable the buttons through SetButtonState before they start and re-enable them
' afterwards.
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Public Class ScreenshotPreviewForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private _Application As Components.IApplication

    Public Event ReGetScreenshot As EventHandler

    ''' <summary>
    ''' Localized captions are applied after the base class has set up its own interface.
    ''' </summary>
    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("截图预览")
        lblMessage.Text = Language.GetString("截图已经完成，想要对截图做个简单设置？")
        btnCopyToClipboard.Text = Language.GetString("复制到剪切板")
        btnSaveToPC.Text = Language.GetString("一键分享")
        tsmiScreenshot.Text = Language.GetString("窗体截图")
        tsmiScreenshotShell.Text = Language.GetString("区域截图")
        btnScreenshot.tbToolTip = Language.GetString("重新截图")
        btnScreenshotSetUp.tbToolTip = Language.GetString("Screenshot_ToolTip")
    End Sub

    Private Sub btnScreenshotSetUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScreenshotSetUp.Click
        ' The check marks are rebuilt from the stored setting each time, before the menu opens, so
        ' they match changes made elsewhere.
        If Welmero.CoreFoundation.IniSettingCommon.GetScreenshotShell Then
            tsmiScreenshotShell.Image = My.Resources.icon_checked
            Me.tsmiScreenshot.Image = Nothing
        Else
            Me.tsmiScreenshotShell.Image = Nothing
            Me.tsmiScreenshot.Image = My.Resources.icon_checked
        End If
        ' The point is relative to the button, so the menu drops just below it.
        Me.munSetUp.Show(Me.btnScreenshotSetUp, New System.Drawing.Point(0, Me.btnScreenshotSetUp.Bottom + 1))
    End Sub

    Private Sub tsmiScreenshot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiScreenshot.Click
        Me.tsmiScreenshotShell.Image = Nothing
        Me.tsmiScreenshot.Image = My.Resources.icon_checked
        ' Stores False, which makes btnScreenshotSetUp_Click check this item the next time the
        ' menu opens.
        Welmero.CoreFoundation.IniSettingCommon.SetScreenshotShell(False)
    End Sub

    Private Sub tsmiScreenshotShell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiScreenshotShell.Click
        Me.tsmiScreenshotShell.Image = My.Resources.icon_checked
        Me.tsmiScreenshot.Image = Nothing
        ' Stores True, which is the value that puts the check mark on this item.
        Welmero.CoreFoundation.IniSettingCommon.SetScreenshotShell(True)
    End Sub

    Private Sub btnScreenshot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScreenshot.Click
        SetButtonState(False)
        ' RaiseEvent runs the handlers synchronously, so the buttons stay disabled until every
        ' handler returns; with no subscribers nothing happens.
        RaiseEvent ReGetScreenshot(Me, New EventArgs)
        SetButtonState(True)
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        SetButtonState(False)
        Try
            ' If this throws, the tip is skipped, but the buttons are still re-enabled below.
            Clipboard.SetImage(Me.pbScreenshot.Image)
            Me._Application.ShowMainTipForm(Language.GetString("截图已复制到系统剪切板"))
        Catch ex As Exception

        End Try

        SetButtonState(True)
    End Sub


    Private Sub btnSaveToPC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveToPC.Click
        SetButtonState(False)

        Dim mODialog As New SaveFileDialog
        Try
        mODialog.Filter = String.Format("{0}|*.Png", Language.GetString("截图"))
        ' The default name comes from the current local time, so saves made in different seconds
        ' get distinct names.
        mODialog.FileName = String.Format("{0}.Png", DateTime.Now.ToString("yyyy年MM月dd日_HH时mm分ss秒"))
        If mODialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CType(Me.pbScreenshot.Image, System.Drawing.Image).Save(mODialog.FileName, System.Drawing.Imaging.ImageFormat.Png)
            Me._Application.ShowMainTipForm(Language.GetString("截图已保存到电脑"))
        End If
        Catch ex As Exception
            ' Any failure while saving is shown to the user, and the Finally block disposes the
            ' dialog in every case.
            MessageBox.Show(Me, ex.Message)
        Finally
            mODialog.Dispose()
        End Try

        SetButtonState(True)
    End Sub

    Private Sub pbScreenshot_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbScreenshot.DoubleClick
        ' The modal viewer receives the same Image object and is disposed once ShowDialog returns.
        Dim mImageView As New Components.tbImageViewForm(Me._Application)
        mImageView.SrcPicture = Me.pbScreenshot.Image
        mImageView.ViewType = Welmero.Components.ViewType.BigShow
        mImageView.ShowListView = False
        mImageView.HideButton = CType(3088, Components.ToolBarButtonType)
        mImageView.ShowDialog()
        mImageView.Dispose()
    End Sub

    Private Sub SetButtonState(ByVal [Enable] As Boolean)
        Me.btnScreenshot.Enabled = [Enable]
        Me.btnScreenshotSetUp.Enabled = [Enable]
        Me.btnCopyToClipboard.Enabled = [Enable]
        Me.btnSaveToPC.Enabled = [Enable]
        ' DoEvents processes pending messages so the changed button state repaints before the
        ' caller's work continues on the UI thread.
        Application.DoEvents()
    End Sub
End Class
End Namespace
