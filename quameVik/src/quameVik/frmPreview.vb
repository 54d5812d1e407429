' Shows a captured screenshot and lets the user copy it to the clipboard, save it as a PNG, open
' it in a larger viewer, or request a new capture. The capture is not done here: the quick button
' raises ReGetScreenshot, and other code can push state back through SetPanelLoading,
' SetPictureBoxImage and SetLabelMessageStatus. Each of these re-enters itself through Invoke when
' called off the UI thread. A shell preference kept in IniSetting is switched from the setup menu
' and also sets the message label's layout. EnableButton locks or unlocks the four buttons around
' each operation.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmPreview
    Inherits tbBaseGuiForm
    Public Event ReGetScreenshot As EventHandler
    Private MyApplication As IApplication = Nothing

    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()

        '此调用是设计器所必需的。
        InitializeComponent()

        Me.MyApplication = application
        ' Language comes from the host application, so the strings looked up in SetInterface
        ' follow its language.
        Language = application.Language
        Me.Icon = My.Resources.quameVik
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("CapturePreview")

        lblMessage.Text = Language.GetString("Loading")
        btnCopyToClipboard.Text = Language.GetString("CopyToClipboard")
        btnSaveToPC.Text = Language.GetString("SaveToPC")
        Me.tsmiScreenshot.Text = Language.GetString("AutoScreenshotShell")
        tsmiScreenshotShell.Text = Language.GetString("ScreenshotShell")
        btnScreenshot.tbToolTip = Language.GetString("Quicken")
        btnScreenshotSetUp.tbToolTip = Language.GetString("ReScreenshot")
        lblLoading.Text = Language.GetString("LoadingEx")
        Me.lblState.Text = ""
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' The animated loading image is assigned only when Common.RunInChina is true.
        If Common.RunInChina Then
            Common.SetImageLocation(pbLoading, My.Resources.gif_loading_24)
        End If
    End Sub

    ''' <summary>
    ''' The check marks are re-read from the stored setting each time, just before the menu opens,
    ''' so they match the current value.
    ''' </summary>
    Private Sub btnScreenshotSetUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScreenshotSetUp.Click
        If IniSetting.GetScreenshotShell() Then
            tsmiScreenshotShell.Image = My.Resources.tsmi_checked
            tsmiScreenshot.Image = Nothing
        Else
            tsmiScreenshotShell.Image = Nothing
            tsmiScreenshot.Image = My.Resources.tsmi_checked
        End If
        munSetUp.Show(Me.btnScreenshotSetUp, New Point(0, btnScreenshotSetUp.Bottom + 1))
    End Sub

    ''' <summary>
    ''' This item and tsmiScreenshotShell act as a radio pair: each checks itself, clears the other
    ''' and stores the choice.
    ''' </summary>
    Private Sub tsmiScreenshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiScreenshot.Click
        tsmiScreenshotShell.Image = Nothing
        tsmiScreenshot.Image = My.Resources.tsmi_checked
        IniSetting.SetScreenshotShell(False)
    End Sub

    Private Sub tsmiScreenshotShell_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiScreenshotShell.Click
        tsmiScreenshotShell.Image = My.Resources.tsmi_checked
        tsmiScreenshot.Image = Nothing
        IniSetting.SetScreenshotShell(True)
    End Sub

    Private Sub btnScreenshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScreenshot.Click
        EnableButton(False)
        ' RaiseEvent returns only after every handler has finished, so the buttons stay disabled
        ' for the whole synchronous run.
        RaiseEvent ReGetScreenshot(Me, New EventArgs())
        EnableButton(True)
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyToClipboard.Click
        ' If setting the clipboard fails, the error is dropped and the status text is left as it
        ' was.
        Try '捕捉可能的保存异常
            Clipboard.SetImage(Me.pbScreenshot.Image)
            Me.lblState.Text = Language.GetString("S_AddToClipboard") '"已添加至剪切板"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSaveToPC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveToPC.Click
        Me.EnableButton(False)

        Dim f As SaveFileDialog = New SaveFileDialog()
        f.Filter = String.Format("{0}|*.png", Language.GetString("ImageFileTypeAllSupported"))
        ' The default name ends with a two-digit year, month and day, an underscore, then the
        ' 24-hour time.
        f.FileName = String.Format("截图_{0}", System.DateTime.Now.ToString("yyMMdd_HHmmss"))
        If f.ShowDialog() = DialogResult.OK Then
            ' Always written in PNG format, whatever extension the user types.
            Me.pbScreenshot.Image.Save(f.FileName, System.Drawing.Imaging.ImageFormat.Png)
            Me.lblState.Text = Language.GetString("Saved") '"已保存"
        End If

        Me.EnableButton(True)
    End Sub

    Private Sub pbScreenshot_DoubleClick(sender As Object, e As EventArgs) Handles pbScreenshot.DoubleClick
        Dim f As tbImageViewForm
        f = New tbImageViewForm
        f.SrcPicture = pbScreenshot.Image
        f.ViewType = 1
        f.ShowListView = False
        ' The flags are OR-ed together so that rotation and zoom-ratio buttons are all hidden in
        ' the viewer.
        f.HideButton = ToolBarButtonType.Rotate Or ToolBarButtonType.ZoomRatio Or ToolBarButtonType.LeftRotate Or ToolBarButtonType.RightRotate
        f.ShowDialog()
        ' The dialog is disposed explicitly once it has closed.
        f.Dispose()
    End Sub

    Private Sub EnableButton(ByVal blnEnable As Boolean)
        Me.btnScreenshot.Enabled = blnEnable
        Me.btnScreenshotSetUp.Enabled = blnEnable
        Me.btnCopyToClipboard.Enabled = blnEnable
        btnSaveToPC.Enabled = blnEnable
        ' Pumps pending messages so the button states repaint before any long synchronous work
        ' continues.
        Application.DoEvents()
    End Sub

#Region "Public Functions"
    Public Sub SetLabelMessageStatus(ByVal blnStatus As Boolean, ByVal is_iPhone As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLabelMessageStatusHandler(AddressOf SetLabelMessageStatus), blnStatus, is_iPhone)
            Return
        End If

        Me.lblMessage.Visible = blnStatus
        ' When the label is hidden, its size and position are left unchanged.
        If Not blnStatus Then Return

        Me.lblMessage.Padding = Padding.Empty
        If is_iPhone AndAlso IniSetting.GetScreenshotShell() Then
            Me.lblMessage.Width = 120
            Me.lblMessage.Font = Common.CreateFont("Microsoft YaHei", 9, FontStyle.Regular)
        Else
            Me.lblMessage.Width = 165
            Me.lblMessage.Font = Common.CreateFont("Microsoft YaHei", 9.75, FontStyle.Regular)
        End If

        ' Centers the label horizontally. "/" gives a Double and CInt rounds half to even, so a
        ' 400-pixel form with a 165-pixel label gives x = CInt(117.5) = 118.
        Me.lblMessage.Location = New Point(CInt((Me.Width - Me.lblMessage.Width) / 2), Me.lblMessage.Location.Y)
    End Sub

    Public Sub SetPictureBoxImage(ByVal img As System.Drawing.Image)
        If Me.InvokeRequired Then
            Me.Invoke(New SetPictureBoxImageHandler(AddressOf SetPictureBoxImage), img)
            Return
        End If

        ' Zoom scales the image to fit while keeping its aspect ratio.
        Me.pbScreenshot.SizeMode = PictureBoxSizeMode.Zoom
        Me.pbScreenshot.Image = img
    End Sub

    Public Sub SetPanelLoading(ByVal blnVisible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetPanelLoadingHandler(AddressOf SetPanelLoading), blnVisible)
            Return
        End If

        Me.pnlLoading.Visible = blnVisible
        Me.pbScreenshot.Visible = Not blnVisible
        EnableButton(Not blnVisible)

        If Not blnVisible Then
            ' Sends the panel behind the picture box so the screenshot shows on top.
            Me.pnlLoading.SendToBack()
            Return
        End If

        ' Centers the icon and label as one group. For example, a panel of 300, an icon of 24 and
        ' a label of 100 give (300 - 124) \ 2 = 88. The label then starts at the icon's right edge
        ' and is centered vertically against it.
        Dim x As Integer = (Me.pnlLoading.Width - Me.pbLoading.Width - Me.lblLoading.Width) \ 2
        Me.pbLoading.Left = x
        Me.lblLoading.Location = New Point(Me.pbLoading.Right, Me.pbLoading.Top + (Me.pbLoading.Height - Me.lblLoading.Height) \ 2)
        Me.pnlLoading.BringToFront()
    End Sub

    ''' <summary>
    ''' These delegates match the signatures of the public setters so Invoke can call them back on
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub SetLabelMessageStatusHandler(p0 As Boolean, p1 As Boolean)
    Private Delegate Sub SetPictureBoxImageHandler(p0 As Image)
    Private Delegate Sub SetPanelLoadingHandler(p0 As Boolean)

#End Region

End Class
End Namespace
