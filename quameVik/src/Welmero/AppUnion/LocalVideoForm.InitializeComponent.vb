Namespace Welmero.AppUnion
Partial Public Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnl_Container = New Welmero.Components.tbPanel()
        Me.pnlDownloadVideo = New Welmero.Components.tbPanel()
        Me.lblGetVideo = New System.Windows.Forms.Label()
        Me.btnGetVideo = New Welmero.Components.tbButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblVideo = New System.Windows.Forms.Label()
        Me.lblVideoDescription = New System.Windows.Forms.Label()
        Me.lblVideoTitle = New System.Windows.Forms.Label()
        Me.picVideo = New System.Windows.Forms.PictureBox()
        Me.btnSelectRev = New Welmero.Components.tbButton()
        Me.btnAllSelect = New Welmero.Components.tbButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnSyncToDevice = New Welmero.Components.tbButton()
        Me.menuVideo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiLook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssLook = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssOpenExplorer = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDevice = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSyncToDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.pnl_Container.SuspendLayout()
        Me.pnlDownloadVideo.SuspendLayout()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuVideo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl_Container
        '
        Me.pnl_Container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Container.BackColor = System.Drawing.Color.White
        Me.pnl_Container.Controls.Add(Me.pnlDownloadVideo)
        Me.pnl_Container.Location = New System.Drawing.Point(0, 27)
        Me.pnl_Container.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(838, 664)
        Me.pnl_Container.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnl_Container.TabIndex = 37
        Me.pnl_Container.tbBackgroundImage = Nothing
        Me.pnl_Container.tbShowWatermark = False
        Me.pnl_Container.tbSplit = "20120321155724344"
        Me.pnl_Container.tbWatermark = Nothing
        Me.pnl_Container.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnl_Container.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlDownloadVideo
        '
        Me.pnlDownloadVideo.AllowDrop = True
        Me.pnlDownloadVideo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlDownloadVideo.BackColor = System.Drawing.Color.White
        Me.pnlDownloadVideo.Controls.Add(Me.lblGetVideo)
        Me.pnlDownloadVideo.Controls.Add(Me.btnGetVideo)
        Me.pnlDownloadVideo.Controls.Add(Me.lblDescription)
        Me.pnlDownloadVideo.Controls.Add(Me.lblVideo)
        Me.pnlDownloadVideo.Controls.Add(Me.lblVideoDescription)
        Me.pnlDownloadVideo.Controls.Add(Me.lblVideoTitle)
        Me.pnlDownloadVideo.Controls.Add(Me.picVideo)
        Me.pnlDownloadVideo.Location = New System.Drawing.Point(110, 120)
        Me.pnlDownloadVideo.Name = "pnlDownloadVideo"
        Me.pnlDownloadVideo.Size = New System.Drawing.Size(618, 357)
        Me.pnlDownloadVideo.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlDownloadVideo.TabIndex = 19
        Me.pnlDownloadVideo.tbBackgroundImage = My.Resources.panel_iBooks_bg
        Me.pnlDownloadVideo.tbShowWatermark = False
        Me.pnlDownloadVideo.tbSplit = "20120320154834344"
        Me.pnlDownloadVideo.tbWatermark = Nothing
        Me.pnlDownloadVideo.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDownloadVideo.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlDownloadVideo.Visible = False
        '
        'lblGetVideo
        '
        Me.lblGetVideo.AutoSize = True
        Me.lblGetVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetVideo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetVideo.Location = New System.Drawing.Point(146, 255)
        Me.lblGetVideo.Name = "lblGetVideo"
        Me.lblGetVideo.Size = New System.Drawing.Size(173, 12)
        Me.lblGetVideo.TabIndex = 30
        Me.lblGetVideo.Text = "将视频拖到iTunes或将视频拖到DVD制作程序"
        '
        'btnGetVideo
        '
        Me.btnGetVideo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnGetVideo.BindingForm = Nothing
        Me.btnGetVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetVideo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetVideo.Location = New System.Drawing.Point(342, 255)
        Me.btnGetVideo.Name = "btnGetVideo"
        Me.btnGetVideo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGetVideo.Selectable = True
        Me.btnGetVideo.Size = New System.Drawing.Size(12, 12)
        Me.btnGetVideo.TabIndex = 29
        Me.btnGetVideo.TabStop = False
        Me.btnGetVideo.tbAdriftIconWhenHover = False
        Me.btnGetVideo.tbAutoSize = False
        Me.btnGetVideo.tbAutoSizeEx = False
        Me.btnGetVideo.tbBackgroundImage = My.Resources.icon_arrow
        Me.btnGetVideo.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnGetVideo.tbBadgeNumber = 0
        Me.btnGetVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGetVideo.tbIconHoldPlace = True
        Me.btnGetVideo.tbIconImage = Nothing
        Me.btnGetVideo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetVideo.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnGetVideo.tbIconMore = False
        Me.btnGetVideo.tbIconMouseDown = Nothing
        Me.btnGetVideo.tbIconMouseHover = Nothing
        Me.btnGetVideo.tbIconMouseLeave = Nothing
        Me.btnGetVideo.tbImageDisabled = Nothing
        Me.btnGetVideo.tbImageMouseDown = Nothing
        Me.btnGetVideo.tbImageMouseHover = Nothing
        Me.btnGetVideo.tbImageMouseLeave = Nothing
        Me.btnGetVideo.tbShadow = False
        Me.btnGetVideo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnGetVideo.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGetVideo.tbShowToolTipOnButton = False
        Me.btnGetVideo.tbSplit = "20110704200429328"
        Me.btnGetVideo.tbText = ""
        Me.btnGetVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGetVideo.tbTextColor = System.Drawing.Color.Black
        Me.btnGetVideo.tbTextEnable = False
        Me.btnGetVideo.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetVideo.tbToolTip = ""
        Me.btnGetVideo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGetVideo.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(146, 206)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(342, 43)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Text = "将视频拖到iTunes导入视频资料库或者使用插件进行转换(支持的类型：m4v,mp4,mov)。"
        '
        'lblVideo
        '
        Me.lblVideo.AutoSize = True
        Me.lblVideo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblVideo.Location = New System.Drawing.Point(145, 170)
        Me.lblVideo.Name = "lblVideo"
        Me.lblVideo.Size = New System.Drawing.Size(76, 16)
        Me.lblVideo.TabIndex = 27
        Me.lblVideo.Text = "使iTunes管理影片"
        '
        'lblVideoDescription
        '
        Me.lblVideoDescription.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblVideoDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblVideoDescription.Location = New System.Drawing.Point(39, 88)
        Me.lblVideoDescription.Name = "lblVideoDescription"
        Me.lblVideoDescription.Size = New System.Drawing.Size(515, 52)
        Me.lblVideoDescription.TabIndex = 26
        Me.lblVideoDescription.Text = ""
        '
        'lblVideoTitle
        '
        Me.lblVideoTitle.AutoSize = True
        Me.lblVideoTitle.Location = New System.Drawing.Point(32, 32)
        Me.lblVideoTitle.Name = "lblVideoTitle"
        Me.lblVideoTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblVideoTitle.TabIndex = 25
        Me.lblVideoTitle.Text = ""
        '
        'picVideo
        '
        Me.picVideo.BackColor = System.Drawing.Color.Transparent
        Me.picVideo.Image = My.Resources.localvideo_icon_big
        Me.picVideo.Location = New System.Drawing.Point(50, 166)
        Me.picVideo.Name = "picVideo"
        Me.picVideo.Size = New System.Drawing.Size(82, 70)
        Me.picVideo.TabIndex = 17
        Me.picVideo.TabStop = False
        '
        'btnSelectRev
        '
        Me.btnSelectRev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectRev.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectRev.BindingForm = Nothing
        Me.btnSelectRev.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.Location = New System.Drawing.Point(492, 2)
        Me.btnSelectRev.Name = "btnSelectRev"
        Me.btnSelectRev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSelectRev.Selectable = True
        Me.btnSelectRev.Size = New System.Drawing.Size(62, 24)
        Me.btnSelectRev.TabIndex = 46
        Me.btnSelectRev.tbAdriftIconWhenHover = False
        Me.btnSelectRev.tbAutoSize = False
        Me.btnSelectRev.tbAutoSizeEx = True
        Me.btnSelectRev.tbBackgroundImage = Nothing
        Me.btnSelectRev.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnSelectRev.tbBadgeNumber = 0
        Me.btnSelectRev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectRev.tbIconHoldPlace = True
        Me.btnSelectRev.tbIconImage = My.Resources.button_reselect
        Me.btnSelectRev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectRev.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnSelectRev.tbIconMore = False
        Me.btnSelectRev.tbIconMouseDown = Nothing
        Me.btnSelectRev.tbIconMouseHover = Nothing
        Me.btnSelectRev.tbIconMouseLeave = My.Resources.button_reselect
        Me.btnSelectRev.tbImageDisabled = Nothing
        Me.btnSelectRev.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnSelectRev.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnSelectRev.tbImageMouseLeave = Nothing
        Me.btnSelectRev.tbShadow = False
        Me.btnSelectRev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnSelectRev.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSelectRev.tbShowToolTipOnButton = False
        Me.btnSelectRev.tbSplit = ""
        Me.btnSelectRev.tbText = ""
        Me.btnSelectRev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectRev.tbTextColor = System.Drawing.Color.Black
        Me.btnSelectRev.tbTextEnable = False
        Me.btnSelectRev.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.tbToolTip = ""
        Me.btnSelectRev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectRev.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnAllSelect
        '
        Me.btnAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnAllSelect.BindingForm = Nothing
        Me.btnAllSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.Location = New System.Drawing.Point(401, 2)
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAllSelect.Selectable = True
        Me.btnAllSelect.Size = New System.Drawing.Size(62, 24)
        Me.btnAllSelect.TabIndex = 44
        Me.btnAllSelect.tbAdriftIconWhenHover = False
        Me.btnAllSelect.tbAutoSize = False
        Me.btnAllSelect.tbAutoSizeEx = True
        Me.btnAllSelect.tbBackgroundImage = Nothing
        Me.btnAllSelect.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnAllSelect.tbBadgeNumber = 0
        Me.btnAllSelect.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAllSelect.tbIconHoldPlace = True
        Me.btnAllSelect.tbIconImage = My.Resources.button_selectall
        Me.btnAllSelect.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnAllSelect.tbIconMore = False
        Me.btnAllSelect.tbIconMouseDown = Nothing
        Me.btnAllSelect.tbIconMouseHover = Nothing
        Me.btnAllSelect.tbIconMouseLeave = My.Resources.button_selectall
        Me.btnAllSelect.tbImageDisabled = Nothing
        Me.btnAllSelect.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnAllSelect.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnAllSelect.tbImageMouseLeave = Nothing
        Me.btnAllSelect.tbShadow = False
        Me.btnAllSelect.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAllSelect.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAllSelect.tbShowToolTipOnButton = False
        Me.btnAllSelect.tbSplit = "20110128160315781"
        Me.btnAllSelect.tbText = "全选"
        Me.btnAllSelect.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbTextColor = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextEnable = False
        Me.btnAllSelect.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.tbToolTip = ""
        Me.btnAllSelect.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAllSelect.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(583, 2)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(62, 24)
        Me.btnRefresh.TabIndex = 47
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = My.Resources.button_refresh
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = My.Resources.button_refresh
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnRefresh.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = ""
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.Black
        Me.btnRefresh.tbTextEnable = False
        Me.btnRefresh.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(312, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(60, 24)
        Me.btnDelete.TabIndex = 45
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.f_del
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = My.Resources.f_del
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnDelete.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = ""
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.Black
        Me.btnDelete.tbTextEnable = False
        Me.btnDelete.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnSyncToDevice
        '
        Me.btnSyncToDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnSyncToDevice.BindingForm = Nothing
        Me.btnSyncToDevice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.Location = New System.Drawing.Point(7, 2)
        Me.btnSyncToDevice.Name = "btnSyncToDevice"
        Me.btnSyncToDevice.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnSyncToDevice.Selectable = True
        Me.btnSyncToDevice.Size = New System.Drawing.Size(110, 24)
        Me.btnSyncToDevice.TabIndex = 48
        Me.btnSyncToDevice.tbAdriftIconWhenHover = False
        Me.btnSyncToDevice.tbAutoSize = False
        Me.btnSyncToDevice.tbAutoSizeEx = True
        Me.btnSyncToDevice.tbBackgroundImage = Nothing
        Me.btnSyncToDevice.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnSyncToDevice.tbBadgeNumber = 0
        Me.btnSyncToDevice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSyncToDevice.tbIconHoldPlace = True
        Me.btnSyncToDevice.tbIconImage = My.Resources.icon_sync_small
        Me.btnSyncToDevice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncToDevice.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnSyncToDevice.tbIconMore = True
        Me.btnSyncToDevice.tbIconMouseDown = Nothing
        Me.btnSyncToDevice.tbIconMouseHover = Nothing
        Me.btnSyncToDevice.tbIconMouseLeave = My.Resources.icon_sync_small
        Me.btnSyncToDevice.tbImageDisabled = Nothing
        Me.btnSyncToDevice.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnSyncToDevice.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnSyncToDevice.tbImageMouseLeave = Nothing
        Me.btnSyncToDevice.tbShadow = False
        Me.btnSyncToDevice.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSyncToDevice.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSyncToDevice.tbShowToolTipOnButton = False
        Me.btnSyncToDevice.tbSplit = "20110722153535000"
        Me.btnSyncToDevice.tbText = "生成面板"
        Me.btnSyncToDevice.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncToDevice.tbTextColor = System.Drawing.Color.Black
        Me.btnSyncToDevice.tbTextEnable = False
        Me.btnSyncToDevice.tbTextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.tbToolTip = ""
        Me.btnSyncToDevice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSyncToDevice.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'menuVideo
        '
        Me.menuVideo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLook, Me.tssLook, Me.tsmiRefresh, Me.tsmiOpenExplorer, Me.tssOpenExplorer, Me.tsmiDelete, Me.tssDevice})
        Me.menuVideo.Name = "menuVideo"
        Me.menuVideo.Size = New System.Drawing.Size(135, 110)
        '
        'tsmiLook
        '
        Me.tsmiLook.Name = "tsmiLook"
        Me.tsmiLook.Size = New System.Drawing.Size(134, 22)
        Me.tsmiLook.Text = ""
        '
        'tssLook
        '
        Me.tssLook.Name = "tssLook"
        Me.tssLook.Size = New System.Drawing.Size(131, 6)
        '
        'tsmiRefresh
        '
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.tsmiRefresh.Size = New System.Drawing.Size(134, 22)
        Me.tsmiRefresh.Text = ""
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(134, 22)
        Me.tsmiOpenExplorer.Text = ""
        '
        'tssOpenExplorer
        '
        Me.tssOpenExplorer.Name = "tssOpenExplorer"
        Me.tssOpenExplorer.Size = New System.Drawing.Size(131, 6)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(134, 22)
        Me.tsmiDelete.Text = ""
        '
        'tssDevice
        '
        Me.tssDevice.Name = "tssDevice"
        Me.tssDevice.Size = New System.Drawing.Size(131, 6)
        '
        'menuSyncToDevice
        '
        Me.menuSyncToDevice.Name = "menuSyncToDevice"
        Me.menuSyncToDevice.Size = New System.Drawing.Size(61, 4)
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.Location = New System.Drawing.Point(665, 3)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = ""
        Me.txtSearch.ShowClear = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(170, 23)
        Me.txtSearch.TabIndex = 23
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'LocalVideoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 691)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnSyncToDevice)
        Me.Controls.Add(Me.btnSelectRev)
        Me.Controls.Add(Me.btnAllSelect)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.pnl_Container)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "LocalVideoForm"
        Me.tbGuiBackground = My.Resources.form_bg_sub
        Me.tbSplit = ""
        Me.Text = ""
        Me.pnl_Container.ResumeLayout(False)
        Me.pnlDownloadVideo.ResumeLayout(False)
        Me.pnlDownloadVideo.PerformLayout()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuVideo.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
