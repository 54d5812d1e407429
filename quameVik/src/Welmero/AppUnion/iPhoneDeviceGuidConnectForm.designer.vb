Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneDeviceGuidConnectForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picConnectDevice As System.Windows.Forms.PictureBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(iPhoneDeviceGuidConnectForm))
        Me.picConnectDevice = New System.Windows.Forms.PictureBox
        Me.pnlIOSDriver = New Welmero.Components.tbPanel
        Me.lblIOSDriveTitle = New System.Windows.Forms.Label
        Me.btnInstallIOSDrive = New Welmero.Components.tbButton
        Me.lblNOIOSDrive = New System.Windows.Forms.Label
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.pnlIOSConnect = New Welmero.Components.tbPanel
        Me.lblHasDevice = New System.Windows.Forms.Label
        Me.lblItunesCan = New System.Windows.Forms.Label
        Me.btnItunesCan = New Welmero.Components.tbButton
        Me.lblItunesCanNot = New System.Windows.Forms.Label
        Me.btnItunesCanNot = New Welmero.Components.tbButton
        Me.lblWelcome = New System.Windows.Forms.Label
        Me.lblConnectDevice = New System.Windows.Forms.Label
        CType(Me.picConnectDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIOSDriver.SuspendLayout()
        Me.pnlIOSConnect.SuspendLayout()
        Me.SuspendLayout()
        '
        'picConnectDevice
        '
        Me.picConnectDevice.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picConnectDevice.Image = My.Resources.DeviceGuide_ConnectDevice
        Me.picConnectDevice.Location = New System.Drawing.Point(93, 227)
        Me.picConnectDevice.Name = "picConnectDevice"
        Me.picConnectDevice.Size = New System.Drawing.Size(264, 186)
        Me.picConnectDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picConnectDevice.TabIndex = 5
        Me.picConnectDevice.TabStop = False
        '
        'pnlIOSDriver
        '
        Me.pnlIOSDriver.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlIOSDriver.BackColor = System.Drawing.Color.Transparent
        Me.pnlIOSDriver.Controls.Add(Me.lblIOSDriveTitle)
        Me.pnlIOSDriver.Controls.Add(Me.btnInstallIOSDrive)
        Me.pnlIOSDriver.Controls.Add(Me.lblNOIOSDrive)
        Me.pnlIOSDriver.Location = New System.Drawing.Point(46, 201)
        Me.pnlIOSDriver.Name = "pnlIOSDriver"
        Me.pnlIOSDriver.Size = New System.Drawing.Size(365, 186)
        Me.pnlIOSDriver.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoSize
        Me.pnlIOSDriver.TabIndex = 6
        Me.pnlIOSDriver.tbBackgroundImage = My.Resources.DeviceGuide_Backgroud
        Me.pnlIOSDriver.tbShowWatermark = False
        Me.pnlIOSDriver.tbSplit = "0,0,0,0"
        Me.pnlIOSDriver.tbWatermark = Nothing
        Me.pnlIOSDriver.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlIOSDriver.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblIOSDriveTitle
        '
        Me.lblIOSDriveTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblIOSDriveTitle.AutoSize = True
        Me.lblIOSDriveTitle.Font = New System.Drawing.Font("Microsoft YaHei", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblIOSDriveTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblIOSDriveTitle.Location = New System.Drawing.Point(8, 9)
        Me.lblIOSDriveTitle.Name = "lblIOSDriveTitle"
        Me.lblIOSDriveTitle.Size = New System.Drawing.Size(222, 19)
        Me.lblIOSDriveTitle.TabIndex = 46
        Me.lblIOSDriveTitle.Text = "请先安装设备驱动后连接ios设备"
        '
        'btnInstallIOSDrive
        '
        Me.btnInstallIOSDrive.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnInstallIOSDrive.AutoSize = True
        Me.btnInstallIOSDrive.BackColor = System.Drawing.Color.Transparent
        Me.btnInstallIOSDrive.BindingForm = Nothing
        Me.btnInstallIOSDrive.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInstallIOSDrive.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallIOSDrive.Location = New System.Drawing.Point(242, 134)
        Me.btnInstallIOSDrive.Name = "btnInstallIOSDrive"
        Me.btnInstallIOSDrive.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstallIOSDrive.Selectable = True
        Me.btnInstallIOSDrive.Size = New System.Drawing.Size(95, 29)
        Me.btnInstallIOSDrive.TabIndex = 45
        Me.btnInstallIOSDrive.TabStop = False
        Me.btnInstallIOSDrive.tbAdriftIconWhenHover = False
        Me.btnInstallIOSDrive.tbAutoSize = True
        Me.btnInstallIOSDrive.tbAutoSizeEx = False
        Me.btnInstallIOSDrive.tbBackgroundImage = My.Resources.DeviceGuide_InstallIOS
        Me.btnInstallIOSDrive.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnInstallIOSDrive.tbBadgeNumber = 0
        Me.btnInstallIOSDrive.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstallIOSDrive.tbIconHoldPlace = True
        Me.btnInstallIOSDrive.tbIconImage = Nothing
        Me.btnInstallIOSDrive.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstallIOSDrive.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnInstallIOSDrive.tbIconMore = False
        Me.btnInstallIOSDrive.tbIconMouseDown = Nothing
        Me.btnInstallIOSDrive.tbIconMouseHover = Nothing
        Me.btnInstallIOSDrive.tbIconMouseLeave = Nothing
        Me.btnInstallIOSDrive.tbIconPlaceText = 2
        Me.btnInstallIOSDrive.tbImageDisabled = Nothing
        Me.btnInstallIOSDrive.tbImageMouseDown = Nothing
        Me.btnInstallIOSDrive.tbImageMouseHover = Nothing
        Me.btnInstallIOSDrive.tbImageMouseLeave = Nothing
        Me.btnInstallIOSDrive.tbShadow = False
        Me.btnInstallIOSDrive.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnInstallIOSDrive.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnInstallIOSDrive.tbShowToolTipOnButton = False
        Me.btnInstallIOSDrive.tbSplit = ""
        Me.btnInstallIOSDrive.tbText = "安装驱动"
        Me.btnInstallIOSDrive.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstallIOSDrive.tbTextColor = System.Drawing.Color.White
        Me.btnInstallIOSDrive.tbTextColorDisable = System.Drawing.Color.White
        Me.btnInstallIOSDrive.tbTextColorDown = System.Drawing.Color.White
        Me.btnInstallIOSDrive.tbTextColorHover = System.Drawing.Color.White
        Me.btnInstallIOSDrive.tbTextEnable = False
        Me.btnInstallIOSDrive.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallIOSDrive.tbToolTip = ""
        Me.btnInstallIOSDrive.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallIOSDrive.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'lblNOIOSDrive
        '
        Me.lblNOIOSDrive.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNOIOSDrive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblNOIOSDrive.Location = New System.Drawing.Point(8, 58)
        Me.lblNOIOSDrive.Name = "lblNOIOSDrive"
        Me.lblNOIOSDrive.Size = New System.Drawing.Size(319, 38)
        Me.lblNOIOSDrive.TabIndex = 44
        Me.lblNOIOSDrive.Text = "检测到您的设备中没有安装的苹果驱动程序，可能会导致苹果设备无法知道连接或连接不正常，点此下载安装：iTunes"
        '
        'lblPrompt
        '
        Me.lblPrompt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.lblPrompt.Location = New System.Drawing.Point(45, 394)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(259, 16)
        Me.lblPrompt.TabIndex = 48
        Me.lblPrompt.Text = "如果iTunes没有正确响应，则尝试重新启动计算机。"
        '
        'pnlIOSConnect
        '
        Me.pnlIOSConnect.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlIOSConnect.BackColor = System.Drawing.Color.Transparent
        Me.pnlIOSConnect.Controls.Add(Me.lblHasDevice)
        Me.pnlIOSConnect.Controls.Add(Me.lblItunesCan)
        Me.pnlIOSConnect.Controls.Add(Me.btnItunesCan)
        Me.pnlIOSConnect.Controls.Add(Me.lblItunesCanNot)
        Me.pnlIOSConnect.Controls.Add(Me.btnItunesCanNot)
        Me.pnlIOSConnect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlIOSConnect.Location = New System.Drawing.Point(26, 455)
        Me.pnlIOSConnect.Name = "pnlIOSConnect"
        Me.pnlIOSConnect.Size = New System.Drawing.Size(466, 108)
        Me.pnlIOSConnect.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoSize
        Me.pnlIOSConnect.TabIndex = 42
        Me.pnlIOSConnect.tbBackgroundImage = My.Resources.DeviceGuide_Backgroud
        Me.pnlIOSConnect.tbShowWatermark = False
        Me.pnlIOSConnect.tbSplit = "0,0,0,0"
        Me.pnlIOSConnect.tbWatermark = Nothing
        Me.pnlIOSConnect.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlIOSConnect.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblHasDevice
        '
        Me.lblHasDevice.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblHasDevice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHasDevice.Location = New System.Drawing.Point(17, 14)
        Me.lblHasDevice.Name = "lblHasDevice"
        Me.lblHasDevice.Size = New System.Drawing.Size(382, 21)
        Me.lblHasDevice.TabIndex = 44
        Me.lblHasDevice.Text = "如果手机与电脑已通过USB连接，请尝试点击iTunes重新初始化iOS设备。"
        '
        'lblItunesCan
        '
        Me.lblItunesCan.AutoSize = True
        Me.lblItunesCan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItunesCan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblItunesCan.Location = New System.Drawing.Point(18, 77)
        Me.lblItunesCan.Name = "lblItunesCan"
        Me.lblItunesCan.Size = New System.Drawing.Size(233, 12)
        Me.lblItunesCan.TabIndex = 48
        Me.lblItunesCan.Text = "如果iTunes能识别您的设备，请点击这里"
        '
        'btnItunesCan
        '
        Me.btnItunesCan.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnItunesCan.BackColor = System.Drawing.Color.Transparent
        Me.btnItunesCan.BindingForm = Nothing
        Me.btnItunesCan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnItunesCan.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnItunesCan.Location = New System.Drawing.Point(257, 77)
        Me.btnItunesCan.Name = "btnItunesCan"
        Me.btnItunesCan.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnItunesCan.Selectable = True
        Me.btnItunesCan.Size = New System.Drawing.Size(12, 12)
        Me.btnItunesCan.TabIndex = 47
        Me.btnItunesCan.TabStop = False
        Me.btnItunesCan.tbAdriftIconWhenHover = False
        Me.btnItunesCan.tbAutoSize = False
        Me.btnItunesCan.tbAutoSizeEx = False
        Me.btnItunesCan.tbBackgroundImage = My.Resources.icon_arrow
        Me.btnItunesCan.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnItunesCan.tbBadgeNumber = 0
        Me.btnItunesCan.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnItunesCan.tbIconHoldPlace = True
        Me.btnItunesCan.tbIconImage = Nothing
        Me.btnItunesCan.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItunesCan.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnItunesCan.tbIconMore = False
        Me.btnItunesCan.tbIconMouseDown = Nothing
        Me.btnItunesCan.tbIconMouseHover = Nothing
        Me.btnItunesCan.tbIconMouseLeave = Nothing
        Me.btnItunesCan.tbIconPlaceText = 2
        Me.btnItunesCan.tbImageDisabled = Nothing
        Me.btnItunesCan.tbImageMouseDown = Nothing
        Me.btnItunesCan.tbImageMouseHover = Nothing
        Me.btnItunesCan.tbImageMouseLeave = Nothing
        Me.btnItunesCan.tbShadow = False
        Me.btnItunesCan.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnItunesCan.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnItunesCan.tbShowToolTipOnButton = False
        Me.btnItunesCan.tbSplit = ""
        Me.btnItunesCan.tbText = ""
        Me.btnItunesCan.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnItunesCan.tbTextColor = System.Drawing.Color.Black
        Me.btnItunesCan.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnItunesCan.tbTextColorDown = System.Drawing.Color.Black
        Me.btnItunesCan.tbTextColorHover = System.Drawing.Color.Black
        Me.btnItunesCan.tbTextEnable = False
        Me.btnItunesCan.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnItunesCan.tbToolTip = ""
        Me.btnItunesCan.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnItunesCan.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'lblItunesCanNot
        '
        Me.lblItunesCanNot.AutoSize = True
        Me.lblItunesCanNot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItunesCanNot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblItunesCanNot.Location = New System.Drawing.Point(18, 57)
        Me.lblItunesCanNot.Name = "lblItunesCanNot"
        Me.lblItunesCanNot.Size = New System.Drawing.Size(137, 12)
        Me.lblItunesCanNot.TabIndex = 46
        Me.lblItunesCanNot.Text = "如果iTunes没有响应，请点击这里"
        '
        'btnItunesCanNot
        '
        Me.btnItunesCanNot.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnItunesCanNot.BackColor = System.Drawing.Color.Transparent
        Me.btnItunesCanNot.BindingForm = Nothing
        Me.btnItunesCanNot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnItunesCanNot.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnItunesCanNot.Location = New System.Drawing.Point(161, 57)
        Me.btnItunesCanNot.Name = "btnItunesCanNot"
        Me.btnItunesCanNot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnItunesCanNot.Selectable = True
        Me.btnItunesCanNot.Size = New System.Drawing.Size(12, 12)
        Me.btnItunesCanNot.TabIndex = 45
        Me.btnItunesCanNot.TabStop = False
        Me.btnItunesCanNot.tbAdriftIconWhenHover = False
        Me.btnItunesCanNot.tbAutoSize = False
        Me.btnItunesCanNot.tbAutoSizeEx = False
        Me.btnItunesCanNot.tbBackgroundImage = My.Resources.icon_arrow
        Me.btnItunesCanNot.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnItunesCanNot.tbBadgeNumber = 0
        Me.btnItunesCanNot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnItunesCanNot.tbIconHoldPlace = True
        Me.btnItunesCanNot.tbIconImage = Nothing
        Me.btnItunesCanNot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItunesCanNot.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnItunesCanNot.tbIconMore = False
        Me.btnItunesCanNot.tbIconMouseDown = Nothing
        Me.btnItunesCanNot.tbIconMouseHover = Nothing
        Me.btnItunesCanNot.tbIconMouseLeave = Nothing
        Me.btnItunesCanNot.tbIconPlaceText = 2
        Me.btnItunesCanNot.tbImageDisabled = Nothing
        Me.btnItunesCanNot.tbImageMouseDown = Nothing
        Me.btnItunesCanNot.tbImageMouseHover = Nothing
        Me.btnItunesCanNot.tbImageMouseLeave = Nothing
        Me.btnItunesCanNot.tbShadow = False
        Me.btnItunesCanNot.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnItunesCanNot.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnItunesCanNot.tbShowToolTipOnButton = False
        Me.btnItunesCanNot.tbSplit = ""
        Me.btnItunesCanNot.tbText = ""
        Me.btnItunesCanNot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnItunesCanNot.tbTextColor = System.Drawing.Color.Black
        Me.btnItunesCanNot.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnItunesCanNot.tbTextColorDown = System.Drawing.Color.Black
        Me.btnItunesCanNot.tbTextColorHover = System.Drawing.Color.Black
        Me.btnItunesCanNot.tbTextEnable = False
        Me.btnItunesCanNot.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnItunesCanNot.tbToolTip = ""
        Me.btnItunesCanNot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnItunesCanNot.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'lblWelcome
        '
        Me.lblWelcome.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft YaHei", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblWelcome.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.lblWelcome.Location = New System.Drawing.Point(43, 47)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(303, 35)
        Me.lblWelcome.TabIndex = 49
        Me.lblWelcome.Text = "欢迎使用同步推"
        '
        'lblConnectDevice
        '
        Me.lblConnectDevice.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblConnectDevice.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblConnectDevice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblConnectDevice.Location = New System.Drawing.Point(93, 174)
        Me.lblConnectDevice.Name = "lblConnectDevice"
        Me.lblConnectDevice.Size = New System.Drawing.Size(253, 54)
        Me.lblConnectDevice.TabIndex = 50
        Me.lblConnectDevice.Text = "连接设备"
        '
        'iPhoneDeviceGuidConnectForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(824, 632)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.lblConnectDevice)
        Me.Controls.Add(Me.picConnectDevice)
        Me.Controls.Add(Me.lblWelcome)
        Me.Controls.Add(Me.pnlIOSDriver)
        Me.Controls.Add(Me.pnlIOSConnect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(0, 4)
        Me.Name = "iPhoneDeviceGuidConnectForm"
        Me.tbGuiBackground = My.Resources.pnl_bg_sub
        Me.tbGuiWatermark = My.Resources.DeviceGuide_DevicePhoto
        Me.tbGuiWatermarkLocation = New System.Drawing.Point(420, 92)
        Me.tbShowWatermark = True
        Me.tbSplit = "0,0,0,0"
        Me.Text = "iPhoneDeviceGuidConnectForm"
        CType(Me.picConnectDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIOSDriver.ResumeLayout(False)
        Me.pnlIOSDriver.PerformLayout()
        Me.pnlIOSConnect.ResumeLayout(False)
        Me.pnlIOSConnect.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlIOSDriver As Welmero.Components.tbPanel
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents btnInstallIOSDrive As Welmero.Components.tbButton
    Friend WithEvents lblNOIOSDrive As System.Windows.Forms.Label
    Friend WithEvents pnlIOSConnect As Welmero.Components.tbPanel
    Friend WithEvents lblHasDevice As System.Windows.Forms.Label
    Friend WithEvents lblItunesCan As System.Windows.Forms.Label
    Friend WithEvents btnItunesCan As Welmero.Components.tbButton
    Friend WithEvents lblItunesCanNot As System.Windows.Forms.Label
    Friend WithEvents btnItunesCanNot As Welmero.Components.tbButton
    Friend WithEvents lblIOSDriveTitle As System.Windows.Forms.Label
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents lblConnectDevice As System.Windows.Forms.Label
End Class
End Namespace
