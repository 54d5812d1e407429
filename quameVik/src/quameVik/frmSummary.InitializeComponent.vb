Namespace quameVik
    Partial Public Class frmSummary
        Inherits quameVik.frmDeviceBase

#Region " Windows 窗体设计器生成的代码 "

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.lblVersion = New Welmero.Components.tbLabel()
            Me.btnDisconnect = New Welmero.Components.tbButton()
            Me.lblDownloadProgress = New Welmero.Components.tbLabel()
            Me.pnlChangeDeviceName = New Welmero.Components.tbPanel()
            Me.txtNameValue = New Welmero.Components.tbTextBox()
            Me.btnChangeCancel = New Welmero.Components.tbButton()
            Me.btnChangeOK = New Welmero.Components.tbButton()
            Me.pbDevice = New System.Windows.Forms.PictureBox()
            Me.pnlScreenshot = New Welmero.Components.tbPanel()
            Me.btnScreenshotSetUp = New Welmero.Components.tbButton()
            Me.btnScreenshotPlay = New Welmero.Components.tbButton()
            Me.btnScreenshotWeiBo = New Welmero.Components.tbButton()
            Me.btnScreenshot = New Welmero.Components.tbButton()
            Me.btn_EntryRecovery = New Welmero.Components.tbButton()
            Me.btnRename = New Welmero.Components.tbButton()
            Me.tbCapacity = New Welmero.Components.tbDeviceCapacity()
            Me.picLoading = New System.Windows.Forms.PictureBox()
            Me.btnRefresh = New Welmero.Components.tbButton()
            Me.btnDetail = New Welmero.Components.tbButton()
            Me.lblNameValue = New Welmero.Components.tbLabel()
            Me.cmsSetting = New Welmero.Components.tbContextMenuStrip(Me.components)
            Me.tsmiScreenshot = New System.Windows.Forms.ToolStripMenuItem()
            Me.tsmiScreenshotShell = New System.Windows.Forms.ToolStripMenuItem()
            Me.btnApps = New Welmero.Components.tbButton()
            Me.btnMusic = New Welmero.Components.tbButton()
            Me.btnVideo = New Welmero.Components.tbButton()
            Me.btnContacts = New Welmero.Components.tbButton()
            Me.btnBooks = New Welmero.Components.tbButton()
            Me.btnPhoto = New Welmero.Components.tbButton()
            Me.btnSplit = New Welmero.Components.tbButton()
            Me.btnRepair = New Welmero.Components.tbButton()
            Me.btnTuiMC = New Welmero.Components.tbButton()
            Me.bgwTui = New System.ComponentModel.BackgroundWorker()
            Me.tmrTui = New System.Windows.Forms.Timer(Me.components)
            Me.btnJump = New Welmero.Components.tbButton()
            Me.btnTui = New Welmero.Components.tbButton()
            Me.lblTuiProgress = New Welmero.Components.tbLabel()
            Me.pnlChangeDeviceName.SuspendLayout()
            CType(Me.pbDevice, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlScreenshot.SuspendLayout()
            Me.tbCapacity.SuspendLayout()
            CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.cmsSetting.SuspendLayout()
            Me.SuspendLayout()
            '
            'btn_close
            '
            Me.btn_close.Location = New System.Drawing.Point(776, 0)
            '
            'btn_normal
            '
            Me.btn_normal.Location = New System.Drawing.Point(752, 0)
            '
            'btn_minimize
            '
            Me.btn_minimize.Location = New System.Drawing.Point(728, 0)
            '
            'lblVersion
            '
            Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.lblVersion.AutoSize = True
            Me.lblVersion.Font = New System.Drawing.Font("", 9.0!)
            Me.lblVersion.ForeColor = Color.FromArgb(46, 65, 88)
            Me.lblVersion.Location = New System.Drawing.Point(344, 110)
            Me.lblVersion.Name = ""
            Me.lblVersion.Size = New System.Drawing.Size(194, 24)
            Me.lblVersion.TabIndex = 17
            Me.lblVersion.tbAdriftWhenHover = False
            Me.lblVersion.tbAutoEllipsis = False
            Me.lblVersion.tbAutoSize = True
            Me.lblVersion.tbHideImage = False
            Me.lblVersion.tbIconImage = Nothing
            Me.lblVersion.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblVersion.tbIconPlaceText = 5
            Me.lblVersion.tbShadow = False
            Me.lblVersion.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.lblVersion.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblVersion.tbShowScrolling = False
            Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'btnDisconnect
            '
            Me.btnDisconnect.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnDisconnect.BackColor = Color.Transparent
            Me.btnDisconnect.BindingForm = Nothing
            Me.btnDisconnect.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnDisconnect.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnDisconnect.Location = New System.Drawing.Point(584, 88)
            Me.btnDisconnect.Name = ""
            Me.btnDisconnect.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnDisconnect.Selectable = True
            Me.btnDisconnect.Size = New System.Drawing.Size(15, 15)
            Me.btnDisconnect.TabIndex = 16
            Me.btnDisconnect.TabStop = False
            Me.btnDisconnect.tbAdriftIconWhenHover = False
            Me.btnDisconnect.tbAutoSize = True
            Me.btnDisconnect.tbAutoSizeEx = False
            Me.btnDisconnect.tbBackgroundImage = My.Resources.summary_btn_3_disconnect
            Me.btnDisconnect.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnDisconnect.tbBadgeNumber = 0
            Me.btnDisconnect.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnDisconnect.tbEndEllipsis = False
            Me.btnDisconnect.tbIconHoldPlace = True
            Me.btnDisconnect.tbIconImage = Nothing
            Me.btnDisconnect.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnDisconnect.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnDisconnect.tbIconMore = False
            Me.btnDisconnect.tbIconMouseDown = Nothing
            Me.btnDisconnect.tbIconMouseHover = Nothing
            Me.btnDisconnect.tbIconMouseLeave = Nothing
            Me.btnDisconnect.tbIconPlaceText = 2
            Me.btnDisconnect.tbIconReadOnly = Nothing
            Me.btnDisconnect.tbImageMouseDown = Nothing
            Me.btnDisconnect.tbImageMouseHover = Nothing
            Me.btnDisconnect.tbImageMouseLeave = Nothing
            Me.btnDisconnect.tbReadOnly = False
            Me.btnDisconnect.tbShadow = False
            Me.btnDisconnect.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnDisconnect.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnDisconnect.tbShowNew = False
            Me.btnDisconnect.tbShowToolTipOnButton = False
            Me.btnDisconnect.tbSplit = ""
            Me.btnDisconnect.tbText = ""
            Me.btnDisconnect.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnDisconnect.tbTextColor = Color.Black
            Me.btnDisconnect.tbTextColorDisable = Color.Black
            Me.btnDisconnect.tbTextColorDown = Color.Black
            Me.btnDisconnect.tbTextColorHover = Color.Black
            Me.btnDisconnect.tbTextMouseDownPlace = 0
            Me.btnDisconnect.tbToolTip = ""
            Me.btnDisconnect.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnDisconnect.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnDisconnect.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'lblDownloadProgress
            '
            Me.lblDownloadProgress.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.lblDownloadProgress.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.lblDownloadProgress.ForeColor = System.Drawing.SystemColors.ControlDarkDark
            Me.lblDownloadProgress.Location = New System.Drawing.Point(83, 417)
            Me.lblDownloadProgress.Name = ""
            Me.lblDownloadProgress.Size = New System.Drawing.Size(216, 17)
            Me.lblDownloadProgress.TabIndex = 6
            Me.lblDownloadProgress.tbAdriftWhenHover = False
            Me.lblDownloadProgress.tbAutoEllipsis = False
            Me.lblDownloadProgress.tbAutoSize = False
            Me.lblDownloadProgress.tbHideImage = False
            Me.lblDownloadProgress.tbIconImage = Nothing
            Me.lblDownloadProgress.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblDownloadProgress.tbIconPlaceText = 5
            Me.lblDownloadProgress.tbShadow = False
            Me.lblDownloadProgress.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.lblDownloadProgress.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblDownloadProgress.tbShowScrolling = False
            Me.lblDownloadProgress.Text = ""
            Me.lblDownloadProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.lblDownloadProgress.Visible = False
            '
            'pnlChangeDeviceName
            '
            Me.pnlChangeDeviceName.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.pnlChangeDeviceName.Controls.Add(Me.txtNameValue)
            Me.pnlChangeDeviceName.Controls.Add(Me.btnChangeCancel)
            Me.pnlChangeDeviceName.Controls.Add(Me.btnChangeOK)
            Me.pnlChangeDeviceName.Location = New System.Drawing.Point(334, 166)
            Me.pnlChangeDeviceName.Name = ""
            Me.pnlChangeDeviceName.Size = New System.Drawing.Size(226, 34)
            Me.pnlChangeDeviceName.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
            Me.pnlChangeDeviceName.TabIndex = 14
            Me.pnlChangeDeviceName.tbBackgroundImage = Nothing
            Me.pnlChangeDeviceName.tbShowWatermark = False
            Me.pnlChangeDeviceName.tbSplit = ""
            Me.pnlChangeDeviceName.tbWatermark = Nothing
            Me.pnlChangeDeviceName.tbWatermarkAlign = System.Drawing.ContentAlignment.TopLeft
            Me.pnlChangeDeviceName.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            Me.pnlChangeDeviceName.Visible = False
            '
            'txtNameValue
            '
            Me.txtNameValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.txtNameValue.BackColor = Color.White
            Me.txtNameValue.BorderColor = Color.FromArgb(189, 189, 189)
            Me.txtNameValue.BorderColorFocus = Color.FromArgb(211, 227, 245)
            Me.txtNameValue.BorderColorFocusIn = Color.FromArgb(63, 131, 209)
            Me.txtNameValue.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
            Me.txtNameValue.Font = New System.Drawing.Font("", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.txtNameValue.ForeColor = Color.Black
            Me.txtNameValue.ImeMode = System.Windows.Forms.ImeMode.Hangul
            Me.txtNameValue.Location = New System.Drawing.Point(0, 1)
            Me.txtNameValue.Margin = New System.Windows.Forms.Padding(0)
            Me.txtNameValue.MaxLength = 50
            Me.txtNameValue.Name = ""
            Me.txtNameValue.ScrollBars = System.Windows.Forms.ScrollBars.None
            Me.txtNameValue.Size = New System.Drawing.Size(255, 33)
            Me.txtNameValue.TabIndex = 0
            Me.txtNameValue.Tag = Nothing
            Me.txtNameValue.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
            Me.txtNameValue.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
            Me.txtNameValue.tbSelMark = True
            Me.txtNameValue.tbTextBind = ""
            Me.txtNameValue.Text = ""
            Me.txtNameValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            Me.txtNameValue.TextFormat = Welmero.Components.tbTextFormat.Normal
            Me.txtNameValue.TextTip = ""
            '
            'btnChangeCancel
            '
            Me.btnChangeCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnChangeCancel.BackColor = Color.Transparent
            Me.btnChangeCancel.BindingForm = Nothing
            Me.btnChangeCancel.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnChangeCancel.Location = New System.Drawing.Point(199, 0)
            Me.btnChangeCancel.Margin = New System.Windows.Forms.Padding(0)
            Me.btnChangeCancel.Name = ""
            Me.btnChangeCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnChangeCancel.Selectable = True
            Me.btnChangeCancel.Size = New System.Drawing.Size(25, 24)
            Me.btnChangeCancel.TabIndex = 0
            Me.btnChangeCancel.TabStop = False
            Me.btnChangeCancel.tbAdriftIconWhenHover = False
            Me.btnChangeCancel.tbAutoSize = False
            Me.btnChangeCancel.tbAutoSizeEx = False
            Me.btnChangeCancel.tbBackgroundImage = My.Resources.summary_btn_4_close
            Me.btnChangeCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnChangeCancel.tbBadgeNumber = 0
            Me.btnChangeCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnChangeCancel.tbEndEllipsis = False
            Me.btnChangeCancel.tbIconHoldPlace = True
            Me.btnChangeCancel.tbIconImage = Nothing
            Me.btnChangeCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnChangeCancel.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnChangeCancel.tbIconMore = False
            Me.btnChangeCancel.tbIconMouseDown = Nothing
            Me.btnChangeCancel.tbIconMouseHover = Nothing
            Me.btnChangeCancel.tbIconMouseLeave = Nothing
            Me.btnChangeCancel.tbIconPlaceText = 2
            Me.btnChangeCancel.tbIconReadOnly = Nothing
            Me.btnChangeCancel.tbImageMouseDown = Nothing
            Me.btnChangeCancel.tbImageMouseHover = Nothing
            Me.btnChangeCancel.tbImageMouseLeave = Nothing
            Me.btnChangeCancel.tbReadOnly = False
            Me.btnChangeCancel.tbShadow = False
            Me.btnChangeCancel.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnChangeCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnChangeCancel.tbShowNew = False
            Me.btnChangeCancel.tbShowToolTipOnButton = False
            Me.btnChangeCancel.tbSplit = ""
            Me.btnChangeCancel.tbText = ""
            Me.btnChangeCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnChangeCancel.tbTextColor = Color.Black
            Me.btnChangeCancel.tbTextColorDisable = Color.Black
            Me.btnChangeCancel.tbTextColorDown = Color.Black
            Me.btnChangeCancel.tbTextColorHover = Color.Black
            Me.btnChangeCancel.tbTextMouseDownPlace = 0
            Me.btnChangeCancel.tbToolTip = ""
            Me.btnChangeCancel.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnChangeCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnChangeCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnChangeCancel.Visible = False
            '
            'btnChangeOK
            '
            Me.btnChangeOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnChangeOK.BackColor = Color.Transparent
            Me.btnChangeOK.BindingForm = Nothing
            Me.btnChangeOK.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnChangeOK.Location = New System.Drawing.Point(175, 0)
            Me.btnChangeOK.Margin = New System.Windows.Forms.Padding(0)
            Me.btnChangeOK.Name = ""
            Me.btnChangeOK.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnChangeOK.Selectable = True
            Me.btnChangeOK.Size = New System.Drawing.Size(25, 24)
            Me.btnChangeOK.TabIndex = 1
            Me.btnChangeOK.TabStop = False
            Me.btnChangeOK.tbAdriftIconWhenHover = False
            Me.btnChangeOK.tbAutoSize = False
            Me.btnChangeOK.tbAutoSizeEx = False
            Me.btnChangeOK.tbBackgroundImage = My.Resources.summary_btn_4_ok
            Me.btnChangeOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnChangeOK.tbBadgeNumber = 0
            Me.btnChangeOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnChangeOK.tbEndEllipsis = False
            Me.btnChangeOK.tbIconHoldPlace = True
            Me.btnChangeOK.tbIconImage = Nothing
            Me.btnChangeOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnChangeOK.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnChangeOK.tbIconMore = False
            Me.btnChangeOK.tbIconMouseDown = Nothing
            Me.btnChangeOK.tbIconMouseHover = Nothing
            Me.btnChangeOK.tbIconMouseLeave = Nothing
            Me.btnChangeOK.tbIconPlaceText = 2
            Me.btnChangeOK.tbIconReadOnly = Nothing
            Me.btnChangeOK.tbImageMouseDown = Nothing
            Me.btnChangeOK.tbImageMouseHover = Nothing
            Me.btnChangeOK.tbImageMouseLeave = Nothing
            Me.btnChangeOK.tbReadOnly = False
            Me.btnChangeOK.tbShadow = False
            Me.btnChangeOK.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnChangeOK.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnChangeOK.tbShowNew = False
            Me.btnChangeOK.tbShowToolTipOnButton = False
            Me.btnChangeOK.tbSplit = "welcome-split.png"
            Me.btnChangeOK.tbText = ""
            Me.btnChangeOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnChangeOK.tbTextColor = Color.Black
            Me.btnChangeOK.tbTextColorDisable = Color.Black
            Me.btnChangeOK.tbTextColorDown = Color.Black
            Me.btnChangeOK.tbTextColorHover = Color.Black
            Me.btnChangeOK.tbTextMouseDownPlace = 0
            Me.btnChangeOK.tbToolTip = ""
            Me.btnChangeOK.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnChangeOK.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
            Me.btnChangeOK.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnChangeOK.Visible = False
            '
            'pbDevice
            '
            Me.pbDevice.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.pbDevice.Location = New System.Drawing.Point(69, 56)
            Me.pbDevice.Margin = New System.Windows.Forms.Padding(0)
            Me.pbDevice.Name = ""
            Me.pbDevice.Size = New System.Drawing.Size(240, 321)
            Me.pbDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
            Me.pbDevice.TabIndex = 0
            Me.pbDevice.TabStop = False
            '
            'pnlScreenshot
            '
            Me.pnlScreenshot.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.pnlScreenshot.Controls.Add(Me.btnScreenshotSetUp)
            Me.pnlScreenshot.Controls.Add(Me.btnScreenshotPlay)
            Me.pnlScreenshot.Controls.Add(Me.btnScreenshotWeiBo)
            Me.pnlScreenshot.Controls.Add(Me.btnScreenshot)
            Me.pnlScreenshot.Location = New System.Drawing.Point(111, 383)
            Me.pnlScreenshot.Name = ""
            Me.pnlScreenshot.Size = New System.Drawing.Size(160, 28)
            Me.pnlScreenshot.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
            Me.pnlScreenshot.TabIndex = 7
            Me.pnlScreenshot.tbBackgroundImage = Nothing
            Me.pnlScreenshot.tbShowWatermark = False
            Me.pnlScreenshot.tbSplit = "welcome_under_rename_split.png"
            Me.pnlScreenshot.tbWatermark = Nothing
            Me.pnlScreenshot.tbWatermarkAlign = System.Drawing.ContentAlignment.TopLeft
            Me.pnlScreenshot.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            '
            'btnScreenshotSetUp
            '
            Me.btnScreenshotSetUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnScreenshotSetUp.BackColor = Color.Transparent
            Me.btnScreenshotSetUp.BindingForm = Nothing
            Me.btnScreenshotSetUp.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnScreenshotSetUp.Location = New System.Drawing.Point(121, 5)
            Me.btnScreenshotSetUp.Name = ""
            Me.btnScreenshotSetUp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnScreenshotSetUp.Selectable = True
            Me.btnScreenshotSetUp.Size = New System.Drawing.Size(18, 18)
            Me.btnScreenshotSetUp.TabIndex = 3
            Me.btnScreenshotSetUp.TabStop = False
            Me.btnScreenshotSetUp.tbAdriftIconWhenHover = False
            Me.btnScreenshotSetUp.tbAutoSize = False
            Me.btnScreenshotSetUp.tbAutoSizeEx = False
            Me.btnScreenshotSetUp.tbBackgroundImage = My.Resources.btn_4_setting
            Me.btnScreenshotSetUp.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnScreenshotSetUp.tbBadgeNumber = 0
            Me.btnScreenshotSetUp.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnScreenshotSetUp.tbEndEllipsis = False
            Me.btnScreenshotSetUp.tbIconHoldPlace = True
            Me.btnScreenshotSetUp.tbIconImage = Nothing
            Me.btnScreenshotSetUp.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnScreenshotSetUp.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnScreenshotSetUp.tbIconMore = False
            Me.btnScreenshotSetUp.tbIconMouseDown = Nothing
            Me.btnScreenshotSetUp.tbIconMouseHover = Nothing
            Me.btnScreenshotSetUp.tbIconMouseLeave = Nothing
            Me.btnScreenshotSetUp.tbIconPlaceText = 2
            Me.btnScreenshotSetUp.tbIconReadOnly = Nothing
            Me.btnScreenshotSetUp.tbImageMouseDown = Nothing
            Me.btnScreenshotSetUp.tbImageMouseHover = Nothing
            Me.btnScreenshotSetUp.tbImageMouseLeave = Nothing
            Me.btnScreenshotSetUp.tbReadOnly = False
            Me.btnScreenshotSetUp.tbShadow = False
            Me.btnScreenshotSetUp.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnScreenshotSetUp.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnScreenshotSetUp.tbShowNew = False
            Me.btnScreenshotSetUp.tbShowToolTipOnButton = False
            Me.btnScreenshotSetUp.tbSplit = ""
            Me.btnScreenshotSetUp.tbText = ""
            Me.btnScreenshotSetUp.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnScreenshotSetUp.tbTextColor = Color.Black
            Me.btnScreenshotSetUp.tbTextColorDisable = Color.Black
            Me.btnScreenshotSetUp.tbTextColorDown = Color.Black
            Me.btnScreenshotSetUp.tbTextColorHover = Color.Black
            Me.btnScreenshotSetUp.tbTextMouseDownPlace = 0
            Me.btnScreenshotSetUp.tbToolTip = ""
            Me.btnScreenshotSetUp.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnScreenshotSetUp.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnScreenshotSetUp.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnScreenshotPlay
            '
            Me.btnScreenshotPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnScreenshotPlay.BackColor = Color.Transparent
            Me.btnScreenshotPlay.BindingForm = Nothing
            Me.btnScreenshotPlay.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnScreenshotPlay.Location = New System.Drawing.Point(71, 5)
            Me.btnScreenshotPlay.Name = ""
            Me.btnScreenshotPlay.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnScreenshotPlay.Selectable = True
            Me.btnScreenshotPlay.Size = New System.Drawing.Size(18, 18)
            Me.btnScreenshotPlay.TabIndex = 2
            Me.btnScreenshotPlay.TabStop = False
            Me.btnScreenshotPlay.tbAdriftIconWhenHover = False
            Me.btnScreenshotPlay.tbAutoSize = False
            Me.btnScreenshotPlay.tbAutoSizeEx = False
            Me.btnScreenshotPlay.tbBackgroundImage = My.Resources.btn_4_fullScreen
            Me.btnScreenshotPlay.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnScreenshotPlay.tbBadgeNumber = 0
            Me.btnScreenshotPlay.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnScreenshotPlay.tbEndEllipsis = False
            Me.btnScreenshotPlay.tbIconHoldPlace = True
            Me.btnScreenshotPlay.tbIconImage = Nothing
            Me.btnScreenshotPlay.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnScreenshotPlay.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnScreenshotPlay.tbIconMore = False
            Me.btnScreenshotPlay.tbIconMouseDown = Nothing
            Me.btnScreenshotPlay.tbIconMouseHover = Nothing
            Me.btnScreenshotPlay.tbIconMouseLeave = Nothing
            Me.btnScreenshotPlay.tbIconPlaceText = 2
            Me.btnScreenshotPlay.tbIconReadOnly = Nothing
            Me.btnScreenshotPlay.tbImageMouseDown = Nothing
            Me.btnScreenshotPlay.tbImageMouseHover = Nothing
            Me.btnScreenshotPlay.tbImageMouseLeave = Nothing
            Me.btnScreenshotPlay.tbReadOnly = False
            Me.btnScreenshotPlay.tbShadow = False
            Me.btnScreenshotPlay.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnScreenshotPlay.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnScreenshotPlay.tbShowNew = False
            Me.btnScreenshotPlay.tbShowToolTipOnButton = False
            Me.btnScreenshotPlay.tbSplit = ""
            Me.btnScreenshotPlay.tbText = ""
            Me.btnScreenshotPlay.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnScreenshotPlay.tbTextColor = Color.Black
            Me.btnScreenshotPlay.tbTextColorDisable = Color.Black
            Me.btnScreenshotPlay.tbTextColorDown = Color.Black
            Me.btnScreenshotPlay.tbTextColorHover = Color.Black
            Me.btnScreenshotPlay.tbTextMouseDownPlace = 0
            Me.btnScreenshotPlay.tbToolTip = ""
            Me.btnScreenshotPlay.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnScreenshotPlay.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnScreenshotPlay.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnScreenshotWeiBo
            '
            Me.btnScreenshotWeiBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnScreenshotWeiBo.BackColor = Color.Transparent
            Me.btnScreenshotWeiBo.BindingForm = Nothing
            Me.btnScreenshotWeiBo.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnScreenshotWeiBo.Location = New System.Drawing.Point(94, 5)
            Me.btnScreenshotWeiBo.Name = ""
            Me.btnScreenshotWeiBo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnScreenshotWeiBo.Selectable = True
            Me.btnScreenshotWeiBo.Size = New System.Drawing.Size(18, 18)
            Me.btnScreenshotWeiBo.TabIndex = 1
            Me.btnScreenshotWeiBo.TabStop = False
            Me.btnScreenshotWeiBo.tbAdriftIconWhenHover = False
            Me.btnScreenshotWeiBo.tbAutoSize = False
            Me.btnScreenshotWeiBo.tbAutoSizeEx = False
            Me.btnScreenshotWeiBo.tbBackgroundImage = My.Resources.btn_4_sharing
            Me.btnScreenshotWeiBo.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnScreenshotWeiBo.tbBadgeNumber = 0
            Me.btnScreenshotWeiBo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnScreenshotWeiBo.tbEndEllipsis = False
            Me.btnScreenshotWeiBo.tbIconHoldPlace = True
            Me.btnScreenshotWeiBo.tbIconImage = Nothing
            Me.btnScreenshotWeiBo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnScreenshotWeiBo.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnScreenshotWeiBo.tbIconMore = False
            Me.btnScreenshotWeiBo.tbIconMouseDown = Nothing
            Me.btnScreenshotWeiBo.tbIconMouseHover = Nothing
            Me.btnScreenshotWeiBo.tbIconMouseLeave = Nothing
            Me.btnScreenshotWeiBo.tbIconPlaceText = 2
            Me.btnScreenshotWeiBo.tbIconReadOnly = Nothing
            Me.btnScreenshotWeiBo.tbImageMouseDown = Nothing
            Me.btnScreenshotWeiBo.tbImageMouseHover = Nothing
            Me.btnScreenshotWeiBo.tbImageMouseLeave = Nothing
            Me.btnScreenshotWeiBo.tbReadOnly = False
            Me.btnScreenshotWeiBo.tbShadow = False
            Me.btnScreenshotWeiBo.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnScreenshotWeiBo.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnScreenshotWeiBo.tbShowNew = False
            Me.btnScreenshotWeiBo.tbShowToolTipOnButton = False
            Me.btnScreenshotWeiBo.tbSplit = ""
            Me.btnScreenshotWeiBo.tbText = ""
            Me.btnScreenshotWeiBo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnScreenshotWeiBo.tbTextColor = Color.Black
            Me.btnScreenshotWeiBo.tbTextColorDisable = Color.Black
            Me.btnScreenshotWeiBo.tbTextColorDown = Color.Black
            Me.btnScreenshotWeiBo.tbTextColorHover = Color.Black
            Me.btnScreenshotWeiBo.tbTextMouseDownPlace = 0
            Me.btnScreenshotWeiBo.tbToolTip = ""
            Me.btnScreenshotWeiBo.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnScreenshotWeiBo.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnScreenshotWeiBo.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnScreenshotWeiBo.Visible = False
            '
            'btnScreenshot
            '
            Me.btnScreenshot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnScreenshot.BackColor = Color.Transparent
            Me.btnScreenshot.BindingForm = Nothing
            Me.btnScreenshot.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnScreenshot.Location = New System.Drawing.Point(21, 5)
            Me.btnScreenshot.Name = ""
            Me.btnScreenshot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnScreenshot.Selectable = True
            Me.btnScreenshot.Size = New System.Drawing.Size(18, 18)
            Me.btnScreenshot.TabIndex = 0
            Me.btnScreenshot.TabStop = False
            Me.btnScreenshot.tbAdriftIconWhenHover = False
            Me.btnScreenshot.tbAutoSize = False
            Me.btnScreenshot.tbAutoSizeEx = False
            Me.btnScreenshot.tbBackgroundImage = My.Resources.btn_4_screenshot
            Me.btnScreenshot.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnScreenshot.tbBadgeNumber = 0
            Me.btnScreenshot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnScreenshot.tbEndEllipsis = False
            Me.btnScreenshot.tbIconHoldPlace = True
            Me.btnScreenshot.tbIconImage = Nothing
            Me.btnScreenshot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnScreenshot.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnScreenshot.tbIconMore = False
            Me.btnScreenshot.tbIconMouseDown = Nothing
            Me.btnScreenshot.tbIconMouseHover = Nothing
            Me.btnScreenshot.tbIconMouseLeave = Nothing
            Me.btnScreenshot.tbIconPlaceText = 2
            Me.btnScreenshot.tbIconReadOnly = Nothing
            Me.btnScreenshot.tbImageMouseDown = Nothing
            Me.btnScreenshot.tbImageMouseHover = Nothing
            Me.btnScreenshot.tbImageMouseLeave = Nothing
            Me.btnScreenshot.tbReadOnly = False
            Me.btnScreenshot.tbShadow = False
            Me.btnScreenshot.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnScreenshot.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnScreenshot.tbShowNew = False
            Me.btnScreenshot.tbShowToolTipOnButton = False
            Me.btnScreenshot.tbSplit = ""
            Me.btnScreenshot.tbText = ""
            Me.btnScreenshot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnScreenshot.tbTextColor = Color.Black
            Me.btnScreenshot.tbTextColorDisable = Color.Black
            Me.btnScreenshot.tbTextColorDown = Color.Black
            Me.btnScreenshot.tbTextColorHover = Color.Black
            Me.btnScreenshot.tbTextMouseDownPlace = 0
            Me.btnScreenshot.tbToolTip = ""
            Me.btnScreenshot.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnScreenshot.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnScreenshot.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btn_EntryRecovery
            '
            Me.btn_EntryRecovery.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btn_EntryRecovery.BackColor = Color.Transparent
            Me.btn_EntryRecovery.BindingForm = Nothing
            Me.btn_EntryRecovery.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btn_EntryRecovery.Location = New System.Drawing.Point(124, 386)
            Me.btn_EntryRecovery.Name = ""
            Me.btn_EntryRecovery.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btn_EntryRecovery.Selectable = True
            Me.btn_EntryRecovery.Size = New System.Drawing.Size(134, 25)
            Me.btn_EntryRecovery.TabIndex = 8
            Me.btn_EntryRecovery.TabStop = False
            Me.btn_EntryRecovery.tbAdriftIconWhenHover = False
            Me.btn_EntryRecovery.tbAutoSize = False
            Me.btn_EntryRecovery.tbAutoSizeEx = False
            Me.btn_EntryRecovery.tbBackgroundImage = My.Resources.btn_4_white
            Me.btn_EntryRecovery.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btn_EntryRecovery.tbBadgeNumber = 0
            Me.btn_EntryRecovery.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btn_EntryRecovery.tbEndEllipsis = False
            Me.btn_EntryRecovery.tbIconHoldPlace = True
            Me.btn_EntryRecovery.tbIconImage = Nothing
            Me.btn_EntryRecovery.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btn_EntryRecovery.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btn_EntryRecovery.tbIconMore = False
            Me.btn_EntryRecovery.tbIconMouseDown = Nothing
            Me.btn_EntryRecovery.tbIconMouseHover = Nothing
            Me.btn_EntryRecovery.tbIconMouseLeave = Nothing
            Me.btn_EntryRecovery.tbIconPlaceText = 2
            Me.btn_EntryRecovery.tbIconReadOnly = Nothing
            Me.btn_EntryRecovery.tbImageMouseDown = Nothing
            Me.btn_EntryRecovery.tbImageMouseHover = Nothing
            Me.btn_EntryRecovery.tbImageMouseLeave = Nothing
            Me.btn_EntryRecovery.tbReadOnly = False
            Me.btn_EntryRecovery.tbShadow = False
            Me.btn_EntryRecovery.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btn_EntryRecovery.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btn_EntryRecovery.tbShowNew = False
            Me.btn_EntryRecovery.tbShowToolTipOnButton = False
            Me.btn_EntryRecovery.tbSplit = ""
            Me.btn_EntryRecovery.tbText = ""
            Me.btn_EntryRecovery.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btn_EntryRecovery.tbTextColor = Color.Black
            Me.btn_EntryRecovery.tbTextColorDisable = Color.Black
            Me.btn_EntryRecovery.tbTextColorDown = Color.Black
            Me.btn_EntryRecovery.tbTextColorHover = Color.Black
            Me.btn_EntryRecovery.tbTextMouseDownPlace = 0
            Me.btn_EntryRecovery.tbToolTip = ""
            Me.btn_EntryRecovery.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btn_EntryRecovery.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btn_EntryRecovery.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnRename
            '
            Me.btnRename.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnRename.BackColor = Color.Transparent
            Me.btnRename.BindingForm = Nothing
            Me.btnRename.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnRename.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnRename.Location = New System.Drawing.Point(541, 88)
            Me.btnRename.Name = ""
            Me.btnRename.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnRename.Selectable = True
            Me.btnRename.Size = New System.Drawing.Size(15, 15)
            Me.btnRename.TabIndex = 15
            Me.btnRename.TabStop = False
            Me.btnRename.tbAdriftIconWhenHover = False
            Me.btnRename.tbAutoSize = True
            Me.btnRename.tbAutoSizeEx = False
            Me.btnRename.tbBackgroundImage = My.Resources.summary_btn_3_rename
            Me.btnRename.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnRename.tbBadgeNumber = 0
            Me.btnRename.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnRename.tbEndEllipsis = False
            Me.btnRename.tbIconHoldPlace = True
            Me.btnRename.tbIconImage = Nothing
            Me.btnRename.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnRename.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnRename.tbIconMore = False
            Me.btnRename.tbIconMouseDown = Nothing
            Me.btnRename.tbIconMouseHover = Nothing
            Me.btnRename.tbIconMouseLeave = Nothing
            Me.btnRename.tbIconPlaceText = 2
            Me.btnRename.tbIconReadOnly = Nothing
            Me.btnRename.tbImageMouseDown = Nothing
            Me.btnRename.tbImageMouseHover = Nothing
            Me.btnRename.tbImageMouseLeave = Nothing
            Me.btnRename.tbReadOnly = False
            Me.btnRename.tbShadow = False
            Me.btnRename.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnRename.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnRename.tbShowNew = False
            Me.btnRename.tbShowToolTipOnButton = False
            Me.btnRename.tbSplit = ""
            Me.btnRename.tbText = ""
            Me.btnRename.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnRename.tbTextColor = Color.Black
            Me.btnRename.tbTextColorDisable = Color.Black
            Me.btnRename.tbTextColorDown = Color.Black
            Me.btnRename.tbTextColorHover = Color.Black
            Me.btnRename.tbTextMouseDownPlace = 0
            Me.btnRename.tbToolTip = ""
            Me.btnRename.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnRename.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnRename.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'tbCapacity
            '
            Me.tbCapacity.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.tbCapacity.BackColor = Color.Transparent
            Me.tbCapacity.BackgroundSplit = ""
            Me.tbCapacity.Controls.Add(Me.picLoading)
            Me.tbCapacity.Controls.Add(Me.btnRefresh)
            Me.tbCapacity.Font = New System.Drawing.Font("", 9.0!)
            Me.tbCapacity.ForeColor = Color.FromArgb(46, 65, 88)
            Me.tbCapacity.Location = New System.Drawing.Point(75, 453)
            Me.tbCapacity.Name = ""
            Me.tbCapacity.Size = New System.Drawing.Size(650, 88)
            Me.tbCapacity.TabIndex = 0
            Me.tbCapacity.Text = ""
            '
            'picLoading
            '
            Me.picLoading.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.picLoading.Image = My.Resources.gif_loading_summary_16
            Me.picLoading.Location = New System.Drawing.Point(575, 15)
            Me.picLoading.Name = ""
            Me.picLoading.Size = New System.Drawing.Size(16, 16)
            Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.picLoading.TabIndex = 1
            Me.picLoading.TabStop = False
            '
            'btnRefresh
            '
            Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnRefresh.BackColor = Color.Transparent
            Me.btnRefresh.BindingForm = Nothing
            Me.btnRefresh.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnRefresh.Location = New System.Drawing.Point(575, 14)
            Me.btnRefresh.Name = ""
            Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnRefresh.Selectable = True
            Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
            Me.btnRefresh.TabIndex = 0
            Me.btnRefresh.TabStop = False
            Me.btnRefresh.tbAdriftIconWhenHover = False
            Me.btnRefresh.tbAutoSize = True
            Me.btnRefresh.tbAutoSizeEx = False
            Me.btnRefresh.tbBackgroundImage = My.Resources.btn_4_refresh
            Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnRefresh.tbBadgeNumber = 0
            Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnRefresh.tbEndEllipsis = False
            Me.btnRefresh.tbIconHoldPlace = True
            Me.btnRefresh.tbIconImage = Nothing
            Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnRefresh.tbIconMore = False
            Me.btnRefresh.tbIconMouseDown = Nothing
            Me.btnRefresh.tbIconMouseHover = Nothing
            Me.btnRefresh.tbIconMouseLeave = Nothing
            Me.btnRefresh.tbIconPlaceText = 2
            Me.btnRefresh.tbIconReadOnly = Nothing
            Me.btnRefresh.tbImageMouseDown = Nothing
            Me.btnRefresh.tbImageMouseHover = Nothing
            Me.btnRefresh.tbImageMouseLeave = Nothing
            Me.btnRefresh.tbReadOnly = False
            Me.btnRefresh.tbShadow = False
            Me.btnRefresh.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnRefresh.tbShowNew = False
            Me.btnRefresh.tbShowToolTipOnButton = False
            Me.btnRefresh.tbSplit = ""
            Me.btnRefresh.tbText = ""
            Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnRefresh.tbTextColor = Color.Black
            Me.btnRefresh.tbTextColorDisable = Color.Black
            Me.btnRefresh.tbTextColorDown = Color.Black
            Me.btnRefresh.tbTextColorHover = Color.Black
            Me.btnRefresh.tbTextMouseDownPlace = 0
            Me.btnRefresh.tbToolTip = ""
            Me.btnRefresh.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnDetail
            '
            Me.btnDetail.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnDetail.BackColor = Color.Transparent
            Me.btnDetail.BindingForm = Nothing
            Me.btnDetail.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnDetail.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnDetail.Location = New System.Drawing.Point(562, 88)
            Me.btnDetail.Name = ""
            Me.btnDetail.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnDetail.Selectable = True
            Me.btnDetail.Size = New System.Drawing.Size(15, 15)
            Me.btnDetail.TabIndex = 15
            Me.btnDetail.TabStop = False
            Me.btnDetail.tbAdriftIconWhenHover = False
            Me.btnDetail.tbAutoSize = True
            Me.btnDetail.tbAutoSizeEx = False
            Me.btnDetail.tbBackgroundImage = My.Resources.summary_btn_3_info
            Me.btnDetail.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnDetail.tbBadgeNumber = 0
            Me.btnDetail.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnDetail.tbEndEllipsis = False
            Me.btnDetail.tbIconHoldPlace = True
            Me.btnDetail.tbIconImage = Nothing
            Me.btnDetail.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnDetail.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnDetail.tbIconMore = False
            Me.btnDetail.tbIconMouseDown = Nothing
            Me.btnDetail.tbIconMouseHover = Nothing
            Me.btnDetail.tbIconMouseLeave = Nothing
            Me.btnDetail.tbIconPlaceText = 2
            Me.btnDetail.tbIconReadOnly = Nothing
            Me.btnDetail.tbImageMouseDown = Nothing
            Me.btnDetail.tbImageMouseHover = Nothing
            Me.btnDetail.tbImageMouseLeave = Nothing
            Me.btnDetail.tbReadOnly = False
            Me.btnDetail.tbShadow = False
            Me.btnDetail.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnDetail.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnDetail.tbShowNew = False
            Me.btnDetail.tbShowToolTipOnButton = False
            Me.btnDetail.tbSplit = ""
            Me.btnDetail.tbText = ""
            Me.btnDetail.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnDetail.tbTextColor = Color.Black
            Me.btnDetail.tbTextColorDisable = Color.Black
            Me.btnDetail.tbTextColorDown = Color.Black
            Me.btnDetail.tbTextColorHover = Color.Black
            Me.btnDetail.tbTextMouseDownPlace = 0
            Me.btnDetail.tbToolTip = ""
            Me.btnDetail.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnDetail.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnDetail.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'lblNameValue
            '
            Me.lblNameValue.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.lblNameValue.AutoSize = True
            Me.lblNameValue.Font = New System.Drawing.Font("", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.lblNameValue.Location = New System.Drawing.Point(341, 83)
            Me.lblNameValue.Name = ""
            Me.lblNameValue.Size = New System.Drawing.Size(194, 24)
            Me.lblNameValue.TabIndex = 0
            Me.lblNameValue.tbAdriftWhenHover = False
            Me.lblNameValue.tbAutoEllipsis = False
            Me.lblNameValue.tbAutoSize = True
            Me.lblNameValue.tbHideImage = False
            Me.lblNameValue.tbIconImage = Nothing
            Me.lblNameValue.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblNameValue.tbIconPlaceText = 5
            Me.lblNameValue.tbShadow = False
            Me.lblNameValue.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.lblNameValue.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblNameValue.tbShowScrolling = False
            Me.lblNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'cmsSetting
            '
            Me.cmsSetting.DropShadowEnabled = False
            Me.cmsSetting.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiScreenshot, Me.tsmiScreenshotShell})
            Me.cmsSetting.Name = ""
            Me.cmsSetting.Size = New System.Drawing.Size(143, 48)
            Me.cmsSetting.tbBackColor = Color.White
            Me.cmsSetting.tbBorderColor = Color.FromArgb(182, 192, 201)
            Me.cmsSetting.tbSelectedItemBackColor = Color.FromArgb(31, 143, 219)
            Me.cmsSetting.tbSelectedItemForeColor = Color.White
            '
            'tsmiScreenshot
            '
            Me.tsmiScreenshot.Name = "tsmiScreenshot"
            Me.tsmiScreenshot.Size = New System.Drawing.Size(142, 22)
            Me.tsmiScreenshot.Text = "截图路径..."
            '
            'tsmiScreenshotShell
            '
            Me.tsmiScreenshotShell.Name = "tsmiScreenshotShell"
            Me.tsmiScreenshotShell.Size = New System.Drawing.Size(142, 22)
            Me.tsmiScreenshotShell.Text = "打开截图文件夹"
            '
            'btnApps
            '
            Me.btnApps.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnApps.BackColor = Color.Transparent
            Me.btnApps.BindingForm = Nothing
            Me.btnApps.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnApps.Font = New System.Drawing.Font("", 9.0!)
            Me.btnApps.Location = New System.Drawing.Point(329, 174)
            Me.btnApps.Name = ""
            Me.btnApps.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnApps.Selectable = True
            Me.btnApps.Size = New System.Drawing.Size(88, 96)
            Me.btnApps.TabIndex = 23
            Me.btnApps.TabStop = False
            Me.btnApps.tbAdriftIconWhenHover = False
            Me.btnApps.tbAutoSize = False
            Me.btnApps.tbAutoSizeEx = False
            Me.btnApps.tbBackgroundImage = Nothing
            Me.btnApps.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnApps.tbBadgeNumber = 0
            Me.btnApps.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnApps.tbEndEllipsis = False
            Me.btnApps.tbIconHoldPlace = True
            Me.btnApps.tbIconImage = My.Resources.summary_app
            Me.btnApps.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnApps.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnApps.tbIconMore = False
            Me.btnApps.tbIconMouseDown = Nothing
            Me.btnApps.tbIconMouseHover = Nothing
            Me.btnApps.tbIconMouseLeave = Nothing
            Me.btnApps.tbIconPlaceText = 5
            Me.btnApps.tbIconReadOnly = Nothing
            Me.btnApps.tbImageMouseDown = Nothing
            Me.btnApps.tbImageMouseHover = Nothing
            Me.btnApps.tbImageMouseLeave = Nothing
            Me.btnApps.tbReadOnly = False
            Me.btnApps.tbShadow = False
            Me.btnApps.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnApps.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnApps.tbShowNew = False
            Me.btnApps.tbShowToolTipOnButton = True
            Me.btnApps.tbSplit = ""
            Me.btnApps.tbText = ""
            Me.btnApps.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnApps.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnApps.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnApps.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnApps.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnApps.tbTextMouseDownPlace = 2
            Me.btnApps.tbToolTip = ""
            Me.btnApps.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnApps.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnApps.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'btnMusic
            '
            Me.btnMusic.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnMusic.BackColor = Color.Transparent
            Me.btnMusic.BindingForm = Nothing
            Me.btnMusic.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnMusic.Font = New System.Drawing.Font("", 9.0!)
            Me.btnMusic.Location = New System.Drawing.Point(420, 174)
            Me.btnMusic.Name = ""
            Me.btnMusic.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnMusic.Selectable = True
            Me.btnMusic.Size = New System.Drawing.Size(88, 96)
            Me.btnMusic.TabIndex = 24
            Me.btnMusic.TabStop = False
            Me.btnMusic.tbAdriftIconWhenHover = False
            Me.btnMusic.tbAutoSize = False
            Me.btnMusic.tbAutoSizeEx = False
            Me.btnMusic.tbBackgroundImage = Nothing
            Me.btnMusic.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnMusic.tbBadgeNumber = 0
            Me.btnMusic.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnMusic.tbEndEllipsis = False
            Me.btnMusic.tbIconHoldPlace = True
            Me.btnMusic.tbIconImage = My.Resources.summary_music
            Me.btnMusic.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnMusic.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnMusic.tbIconMore = False
            Me.btnMusic.tbIconMouseDown = Nothing
            Me.btnMusic.tbIconMouseHover = Nothing
            Me.btnMusic.tbIconMouseLeave = Nothing
            Me.btnMusic.tbIconPlaceText = 5
            Me.btnMusic.tbIconReadOnly = Nothing
            Me.btnMusic.tbImageMouseDown = Nothing
            Me.btnMusic.tbImageMouseHover = Nothing
            Me.btnMusic.tbImageMouseLeave = Nothing
            Me.btnMusic.tbReadOnly = False
            Me.btnMusic.tbShadow = False
            Me.btnMusic.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnMusic.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnMusic.tbShowNew = False
            Me.btnMusic.tbShowToolTipOnButton = True
            Me.btnMusic.tbSplit = ""
            Me.btnMusic.tbText = ""
            Me.btnMusic.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnMusic.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnMusic.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnMusic.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnMusic.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnMusic.tbTextMouseDownPlace = 2
            Me.btnMusic.tbToolTip = ""
            Me.btnMusic.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnMusic.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnMusic.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'btnVideo
            '
            Me.btnVideo.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnVideo.BackColor = Color.Transparent
            Me.btnVideo.BindingForm = Nothing
            Me.btnVideo.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnVideo.Font = New System.Drawing.Font("", 9.0!)
            Me.btnVideo.Location = New System.Drawing.Point(511, 174)
            Me.btnVideo.Name = ""
            Me.btnVideo.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnVideo.Selectable = True
            Me.btnVideo.Size = New System.Drawing.Size(88, 96)
            Me.btnVideo.TabIndex = 25
            Me.btnVideo.TabStop = False
            Me.btnVideo.tbAdriftIconWhenHover = False
            Me.btnVideo.tbAutoSize = False
            Me.btnVideo.tbAutoSizeEx = False
            Me.btnVideo.tbBackgroundImage = Nothing
            Me.btnVideo.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnVideo.tbBadgeNumber = 0
            Me.btnVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnVideo.tbEndEllipsis = False
            Me.btnVideo.tbIconHoldPlace = True
            Me.btnVideo.tbIconImage = My.Resources.summary_video
            Me.btnVideo.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnVideo.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnVideo.tbIconMore = False
            Me.btnVideo.tbIconMouseDown = Nothing
            Me.btnVideo.tbIconMouseHover = Nothing
            Me.btnVideo.tbIconMouseLeave = Nothing
            Me.btnVideo.tbIconPlaceText = 5
            Me.btnVideo.tbIconReadOnly = Nothing
            Me.btnVideo.tbImageMouseDown = Nothing
            Me.btnVideo.tbImageMouseHover = Nothing
            Me.btnVideo.tbImageMouseLeave = Nothing
            Me.btnVideo.tbReadOnly = False
            Me.btnVideo.tbShadow = False
            Me.btnVideo.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnVideo.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnVideo.tbShowNew = False
            Me.btnVideo.tbShowToolTipOnButton = True
            Me.btnVideo.tbSplit = ""
            Me.btnVideo.tbText = ""
            Me.btnVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnVideo.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnVideo.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnVideo.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnVideo.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnVideo.tbTextMouseDownPlace = 2
            Me.btnVideo.tbToolTip = ""
            Me.btnVideo.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnVideo.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnVideo.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'btnContacts
            '
            Me.btnContacts.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnContacts.BackColor = Color.Transparent
            Me.btnContacts.BindingForm = Nothing
            Me.btnContacts.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnContacts.Font = New System.Drawing.Font("", 9.0!)
            Me.btnContacts.Location = New System.Drawing.Point(543, 263)
            Me.btnContacts.Name = ""
            Me.btnContacts.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnContacts.Selectable = True
            Me.btnContacts.Size = New System.Drawing.Size(88, 96)
            Me.btnContacts.TabIndex = 28
            Me.btnContacts.TabStop = False
            Me.btnContacts.tbAdriftIconWhenHover = False
            Me.btnContacts.tbAutoSize = False
            Me.btnContacts.tbAutoSizeEx = False
            Me.btnContacts.tbBackgroundImage = Nothing
            Me.btnContacts.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnContacts.tbBadgeNumber = 0
            Me.btnContacts.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnContacts.tbEndEllipsis = False
            Me.btnContacts.tbIconHoldPlace = True
            Me.btnContacts.tbIconImage = My.Resources.summary_contact
            Me.btnContacts.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnContacts.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnContacts.tbIconMore = False
            Me.btnContacts.tbIconMouseDown = Nothing
            Me.btnContacts.tbIconMouseHover = Nothing
            Me.btnContacts.tbIconMouseLeave = Nothing
            Me.btnContacts.tbIconPlaceText = 5
            Me.btnContacts.tbIconReadOnly = Nothing
            Me.btnContacts.tbImageMouseDown = Nothing
            Me.btnContacts.tbImageMouseHover = Nothing
            Me.btnContacts.tbImageMouseLeave = Nothing
            Me.btnContacts.tbReadOnly = False
            Me.btnContacts.tbShadow = False
            Me.btnContacts.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnContacts.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnContacts.tbShowNew = False
            Me.btnContacts.tbShowToolTipOnButton = True
            Me.btnContacts.tbSplit = ""
            Me.btnContacts.tbText = ""
            Me.btnContacts.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnContacts.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnContacts.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnContacts.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnContacts.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnContacts.tbTextMouseDownPlace = 2
            Me.btnContacts.tbToolTip = ""
            Me.btnContacts.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnContacts.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnContacts.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnContacts.Visible = False
            '
            'btnBooks
            '
            Me.btnBooks.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnBooks.BackColor = Color.Transparent
            Me.btnBooks.BindingForm = Nothing
            Me.btnBooks.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnBooks.Font = New System.Drawing.Font("", 9.0!)
            Me.btnBooks.Location = New System.Drawing.Point(436, 263)
            Me.btnBooks.Name = ""
            Me.btnBooks.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnBooks.Selectable = True
            Me.btnBooks.Size = New System.Drawing.Size(88, 96)
            Me.btnBooks.TabIndex = 27
            Me.btnBooks.TabStop = False
            Me.btnBooks.tbAdriftIconWhenHover = False
            Me.btnBooks.tbAutoSize = False
            Me.btnBooks.tbAutoSizeEx = False
            Me.btnBooks.tbBackgroundImage = Nothing
            Me.btnBooks.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnBooks.tbBadgeNumber = 0
            Me.btnBooks.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnBooks.tbEndEllipsis = False
            Me.btnBooks.tbIconHoldPlace = True
            Me.btnBooks.tbIconImage = My.Resources.summary_books
            Me.btnBooks.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnBooks.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnBooks.tbIconMore = False
            Me.btnBooks.tbIconMouseDown = Nothing
            Me.btnBooks.tbIconMouseHover = Nothing
            Me.btnBooks.tbIconMouseLeave = Nothing
            Me.btnBooks.tbIconPlaceText = 5
            Me.btnBooks.tbIconReadOnly = Nothing
            Me.btnBooks.tbImageMouseDown = Nothing
            Me.btnBooks.tbImageMouseHover = Nothing
            Me.btnBooks.tbImageMouseLeave = Nothing
            Me.btnBooks.tbReadOnly = False
            Me.btnBooks.tbShadow = False
            Me.btnBooks.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnBooks.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnBooks.tbShowNew = False
            Me.btnBooks.tbShowToolTipOnButton = True
            Me.btnBooks.tbSplit = ""
            Me.btnBooks.tbText = ""
            Me.btnBooks.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnBooks.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnBooks.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnBooks.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnBooks.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnBooks.tbTextMouseDownPlace = 2
            Me.btnBooks.tbToolTip = ""
            Me.btnBooks.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnBooks.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnBooks.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnBooks.Visible = False
            '
            'btnPhoto
            '
            Me.btnPhoto.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnPhoto.BackColor = Color.Transparent
            Me.btnPhoto.BindingForm = Nothing
            Me.btnPhoto.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnPhoto.Font = New System.Drawing.Font("", 9.0!)
            Me.btnPhoto.Location = New System.Drawing.Point(602, 174)
            Me.btnPhoto.Name = ""
            Me.btnPhoto.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnPhoto.Selectable = True
            Me.btnPhoto.Size = New System.Drawing.Size(88, 96)
            Me.btnPhoto.TabIndex = 26
            Me.btnPhoto.TabStop = False
            Me.btnPhoto.tbAdriftIconWhenHover = False
            Me.btnPhoto.tbAutoSize = False
            Me.btnPhoto.tbAutoSizeEx = False
            Me.btnPhoto.tbBackgroundImage = Nothing
            Me.btnPhoto.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnPhoto.tbBadgeNumber = 0
            Me.btnPhoto.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnPhoto.tbEndEllipsis = False
            Me.btnPhoto.tbIconHoldPlace = True
            Me.btnPhoto.tbIconImage = My.Resources.summary_photo
            Me.btnPhoto.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnPhoto.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnPhoto.tbIconMore = False
            Me.btnPhoto.tbIconMouseDown = Nothing
            Me.btnPhoto.tbIconMouseHover = Nothing
            Me.btnPhoto.tbIconMouseLeave = Nothing
            Me.btnPhoto.tbIconPlaceText = 5
            Me.btnPhoto.tbIconReadOnly = Nothing
            Me.btnPhoto.tbImageMouseDown = Nothing
            Me.btnPhoto.tbImageMouseHover = Nothing
            Me.btnPhoto.tbImageMouseLeave = Nothing
            Me.btnPhoto.tbReadOnly = False
            Me.btnPhoto.tbShadow = False
            Me.btnPhoto.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnPhoto.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnPhoto.tbShowNew = False
            Me.btnPhoto.tbShowToolTipOnButton = True
            Me.btnPhoto.tbSplit = ""
            Me.btnPhoto.tbText = ""
            Me.btnPhoto.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnPhoto.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnPhoto.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnPhoto.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnPhoto.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnPhoto.tbTextMouseDownPlace = 2
            Me.btnPhoto.tbToolTip = ""
            Me.btnPhoto.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnPhoto.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnPhoto.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'btnSplit
            '
            Me.btnSplit.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnSplit.BackColor = Color.Transparent
            Me.btnSplit.BindingForm = Nothing
            Me.btnSplit.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnSplit.Location = New System.Drawing.Point(342, 264)
            Me.btnSplit.Name = ""
            Me.btnSplit.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnSplit.Selectable = True
            Me.btnSplit.Size = New System.Drawing.Size(332, 2)
            Me.btnSplit.TabIndex = 29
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
            Me.btnSplit.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.btnSplit.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnSplit.tbShowNew = False
            Me.btnSplit.tbShowToolTipOnButton = False
            Me.btnSplit.tbSplit = ""
            Me.btnSplit.tbText = ""
            Me.btnSplit.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnSplit.tbTextColor = Color.White
            Me.btnSplit.tbTextColorDisable = Color.White
            Me.btnSplit.tbTextColorDown = Color.White
            Me.btnSplit.tbTextColorHover = Color.White
            Me.btnSplit.tbTextMouseDownPlace = 0
            Me.btnSplit.tbToolTip = ""
            Me.btnSplit.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnSplit.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnSplit.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnRepair
            '
            Me.btnRepair.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnRepair.BackColor = Color.Transparent
            Me.btnRepair.BindingForm = Nothing
            Me.btnRepair.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnRepair.Font = New System.Drawing.Font("", 9.0!)
            Me.btnRepair.Location = New System.Drawing.Point(329, 278)
            Me.btnRepair.Name = ""
            Me.btnRepair.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnRepair.Selectable = True
            Me.btnRepair.Size = New System.Drawing.Size(88, 74)
            Me.btnRepair.TabIndex = 30
            Me.btnRepair.TabStop = False
            Me.btnRepair.tbAdriftIconWhenHover = False
            Me.btnRepair.tbAutoSize = False
            Me.btnRepair.tbAutoSizeEx = False
            Me.btnRepair.tbBackgroundImage = Nothing
            Me.btnRepair.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnRepair.tbBadgeNumber = 0
            Me.btnRepair.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnRepair.tbEndEllipsis = False
            Me.btnRepair.tbIconHoldPlace = True
            Me.btnRepair.tbIconImage = My.Resources.summary_repair
            Me.btnRepair.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnRepair.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnRepair.tbIconMore = False
            Me.btnRepair.tbIconMouseDown = Nothing
            Me.btnRepair.tbIconMouseHover = Nothing
            Me.btnRepair.tbIconMouseLeave = Nothing
            Me.btnRepair.tbIconPlaceText = 5
            Me.btnRepair.tbIconReadOnly = Nothing
            Me.btnRepair.tbImageMouseDown = Nothing
            Me.btnRepair.tbImageMouseHover = Nothing
            Me.btnRepair.tbImageMouseLeave = Nothing
            Me.btnRepair.tbReadOnly = False
            Me.btnRepair.tbShadow = False
            Me.btnRepair.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnRepair.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnRepair.tbShowNew = False
            Me.btnRepair.tbShowToolTipOnButton = True
            Me.btnRepair.tbSplit = ""
            Me.btnRepair.tbText = ""
            Me.btnRepair.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnRepair.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnRepair.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnRepair.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnRepair.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnRepair.tbTextMouseDownPlace = 2
            Me.btnRepair.tbToolTip = ""
            Me.btnRepair.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnRepair.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnRepair.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'btnTuiMC
            '
            Me.btnTuiMC.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnTuiMC.BackColor = Color.Transparent
            Me.btnTuiMC.BindingForm = Nothing
            Me.btnTuiMC.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnTuiMC.Font = New System.Drawing.Font("", 9.0!)
            Me.btnTuiMC.Location = New System.Drawing.Point(420, 278)
            Me.btnTuiMC.Name = ""
            Me.btnTuiMC.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnTuiMC.Selectable = True
            Me.btnTuiMC.Size = New System.Drawing.Size(88, 74)
            Me.btnTuiMC.TabIndex = 31
            Me.btnTuiMC.TabStop = False
            Me.btnTuiMC.tbAdriftIconWhenHover = False
            Me.btnTuiMC.tbAutoSize = False
            Me.btnTuiMC.tbAutoSizeEx = False
            Me.btnTuiMC.tbBackgroundImage = Nothing
            Me.btnTuiMC.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnTuiMC.tbBadgeNumber = 0
            Me.btnTuiMC.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnTuiMC.tbEndEllipsis = False
            Me.btnTuiMC.tbIconHoldPlace = True
            Me.btnTuiMC.tbIconImage = My.Resources.summary_tui
            Me.btnTuiMC.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnTuiMC.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnTuiMC.tbIconMore = False
            Me.btnTuiMC.tbIconMouseDown = Nothing
            Me.btnTuiMC.tbIconMouseHover = Nothing
            Me.btnTuiMC.tbIconMouseLeave = Nothing
            Me.btnTuiMC.tbIconPlaceText = 5
            Me.btnTuiMC.tbIconReadOnly = Nothing
            Me.btnTuiMC.tbImageMouseDown = Nothing
            Me.btnTuiMC.tbImageMouseHover = Nothing
            Me.btnTuiMC.tbImageMouseLeave = Nothing
            Me.btnTuiMC.tbReadOnly = False
            Me.btnTuiMC.tbShadow = False
            Me.btnTuiMC.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnTuiMC.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnTuiMC.tbShowNew = False
            Me.btnTuiMC.tbShowToolTipOnButton = False
            Me.btnTuiMC.tbSplit = ""
            Me.btnTuiMC.tbText = ""
            Me.btnTuiMC.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnTuiMC.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnTuiMC.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnTuiMC.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnTuiMC.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnTuiMC.tbTextMouseDownPlace = 2
            Me.btnTuiMC.tbToolTip = ""
            Me.btnTuiMC.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnTuiMC.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnTuiMC.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'bgwTui
            '
            Me.bgwTui.WorkerSupportsCancellation = True
            '
            'tmrTui
            '
            Me.tmrTui.Interval = 3500
            '
            'btnJump
            '
            Me.btnJump.BackColor = Color.Transparent
            Me.btnJump.BindingForm = Nothing
            Me.btnJump.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnJump.Location = New System.Drawing.Point(565, 116)
            Me.btnJump.Name = ""
            Me.btnJump.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnJump.Selectable = True
            Me.btnJump.Size = New System.Drawing.Size(12, 12)
            Me.btnJump.TabIndex = 32
            Me.btnJump.tbAdriftIconWhenHover = False
            Me.btnJump.tbAutoSize = True
            Me.btnJump.tbAutoSizeEx = False
            Me.btnJump.tbBackgroundImage = My.Resources.btn_3_goto
            Me.btnJump.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnJump.tbBadgeNumber = 0
            Me.btnJump.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnJump.tbEndEllipsis = False
            Me.btnJump.tbIconHoldPlace = True
            Me.btnJump.tbIconImage = Nothing
            Me.btnJump.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnJump.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnJump.tbIconMore = False
            Me.btnJump.tbIconMouseDown = Nothing
            Me.btnJump.tbIconMouseHover = Nothing
            Me.btnJump.tbIconMouseLeave = Nothing
            Me.btnJump.tbIconPlaceText = 2
            Me.btnJump.tbIconReadOnly = Nothing
            Me.btnJump.tbImageMouseDown = Nothing
            Me.btnJump.tbImageMouseHover = Nothing
            Me.btnJump.tbImageMouseLeave = Nothing
            Me.btnJump.tbReadOnly = False
            Me.btnJump.tbShadow = False
            Me.btnJump.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.btnJump.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnJump.tbShowNew = False
            Me.btnJump.tbShowToolTipOnButton = False
            Me.btnJump.tbSplit = ""
            Me.btnJump.tbText = ""
            Me.btnJump.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnJump.tbTextColor = Color.White
            Me.btnJump.tbTextColorDisable = Color.White
            Me.btnJump.tbTextColorDown = Color.White
            Me.btnJump.tbTextColorHover = Color.White
            Me.btnJump.tbTextMouseDownPlace = 0
            Me.btnJump.tbToolTip = ""
            Me.btnJump.tbToolTipColor = Color.FromArgb(122, 117, 117)
            Me.btnJump.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnJump.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnTui
            '
            Me.btnTui.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.btnTui.BackColor = Color.Transparent
            Me.btnTui.BindingForm = Nothing
            Me.btnTui.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnTui.Font = New System.Drawing.Font("", 9.0!)
            Me.btnTui.Location = New System.Drawing.Point(511, 278)
            Me.btnTui.Name = ""
            Me.btnTui.Padding = New System.Windows.Forms.Padding(5, 10, 5, 2)
            Me.btnTui.Selectable = True
            Me.btnTui.Size = New System.Drawing.Size(88, 74)
            Me.btnTui.TabIndex = 33
            Me.btnTui.TabStop = False
            Me.btnTui.tbAdriftIconWhenHover = False
            Me.btnTui.tbAutoSize = False
            Me.btnTui.tbAutoSizeEx = False
            Me.btnTui.tbBackgroundImage = Nothing
            Me.btnTui.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnTui.tbBadgeNumber = 0
            Me.btnTui.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnTui.tbEndEllipsis = False
            Me.btnTui.tbIconHoldPlace = True
            Me.btnTui.tbIconImage = My.Resources.summary_tuiinstall
            Me.btnTui.tbIconImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnTui.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnTui.tbIconMore = False
            Me.btnTui.tbIconMouseDown = Nothing
            Me.btnTui.tbIconMouseHover = Nothing
            Me.btnTui.tbIconMouseLeave = Nothing
            Me.btnTui.tbIconPlaceText = 5
            Me.btnTui.tbIconReadOnly = Nothing
            Me.btnTui.tbImageMouseDown = Nothing
            Me.btnTui.tbImageMouseHover = Nothing
            Me.btnTui.tbImageMouseLeave = Nothing
            Me.btnTui.tbReadOnly = False
            Me.btnTui.tbShadow = False
            Me.btnTui.tbShadowColor = Color.FromArgb(50, 131, 156)
            Me.btnTui.tbShadowOffset = New System.Drawing.Point(0, -1)
            Me.btnTui.tbShowNew = False
            Me.btnTui.tbShowToolTipOnButton = False
            Me.btnTui.tbSplit = ""
            Me.btnTui.tbText = ""
            Me.btnTui.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnTui.tbTextColor = Color.FromArgb(20, 20, 20)
            Me.btnTui.tbTextColorDisable = Color.FromArgb(189, 195, 204)
            Me.btnTui.tbTextColorDown = Color.FromArgb(22, 22, 22, 22)
            Me.btnTui.tbTextColorHover = Color.FromArgb(22, 22, 22, 22)
            Me.btnTui.tbTextMouseDownPlace = 2
            Me.btnTui.tbToolTip = ""
            Me.btnTui.tbToolTipColor = Color.FromArgb(106, 138, 195)
            Me.btnTui.tbToolTipFont = New System.Drawing.Font("", 9.0!)
            Me.btnTui.tbToolTipTextAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnTui.Visible = False
            '
            'lblTuiProgress
            '
            Me.lblTuiProgress.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.lblTuiProgress.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.lblTuiProgress.ForeColor = System.Drawing.SystemColors.ControlDarkDark
            Me.lblTuiProgress.Location = New System.Drawing.Point(447, 362)
            Me.lblTuiProgress.Name = ""
            Me.lblTuiProgress.Size = New System.Drawing.Size(216, 17)
            Me.lblTuiProgress.TabIndex = 34
            Me.lblTuiProgress.tbAdriftWhenHover = False
            Me.lblTuiProgress.tbAutoEllipsis = False
            Me.lblTuiProgress.tbAutoSize = False
            Me.lblTuiProgress.tbHideImage = False
            Me.lblTuiProgress.tbIconImage = Nothing
            Me.lblTuiProgress.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblTuiProgress.tbIconPlaceText = 5
            Me.lblTuiProgress.tbShadow = False
            Me.lblTuiProgress.tbShadowColor = Color.FromArgb(22, 74, 160)
            Me.lblTuiProgress.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblTuiProgress.tbShowScrolling = False
            Me.lblTuiProgress.Text = ""
            Me.lblTuiProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.lblTuiProgress.Visible = False
            '
            'frmSummary
            '
            Me.BackColor = Color.FromArgb(242, 244, 247)
            Me.CanResize = False
            Me.ClientSize = New System.Drawing.Size(800, 600)
            Me.Controls.Add(Me.lblTuiProgress)
            Me.Controls.Add(Me.btnTui)
            Me.Controls.Add(Me.btnJump)
            Me.Controls.Add(Me.btnTuiMC)
            Me.Controls.Add(Me.btnSplit)
            Me.Controls.Add(Me.btnContacts)
            Me.Controls.Add(Me.btnBooks)
            Me.Controls.Add(Me.btnPhoto)
            Me.Controls.Add(Me.btnVideo)
            Me.Controls.Add(Me.btnMusic)
            Me.Controls.Add(Me.btnApps)
            Me.Controls.Add(Me.lblVersion)
            Me.Controls.Add(Me.btnDisconnect)
            Me.Controls.Add(Me.lblDownloadProgress)
            Me.Controls.Add(Me.pnlChangeDeviceName)
            Me.Controls.Add(Me.pbDevice)
            Me.Controls.Add(Me.pnlScreenshot)
            Me.Controls.Add(Me.btn_EntryRecovery)
            Me.Controls.Add(Me.btnRename)
            Me.Controls.Add(Me.tbCapacity)
            Me.Controls.Add(Me.btnDetail)
            Me.Controls.Add(Me.lblNameValue)
            Me.Controls.Add(Me.btnRepair)
            Me.Font = New System.Drawing.Font("微软雅黑", 10.5!)
            Me.MinimumSize = New System.Drawing.Size(6, 6)
            Me.Name = ""
            Me.Text = ""
            Me.tbTitleBackColor = Color.FromArgb(50, 131, 196)
            Me.Controls.SetChildIndex(Me.btnRepair, 0)
            Me.Controls.SetChildIndex(Me.btn_minimize, 0)
            Me.Controls.SetChildIndex(Me.btn_normal, 0)
            Me.Controls.SetChildIndex(Me.btn_close, 0)
            Me.Controls.SetChildIndex(Me.lblNameValue, 0)
            Me.Controls.SetChildIndex(Me.btnDetail, 0)
            Me.Controls.SetChildIndex(Me.tbCapacity, 0)
            Me.Controls.SetChildIndex(Me.btnRename, 0)
            Me.Controls.SetChildIndex(Me.btn_EntryRecovery, 0)
            Me.Controls.SetChildIndex(Me.pnlScreenshot, 0)
            Me.Controls.SetChildIndex(Me.pbDevice, 0)
            Me.Controls.SetChildIndex(Me.pnlChangeDeviceName, 0)
            Me.Controls.SetChildIndex(Me.lblDownloadProgress, 0)
            Me.Controls.SetChildIndex(Me.btnDisconnect, 0)
            Me.Controls.SetChildIndex(Me.lblVersion, 0)
            Me.Controls.SetChildIndex(Me.btnApps, 0)
            Me.Controls.SetChildIndex(Me.btnMusic, 0)
            Me.Controls.SetChildIndex(Me.btnVideo, 0)
            Me.Controls.SetChildIndex(Me.btnPhoto, 0)
            Me.Controls.SetChildIndex(Me.btnBooks, 0)
            Me.Controls.SetChildIndex(Me.btnContacts, 0)
            Me.Controls.SetChildIndex(Me.btnSplit, 0)
            Me.Controls.SetChildIndex(Me.btnTuiMC, 0)
            Me.Controls.SetChildIndex(Me.btnJump, 0)
            Me.Controls.SetChildIndex(Me.btnTui, 0)
            Me.Controls.SetChildIndex(Me.lblTuiProgress, 0)
            Me.pnlChangeDeviceName.ResumeLayout(False)
            CType(Me.pbDevice, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlScreenshot.ResumeLayout(False)
            Me.tbCapacity.ResumeLayout(False)
            Me.tbCapacity.PerformLayout()
            CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
            Me.cmsSetting.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
