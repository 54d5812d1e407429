Imports Welmero.Components
Imports quameVik.Core
Imports Welmero.Device
Imports PkgInstaller
Namespace quameVik
Partial Public Class MainForm
	Inherits tbBaseGuiForm
	Implements IApplication
#Region "构件"
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.btn_minimize = New Welmero.Components.tbButton
		Me.btn_normal = New Welmero.Components.tbButton
		Me.btn_close = New Welmero.Components.tbButton
		Me.btn_Setting = New Welmero.Components.tbButton
		Me.pnlFormContainer = New System.Windows.Forms.Panel
		Me.pnlState = New Welmero.Components.tbPanel
		Me.btnDownload = New Welmero.Components.tbButton
		Me.lblState = New System.Windows.Forms.Label
		Me.lblCharging = New System.Windows.Forms.Label
		Me.picCharging = New System.Windows.Forms.PictureBox
		Me.picMode = New System.Windows.Forms.PictureBox
		Me.menuMain = New Welmero.Components.tbContextMenuStrip(Me.components)
		Me.tsmSetting = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
		Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
		Me.tsmiSelectLang = New System.Windows.Forms.ToolStripMenuItem
		Me.tss2 = New System.Windows.Forms.ToolStripSeparator
		Me.tsmFeedback = New System.Windows.Forms.ToolStripMenuItem
		Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem
		Me.btnFeedBack = New Welmero.Components.tbButton
		Me.pnlState.SuspendLayout()
		CType(Me.picCharging, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picMode, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.menuMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_minimize
		'
		Me.btn_minimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_minimize.BackColor = System.Drawing.Color.Transparent
		Me.btn_minimize.BindingForm = Nothing
		Me.btn_minimize.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btn_minimize.Location = New System.Drawing.Point(893, 1)
		Me.btn_minimize.Name = "btn_minimize"
		Me.btn_minimize.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
		Me.btn_minimize.Selectable = True
		Me.btn_minimize.Size = New System.Drawing.Size(24, 24)
		Me.btn_minimize.TabIndex = 2
		Me.btn_minimize.tbAdriftIconWhenHover = False
		Me.btn_minimize.tbAutoSize = False
		Me.btn_minimize.tbAutoSizeEx = False
		Me.btn_minimize.tbBackgroundImage = Nothing
		Me.btn_minimize.tbBackgroundImageState = Welmero.Components.ImageState.Default
		Me.btn_minimize.tbBadgeNumber = 0
		Me.btn_minimize.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btn_minimize.tbEndEllipsis = False
		Me.btn_minimize.tbIconHoldPlace = True
		Me.btn_minimize.tbIconImage = Nothing
		Me.btn_minimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_minimize.tbIconImageState = Welmero.Components.ImageState.Default
		Me.btn_minimize.tbIconMore = False
		Me.btn_minimize.tbIconMouseDown = Nothing
		Me.btn_minimize.tbIconMouseHover = Nothing
		Me.btn_minimize.tbIconMouseLeave = Nothing
		Me.btn_minimize.tbIconPlaceText = 2
		Me.btn_minimize.tbIconReadOnly = Nothing
		Me.btn_minimize.tbImageMouseDown = Nothing
		Me.btn_minimize.tbImageMouseHover = Nothing
		Me.btn_minimize.tbImageMouseLeave = Nothing
		Me.btn_minimize.tbReadOnly = False
		Me.btn_minimize.tbShadow = False
		Me.btn_minimize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btn_minimize.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btn_minimize.tbShowToolTipOnButton = False
		Me.btn_minimize.tbSplit = "FFF2F8FD"
		Me.btn_minimize.tbText = ""
		Me.btn_minimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_minimize.tbTextColor = System.Drawing.Color.White
		Me.btn_minimize.tbTextColorDisable = System.Drawing.Color.White
		Me.btn_minimize.tbTextColorDown = System.Drawing.Color.White
		Me.btn_minimize.tbTextColorHover = System.Drawing.Color.White
		Me.btn_minimize.tbTextMouseDownPlace = 0
		Me.btn_minimize.tbToolTip = ""
		Me.btn_minimize.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btn_minimize.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btn_minimize.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btn_normal
		'
		Me.btn_normal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_normal.BackColor = System.Drawing.Color.Transparent
		Me.btn_normal.BindingForm = Nothing
		Me.btn_normal.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btn_normal.Location = New System.Drawing.Point(923, 1)
		Me.btn_normal.Name = "btn_normal"
		Me.btn_normal.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
		Me.btn_normal.Selectable = True
		Me.btn_normal.Size = New System.Drawing.Size(24, 24)
		Me.btn_normal.TabIndex = 3
		Me.btn_normal.tbAdriftIconWhenHover = False
		Me.btn_normal.tbAutoSize = False
		Me.btn_normal.tbAutoSizeEx = False
		Me.btn_normal.tbBackgroundImage = Nothing
		Me.btn_normal.tbBackgroundImageState = Welmero.Components.ImageState.Default
		Me.btn_normal.tbBadgeNumber = 0
		Me.btn_normal.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btn_normal.tbEndEllipsis = False
		Me.btn_normal.tbIconHoldPlace = True
		Me.btn_normal.tbIconImage = Nothing
		Me.btn_normal.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_normal.tbIconImageState = Welmero.Components.ImageState.Default
		Me.btn_normal.tbIconMore = False
		Me.btn_normal.tbIconMouseDown = Nothing
		Me.btn_normal.tbIconMouseHover = Nothing
		Me.btn_normal.tbIconMouseLeave = Nothing
		Me.btn_normal.tbIconPlaceText = 2
		Me.btn_normal.tbIconReadOnly = Nothing
		Me.btn_normal.tbImageMouseDown = Nothing
		Me.btn_normal.tbImageMouseHover = Nothing
		Me.btn_normal.tbImageMouseLeave = Nothing
		Me.btn_normal.tbReadOnly = False
		Me.btn_normal.tbShadow = False
		Me.btn_normal.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btn_normal.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btn_normal.tbShowToolTipOnButton = False
		Me.btn_normal.tbSplit = "FFF2F8FD"
		Me.btn_normal.tbText = ""
		Me.btn_normal.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_normal.tbTextColor = System.Drawing.Color.White
		Me.btn_normal.tbTextColorDisable = System.Drawing.Color.White
		Me.btn_normal.tbTextColorDown = System.Drawing.Color.White
		Me.btn_normal.tbTextColorHover = System.Drawing.Color.White
		Me.btn_normal.tbTextMouseDownPlace = 0
		Me.btn_normal.tbToolTip = ""
		Me.btn_normal.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btn_normal.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btn_normal.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btn_close
		'
		Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_close.BackColor = System.Drawing.Color.Transparent
		Me.btn_close.BindingForm = Nothing
		Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btn_close.Location = New System.Drawing.Point(953, 1)
		Me.btn_close.Name = "btn_close"
		Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
		Me.btn_close.Selectable = True
		Me.btn_close.Size = New System.Drawing.Size(24, 24)
		Me.btn_close.TabIndex = 4
		Me.btn_close.tbAdriftIconWhenHover = False
		Me.btn_close.tbAutoSize = False
		Me.btn_close.tbAutoSizeEx = False
		Me.btn_close.tbBackgroundImage = Nothing
		Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.Default
		Me.btn_close.tbBadgeNumber = 0
		Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btn_close.tbEndEllipsis = False
		Me.btn_close.tbIconHoldPlace = True
		Me.btn_close.tbIconImage = Nothing
		Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_close.tbIconImageState = Welmero.Components.ImageState.Default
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
		Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btn_close.tbShowToolTipOnButton = False
		Me.btn_close.tbSplit = "FFF2F8FD"
		Me.btn_close.tbText = ""
		Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_close.tbTextColor = System.Drawing.Color.White
		Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
		Me.btn_close.tbTextColorDown = System.Drawing.Color.White
		Me.btn_close.tbTextColorHover = System.Drawing.Color.White
		Me.btn_close.tbTextMouseDownPlace = 0
		Me.btn_close.tbToolTip = ""
		Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btn_Setting
		'
		Me.btn_Setting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_Setting.BackColor = System.Drawing.Color.Transparent
		Me.btn_Setting.BindingForm = Nothing
		Me.btn_Setting.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btn_Setting.Font = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btn_Setting.Location = New System.Drawing.Point(881, 0)
		Me.btn_Setting.Name = "btn_Setting"
		Me.btn_Setting.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
		Me.btn_Setting.Selectable = True
		Me.btn_Setting.Size = New System.Drawing.Size(24, 24)
		Me.btn_Setting.TabIndex = 1
		Me.btn_Setting.tbAdriftIconWhenHover = False
		Me.btn_Setting.tbAutoSize = True
		Me.btn_Setting.tbAutoSizeEx = True
		Me.btn_Setting.tbBackgroundImage = My.Resources.btn_setting_3
		Me.btn_Setting.tbBackgroundImageState = Welmero.Components.ImageState.Hover
		Me.btn_Setting.tbBadgeNumber = 0
		Me.btn_Setting.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btn_Setting.tbEndEllipsis = False
		Me.btn_Setting.tbIconHoldPlace = True
		Me.btn_Setting.tbIconImage = Nothing
		Me.btn_Setting.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btn_Setting.tbIconImageState = Welmero.Components.ImageState.Default
		Me.btn_Setting.tbIconMore = False
		Me.btn_Setting.tbIconMouseDown = Nothing
		Me.btn_Setting.tbIconMouseHover = Nothing
		Me.btn_Setting.tbIconMouseLeave = Nothing
		Me.btn_Setting.tbIconPlaceText = 2
		Me.btn_Setting.tbIconReadOnly = Nothing
		Me.btn_Setting.tbImageMouseDown = Nothing
		Me.btn_Setting.tbImageMouseHover = Nothing
		Me.btn_Setting.tbImageMouseLeave = Nothing
		Me.btn_Setting.tbReadOnly = False
		Me.btn_Setting.tbShadow = False
		Me.btn_Setting.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btn_Setting.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btn_Setting.tbShowToolTipOnButton = False
		Me.btn_Setting.tbSplit = "FFF2F8FD"
		Me.btn_Setting.tbText = ""
		Me.btn_Setting.tbTextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btn_Setting.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(94, Byte), Integer))
		Me.btn_Setting.tbTextColorDisable = System.Drawing.Color.White
		Me.btn_Setting.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(146, Byte), Integer))
		Me.btn_Setting.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(146, Byte), Integer))
		Me.btn_Setting.tbTextMouseDownPlace = 0
		Me.btn_Setting.tbToolTip = ""
		Me.btn_Setting.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btn_Setting.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btn_Setting.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'pnlFormContainer
		'
		Me.pnlFormContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlFormContainer.Location = New System.Drawing.Point(1, 83)
		Me.pnlFormContainer.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlFormContainer.Name = "pnlFormContainer"
		Me.pnlFormContainer.Size = New System.Drawing.Size(976, 570)
		Me.pnlFormContainer.TabIndex = 5
		'
		'pnlState
		'
		Me.pnlState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlState.BackColor = System.Drawing.Color.Transparent
		Me.pnlState.Controls.Add(Me.btnDownload)
		Me.pnlState.Controls.Add(Me.lblState)
		Me.pnlState.Controls.Add(Me.lblCharging)
		Me.pnlState.Controls.Add(Me.picCharging)
		Me.pnlState.Controls.Add(Me.picMode)
		Me.pnlState.Location = New System.Drawing.Point(5, 653)
		Me.pnlState.Name = "pnlState"
		Me.pnlState.Size = New System.Drawing.Size(968, 26)
		Me.pnlState.SizeMode = Welmero.Components.tbPanel.tbSizeMode.GradientFill
		Me.pnlState.TabIndex = 6
		Me.pnlState.tbBackgroundImage = Nothing
		Me.pnlState.tbShowWatermark = False
		Me.pnlState.tbSplit = "0,0,0,0"
		Me.pnlState.tbWatermark = Nothing
		Me.pnlState.tbWatermarkAlign = System.Drawing.ContentAlignment.TopLeft
		Me.pnlState.tbWatermarkLocation = New System.Drawing.Point(0, 0)
		'
		'btnDownload
		'
		Me.btnDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnDownload.BackColor = System.Drawing.Color.Transparent
		Me.btnDownload.BindingForm = Nothing
		Me.btnDownload.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnDownload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnDownload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.btnDownload.Location = New System.Drawing.Point(838, 3)
		Me.btnDownload.Name = "btnDownload"
		Me.btnDownload.Padding = New System.Windows.Forms.Padding(5, 0, 5, 2)
		Me.btnDownload.Selectable = True
		Me.btnDownload.Size = New System.Drawing.Size(121, 21)
		Me.btnDownload.TabIndex = 2
		Me.btnDownload.tbAdriftIconWhenHover = False
		Me.btnDownload.tbAutoSize = True
		Me.btnDownload.tbAutoSizeEx = True
		Me.btnDownload.tbBackgroundImage = Nothing
		Me.btnDownload.tbBackgroundImageState = Welmero.Components.ImageState.Default
		Me.btnDownload.tbBadgeNumber = 0
		Me.btnDownload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnDownload.tbEndEllipsis = False
		Me.btnDownload.tbIconHoldPlace = True
		Me.btnDownload.tbIconImage = My.Resources.download_stop
		Me.btnDownload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnDownload.tbIconImageState = Welmero.Components.ImageState.Default
		Me.btnDownload.tbIconMore = False
		Me.btnDownload.tbIconMouseDown = Nothing
		Me.btnDownload.tbIconMouseHover = Nothing
		Me.btnDownload.tbIconMouseLeave = Nothing
		Me.btnDownload.tbIconPlaceText = 2
		Me.btnDownload.tbIconReadOnly = Nothing
		Me.btnDownload.tbImageMouseDown = Nothing
		Me.btnDownload.tbImageMouseHover = Nothing
		Me.btnDownload.tbImageMouseLeave = Nothing
		Me.btnDownload.tbReadOnly = False
		Me.btnDownload.tbShadow = False
		Me.btnDownload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnDownload.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnDownload.tbShowToolTipOnButton = False
		Me.btnDownload.tbSplit = ""
		Me.btnDownload.tbText = ""
		Me.btnDownload.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnDownload.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.btnDownload.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.btnDownload.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.btnDownload.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.btnDownload.tbTextMouseDownPlace = 0
		Me.btnDownload.tbToolTip = ""
		Me.btnDownload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnDownload.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btnDownload.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblState
		'
		Me.lblState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.lblState.Location = New System.Drawing.Point(210, 3)
		Me.lblState.Name = "lblState"
		Me.lblState.Size = New System.Drawing.Size(538, 21)
		Me.lblState.TabIndex = 1
		Me.lblState.Text = "连接0个设备"
		Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblCharging
		'
		Me.lblCharging.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
		Me.lblCharging.Location = New System.Drawing.Point(55, 3)
		Me.lblCharging.Name = "lblCharging"
		Me.lblCharging.Size = New System.Drawing.Size(149, 21)
		Me.lblCharging.TabIndex = 1
		Me.lblCharging.Text = "已充电"
		Me.lblCharging.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'picCharging
		'
		Me.picCharging.Location = New System.Drawing.Point(26, 0)
		Me.picCharging.Margin = New System.Windows.Forms.Padding(0)
		Me.picCharging.Name = "picCharging"
		Me.picCharging.Size = New System.Drawing.Size(26, 26)
		Me.picCharging.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.picCharging.TabIndex = 0
		Me.picCharging.TabStop = False
		'
		'picMode
		'
		Me.picMode.Location = New System.Drawing.Point(0, 0)
		Me.picMode.Margin = New System.Windows.Forms.Padding(0)
		Me.picMode.Name = "picMode"
		Me.picMode.Size = New System.Drawing.Size(26, 26)
		Me.picMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.picMode.TabIndex = 0
		Me.picMode.TabStop = False
		'
		'menuMain
		'
		Me.menuMain.DropShadowEnabled = False
		Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSetting, Me.ToolStripMenuItem2, Me.tsmUpdate, Me.tsmiSelectLang, Me.tss2, Me.tsmFeedback, Me.tsmAbout})
		Me.menuMain.Name = "menuMain"
		Me.menuMain.Size = New System.Drawing.Size(137, 126)
		Me.menuMain.Tag = ""
		Me.menuMain.tbBackColor = System.Drawing.Color.White
		Me.menuMain.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
		Me.menuMain.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
		Me.menuMain.tbSelectedItemForeColor = System.Drawing.Color.White
		'
		'tsmSetting
		'
		Me.tsmSetting.Name = "tsmSetting"
		Me.tsmSetting.Size = New System.Drawing.Size(136, 22)
		Me.tsmSetting.Text = "设置"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(133, 6)
		'
		'tsmUpdate
		'
		Me.tsmUpdate.Name = "tsmUpdate"
		Me.tsmUpdate.Size = New System.Drawing.Size(136, 22)
		Me.tsmUpdate.Text = "检查更新"
		'
		'tsmiSelectLang
		'
		Me.tsmiSelectLang.Name = "tsmiSelectLang"
		Me.tsmiSelectLang.Size = New System.Drawing.Size(136, 22)
		Me.tsmiSelectLang.Text = "English"
		'
		'tss2
		'
		Me.tss2.Name = "tss2"
		Me.tss2.Size = New System.Drawing.Size(133, 6)
		'
		'tsmFeedback
		'
		Me.tsmFeedback.Name = "tsmFeedback"
		Me.tsmFeedback.Size = New System.Drawing.Size(136, 22)
		Me.tsmFeedback.Text = "意见反馈"
		Me.tsmFeedback.Visible = False
		'
		'tsmAbout
		'
		Me.tsmAbout.Name = "tsmAbout"
		Me.tsmAbout.Size = New System.Drawing.Size(136, 22)
		Me.tsmAbout.Text = "关于"
		'
		'btnFeedBack
		'
		Me.btnFeedBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnFeedBack.BackColor = System.Drawing.Color.Transparent
		Me.btnFeedBack.BindingForm = Nothing
		Me.btnFeedBack.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnFeedBack.Font = New System.Drawing.Font("微软雅黑", 8.0!)
		Me.btnFeedBack.Location = New System.Drawing.Point(788, 0)
		Me.btnFeedBack.Name = "btnFeedBack"
		Me.btnFeedBack.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnFeedBack.Selectable = True
		Me.btnFeedBack.Size = New System.Drawing.Size(24, 24)
		Me.btnFeedBack.TabIndex = 19
		Me.btnFeedBack.tbAdriftIconWhenHover = False
		Me.btnFeedBack.tbAutoSize = True
		Me.btnFeedBack.tbAutoSizeEx = True
		Me.btnFeedBack.tbBackgroundImage = My.Resources.btn_feedback_3
		Me.btnFeedBack.tbBackgroundImageState = Welmero.Components.ImageState.Hover
		Me.btnFeedBack.tbBadgeNumber = 0
		Me.btnFeedBack.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnFeedBack.tbEndEllipsis = False
		Me.btnFeedBack.tbIconHoldPlace = True
		Me.btnFeedBack.tbIconImage = Nothing
		Me.btnFeedBack.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnFeedBack.tbIconImageState = Welmero.Components.ImageState.Hover
		Me.btnFeedBack.tbIconMore = False
		Me.btnFeedBack.tbIconMouseDown = Nothing
		Me.btnFeedBack.tbIconMouseHover = Nothing
		Me.btnFeedBack.tbIconMouseLeave = Nothing
		Me.btnFeedBack.tbIconPlaceText = 2
		Me.btnFeedBack.tbIconReadOnly = Nothing
		Me.btnFeedBack.tbImageMouseDown = Nothing
		Me.btnFeedBack.tbImageMouseHover = Nothing
		Me.btnFeedBack.tbImageMouseLeave = Nothing
		Me.btnFeedBack.tbReadOnly = False
		Me.btnFeedBack.tbShadow = False
		Me.btnFeedBack.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnFeedBack.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnFeedBack.tbShowToolTipOnButton = False
		Me.btnFeedBack.tbSplit = ""
		Me.btnFeedBack.tbText = ""
		Me.btnFeedBack.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnFeedBack.tbTextColor = System.Drawing.Color.WhiteSmoke
		Me.btnFeedBack.tbTextColorDisable = System.Drawing.Color.WhiteSmoke
		Me.btnFeedBack.tbTextColorDown = System.Drawing.Color.WhiteSmoke
		Me.btnFeedBack.tbTextColorHover = System.Drawing.Color.White
		Me.btnFeedBack.tbTextMouseDownPlace = 0
		Me.btnFeedBack.tbToolTip = ""
		Me.btnFeedBack.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnFeedBack.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
		Me.btnFeedBack.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'MainForm
		'
		Me.ClientSize = New System.Drawing.Size(978, 680)
		Me.Controls.Add(Me.btnFeedBack)
		Me.Controls.Add(Me.pnlState)
		Me.Controls.Add(Me.pnlFormContainer)
		Me.Controls.Add(Me.btn_close)
		Me.Controls.Add(Me.btn_normal)
		Me.Controls.Add(Me.btn_Setting)
		Me.Controls.Add(Me.btn_minimize)
		Me.MinimumSize = New System.Drawing.Size(800, 600)
		Me.Name = "MainForm"
		Me.tbShowTitleOnForm = True
		Me.pnlState.ResumeLayout(False)
		CType(Me.picCharging, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picMode, System.ComponentModel.ISupportInitialize).EndInit()
		Me.menuMain.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class
End Namespace
