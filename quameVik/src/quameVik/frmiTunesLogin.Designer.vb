Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmiTunesLogin
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnGoToiTunes = New Welmero.Components.tbButton()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnOK = New Welmero.Components.tbButton()
        Me.lblAppleID = New System.Windows.Forms.Label()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.btnSplit = New Welmero.Components.tbButton()
        Me.lblError = New System.Windows.Forms.Label()
        Me.bgwLogin = New System.ComponentModel.BackgroundWorker()
        Me.txtPassword = New Welmero.Components.tbTextBox()
        Me.txtAppleID = New System.Windows.Forms.ComboBox()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.btnGoToiTunes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGoToiTunes.BackColor = System.Drawing.Color.Transparent
        Me.btnGoToiTunes.BindingForm = Nothing
        Me.btnGoToiTunes.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGoToiTunes.Location = New System.Drawing.Point(15, 219)
        Me.btnGoToiTunes.Name = ""
        Me.btnGoToiTunes.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnGoToiTunes.Selectable = True
        Me.btnGoToiTunes.Size = New System.Drawing.Size(102, 25)
        Me.btnGoToiTunes.TabIndex = 4
        Me.btnGoToiTunes.tbAdriftIconWhenHover = False
        Me.btnGoToiTunes.tbAutoSize = False
        Me.btnGoToiTunes.tbAutoSizeEx = False
        Me.btnGoToiTunes.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnGoToiTunes.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnGoToiTunes.tbBadgeNumber = 0
        Me.btnGoToiTunes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGoToiTunes.tbEndEllipsis = False
        Me.btnGoToiTunes.tbIconHoldPlace = True
        Me.btnGoToiTunes.tbIconImage = Nothing
        Me.btnGoToiTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGoToiTunes.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnGoToiTunes.tbIconMore = False
        Me.btnGoToiTunes.tbIconMouseDown = Nothing
        Me.btnGoToiTunes.tbIconMouseHover = Nothing
        Me.btnGoToiTunes.tbIconMouseLeave = Nothing
        Me.btnGoToiTunes.tbIconPlaceText = 2
        Me.btnGoToiTunes.tbIconReadOnly = Nothing
        Me.btnGoToiTunes.tbImageMouseDown = Nothing
        Me.btnGoToiTunes.tbImageMouseHover = Nothing
        Me.btnGoToiTunes.tbImageMouseLeave = Nothing
        Me.btnGoToiTunes.tbReadOnly = False
        Me.btnGoToiTunes.tbShadow = False
        Me.btnGoToiTunes.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btnGoToiTunes.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGoToiTunes.tbShowNew = False
        Me.btnGoToiTunes.tbShowToolTipOnButton = False
        Me.btnGoToiTunes.tbSplit = ""
        Me.btnGoToiTunes.tbText = ""
        Me.btnGoToiTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGoToiTunes.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnGoToiTunes.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnGoToiTunes.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnGoToiTunes.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnGoToiTunes.tbTextMouseDownPlace = 0
        Me.btnGoToiTunes.tbToolTip = ""
        Me.btnGoToiTunes.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnGoToiTunes.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnGoToiTunes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(318, 219)
        Me.btnCancel.Name = ""
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(65, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbEndEllipsis = False
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbIconReadOnly = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowNew = False
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = ""
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(247, 219)
        Me.btnOK.Name = ""
        Me.btnOK.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(65, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBackgroundImage = My.Resources.btn_4_blue
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbEndEllipsis = False
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbIconPlaceText = 2
        Me.btnOK.tbIconReadOnly = Nothing
        Me.btnOK.tbImageMouseDown = Nothing
        Me.btnOK.tbImageMouseHover = Nothing
        Me.btnOK.tbImageMouseLeave = Nothing
        Me.btnOK.tbReadOnly = False
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(2, 144, 21)
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowNew = False
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = ""
        Me.btnOK.tbText = ""
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOK.tbTextColorDown = System.Drawing.Color.White
        Me.btnOK.tbTextColorHover = System.Drawing.Color.White
        Me.btnOK.tbTextMouseDownPlace = 0
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnOK.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAppleID.BackColor = System.Drawing.Color.Transparent
        Me.lblAppleID.ForeColor = System.Drawing.Color.FromArgb(107, 116, 123)
        Me.lblAppleID.Location = New System.Drawing.Point(8, 113)
        Me.lblAppleID.Name = ""
        Me.lblAppleID.Size = New System.Drawing.Size(83, 20)
        Me.lblAppleID.TabIndex = 33
        Me.lblAppleID.Text = ""
        Me.lblAppleID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblContent.BackColor = System.Drawing.Color.Transparent
        Me.lblContent.ForeColor = System.Drawing.Color.FromArgb(107, 116, 123)
        Me.lblContent.Location = New System.Drawing.Point(19, 39)
        Me.lblContent.Name = ""
        Me.lblContent.Size = New System.Drawing.Size(368, 71)
        Me.lblContent.TabIndex = 34
        Me.lblContent.Text = ""
        Me.lblContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.ForeColor = System.Drawing.Color.FromArgb(107, 116, 123)
        Me.lblPassword.Location = New System.Drawing.Point(8, 147)
        Me.lblPassword.Name = ""
        Me.lblPassword.Size = New System.Drawing.Size(83, 20)
        Me.lblPassword.TabIndex = 35
        Me.lblPassword.Text = ""
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(373, 1)
        Me.btn_close.Name = ""
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 36
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbIconReadOnly = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbReadOnly = False
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowNew = False
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplit.BackColor = System.Drawing.Color.Transparent
        Me.btnSplit.BindingForm = Nothing
        Me.btnSplit.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSplit.Location = New System.Drawing.Point(3, 35)
        Me.btnSplit.Name = ""
        Me.btnSplit.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSplit.Selectable = True
        Me.btnSplit.Size = New System.Drawing.Size(395, 1)
        Me.btnSplit.TabIndex = 38
        Me.btnSplit.tbAdriftIconWhenHover = False
        Me.btnSplit.tbAutoSize = False
        Me.btnSplit.tbAutoSizeEx = False
        Me.btnSplit.tbBackgroundImage = My.Resources.welcome_btn_split
        Me.btnSplit.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnSplit.tbBadgeNumber = 0
        Me.btnSplit.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSplit.tbEndEllipsis = False
        Me.btnSplit.tbIconHoldPlace = True
        Me.btnSplit.tbIconImage = Nothing
        Me.btnSplit.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSplit.tbIconMore = False
        Me.btnSplit.tbIconMouseDown = Nothing
        Me.btnSplit.tbIconMouseHover = Nothing
        Me.btnSplit.tbIconMouseLeave = Nothing
        Me.btnSplit.tbIconPlaceText = 2
        Me.btnSplit.tbIconReadOnly = Nothing
        Me.btnSplit.tbImageMouseDown = Nothing
        Me.btnSplit.tbImageMouseHover = Nothing
        Me.btnSplit.tbImageMouseLeave = Nothing
        Me.btnSplit.tbReadOnly = False
        Me.btnSplit.tbShadow = False
        Me.btnSplit.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnSplit.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSplit.tbShowNew = False
        Me.btnSplit.tbShowToolTipOnButton = False
        Me.btnSplit.tbSplit = ""
        Me.btnSplit.tbText = ""
        Me.btnSplit.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbTextColor = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDown = System.Drawing.Color.White
        Me.btnSplit.tbTextColorHover = System.Drawing.Color.White
        Me.btnSplit.tbTextMouseDownPlace = 0
        Me.btnSplit.tbToolTip = ""
        Me.btnSplit.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnSplit.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnSplit.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblError.BackColor = System.Drawing.Color.Transparent
        Me.lblError.ForeColor = System.Drawing.Color.FromArgb(107, 116, 123)
        Me.lblError.Location = New System.Drawing.Point(100, 175)
        Me.lblError.Name = ""
        Me.lblError.Size = New System.Drawing.Size(286, 37)
        Me.lblError.TabIndex = 39
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bgwLogin.WorkerSupportsCancellation = True
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.BackColor = System.Drawing.Color.White
        Me.txtPassword.BorderColor = System.Drawing.Color.FromArgb(189, 189, 189)
        Me.txtPassword.BorderColorFocus = System.Drawing.Color.FromArgb(211, 227, 245)
        Me.txtPassword.BorderColorFocusIn = System.Drawing.Color.FromArgb(63, 131, 209)
        Me.txtPassword.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtPassword.ForeColor = System.Drawing.Color.Black
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txtPassword.Location = New System.Drawing.Point(97, 146)
        Me.txtPassword.MaxLength = 256
        Me.txtPassword.Name = ""
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPassword.Size = New System.Drawing.Size(246, 21)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.Tag = Nothing
        Me.txtPassword.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnglishAndNumberAndChar
        Me.txtPassword.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtPassword.tbSelMark = True
        Me.txtPassword.tbTextBind = ""
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPassword.TextFormat = Welmero.Components.tbTextFormat.Normal
        Me.txtPassword.TextTip = ""
        Me.txtAppleID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAppleID.FormattingEnabled = True
        Me.txtAppleID.Location = New System.Drawing.Point(97, 113)
        Me.txtAppleID.Name = ""
        Me.txtAppleID.Size = New System.Drawing.Size(247, 20)
        Me.txtAppleID.TabIndex = 0
        Me.pbLoading.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbLoading.BackColor = System.Drawing.Color.Transparent
        Me.pbLoading.Image = My.Resources.gif_loading_16
        Me.pbLoading.Location = New System.Drawing.Point(75, 185)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = ""
        Me.pbLoading.Size = New System.Drawing.Size(16, 16)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLoading.TabIndex = 40
        Me.pbLoading.TabStop = False
        Me.pbLoading.Visible = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(400, 262)
        Me.Controls.Add(Me.pbLoading)
        Me.Controls.Add(Me.txtAppleID)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.btnSplit)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblContent)
        Me.Controls.Add(Me.lblAppleID)
        Me.Controls.Add(Me.btnGoToiTunes)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = ""
        Me.tbGuiBackground = My.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = ""
        Me.tbTitleBackColor = System.Drawing.Color.White
        Me.tbTitleFont = New System.Drawing.Font("", 9.0!)
        Me.tbTitleForeColor = System.Drawing.Color.FromArgb(86, 86, 86)
        Me.tbTitleLocation = New System.Drawing.Point(6, 5)
        Me.Text = ""
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents btnGoToiTunes As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents lblAppleID As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnSplit As Welmero.Components.tbButton
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents bgwLogin As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtPassword As Welmero.Components.tbTextBox
    Friend WithEvents txtAppleID As System.Windows.Forms.ComboBox
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
End Class
End Namespace
