Namespace quameVik
Partial Class frmVideoConvert
    Inherits quameVik.frmDeviceBase

    Friend WithEvents cms As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsbtnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnDeleteSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnSelectAll As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVideoConvert))
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.btnSelectVideo = New Welmero.Components.tbButton()
        Me.btnStart = New Welmero.Components.tbButton()
        Me.btnStop = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlImportVideo = New Welmero.Components.tbPanel()
        Me.txtDescription = New Welmero.Components.tbLabel()
        Me.picSelectVideo = New System.Windows.Forms.PictureBox()
        Me.btnImportVideo = New Welmero.Components.tbButton()
        Me.btn_Visible = New Welmero.Components.tbButton()
        Me.btnAddToDevice = New Welmero.Components.tbButton()
        Me.btnOpenLocal = New Welmero.Components.tbButton()
        Me.menuVideoConvert = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.cms = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsbtnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtnDeleteSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtnSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvTask = New tbDataGridViewEx()
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMessage = New Welmero.Components.tbLabel()
        Me.pnlTop.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlImportVideo.SuspendLayout()
        CType(Me.picSelectVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuVideoConvert.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(656, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(632, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(608, 0)
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnSelectVideo)
        Me.pnlTop.Controls.Add(Me.btnStart)
        Me.pnlTop.Controls.Add(Me.btnStop)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Location = New System.Drawing.Point(1, 32)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(678, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoGrowToControlHeight
        Me.pnlTop.TabIndex = 23
        Me.pnlTop.tbBackgroundImage = My.Resources.Resources.pnl_bg_navigation
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = Nothing
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnSelectVideo
        '
        Me.btnSelectVideo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectVideo.BindingForm = Nothing
        Me.btnSelectVideo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectVideo.Location = New System.Drawing.Point(15, 4)
        Me.btnSelectVideo.Name = "btnSelectVideo"
        Me.btnSelectVideo.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnSelectVideo.Selectable = True
        Me.btnSelectVideo.Size = New System.Drawing.Size(57, 23)
        Me.btnSelectVideo.TabIndex = 44
        Me.btnSelectVideo.tbAdriftIconWhenHover = False
        Me.btnSelectVideo.tbAutoSize = False
        Me.btnSelectVideo.tbAutoSizeEx = True
        Me.btnSelectVideo.tbBackgroundImage = Nothing
        Me.btnSelectVideo.tbBackgroundImageState = Welmero.Components.ImageState.Pressed
        Me.btnSelectVideo.tbBadgeNumber = 0
        Me.btnSelectVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectVideo.tbEndEllipsis = False
        Me.btnSelectVideo.tbIconHoldPlace = True
        Me.btnSelectVideo.tbIconImage = My.Resources.Resources.btn_selectvideo_4
        Me.btnSelectVideo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectVideo.tbIconImageState = Welmero.Components.ImageState.Pressed
        Me.btnSelectVideo.tbIconMore = False
        Me.btnSelectVideo.tbIconMouseDown = Nothing
        Me.btnSelectVideo.tbIconMouseHover = Nothing
        Me.btnSelectVideo.tbIconMouseLeave = Nothing
        Me.btnSelectVideo.tbIconPlaceText = 2
        Me.btnSelectVideo.tbIconReadOnly = Nothing
        Me.btnSelectVideo.tbImageMouseDown = Nothing
        Me.btnSelectVideo.tbImageMouseHover = Nothing
        Me.btnSelectVideo.tbImageMouseLeave = Nothing
        Me.btnSelectVideo.tbReadOnly = False
        Me.btnSelectVideo.tbShadow = False
        Me.btnSelectVideo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnSelectVideo.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSelectVideo.tbShowToolTipOnButton = False
        Me.btnSelectVideo.tbSplit = Nothing
        Me.btnSelectVideo.tbText = "选择文件"
        Me.btnSelectVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectVideo.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSelectVideo.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnSelectVideo.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSelectVideo.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSelectVideo.tbTextMouseDownPlace = 2
        Me.btnSelectVideo.tbToolTip = ""
        Me.btnSelectVideo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectVideo.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnSelectVideo.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Transparent
        Me.btnStart.BindingForm = Nothing
        Me.btnStart.Enabled = False
        Me.btnStart.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnStart.Location = New System.Drawing.Point(107, 4)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnStart.Selectable = True
        Me.btnStart.Size = New System.Drawing.Size(41, 23)
        Me.btnStart.TabIndex = 17
        Me.btnStart.TabStop = False
        Me.btnStart.tbAdriftIconWhenHover = False
        Me.btnStart.tbAutoSize = False
        Me.btnStart.tbAutoSizeEx = True
        Me.btnStart.tbBackgroundImage = Nothing
        Me.btnStart.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnStart.tbBadgeNumber = 0
        Me.btnStart.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnStart.tbEndEllipsis = False
        Me.btnStart.tbIconHoldPlace = True
        Me.btnStart.tbIconImage = My.Resources.Resources.icon_start__4
        Me.btnStart.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.tbIconImageState = Welmero.Components.ImageState.Pressed
        Me.btnStart.tbIconMore = False
        Me.btnStart.tbIconMouseDown = Nothing
        Me.btnStart.tbIconMouseHover = Nothing
        Me.btnStart.tbIconMouseLeave = Nothing
        Me.btnStart.tbIconPlaceText = 2
        Me.btnStart.tbIconReadOnly = Nothing
        Me.btnStart.tbImageMouseDown = Nothing
        Me.btnStart.tbImageMouseHover = Nothing
        Me.btnStart.tbImageMouseLeave = Nothing
        Me.btnStart.tbReadOnly = False
        Me.btnStart.tbShadow = False
        Me.btnStart.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnStart.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnStart.tbShowToolTipOnButton = False
        Me.btnStart.tbSplit = Nothing
        Me.btnStart.tbText = "开始"
        Me.btnStart.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnStart.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnStart.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnStart.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnStart.tbTextMouseDownPlace = 2
        Me.btnStart.tbToolTip = ""
        Me.btnStart.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnStart.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnStart.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.Transparent
        Me.btnStop.BindingForm = Nothing
        Me.btnStop.Enabled = False
        Me.btnStop.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnStop.Location = New System.Drawing.Point(176, 4)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnStop.Selectable = True
        Me.btnStop.Size = New System.Drawing.Size(41, 23)
        Me.btnStop.TabIndex = 17
        Me.btnStop.TabStop = False
        Me.btnStop.tbAdriftIconWhenHover = False
        Me.btnStop.tbAutoSize = False
        Me.btnStop.tbAutoSizeEx = True
        Me.btnStop.tbBackgroundImage = Nothing
        Me.btnStop.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnStop.tbBadgeNumber = 0
        Me.btnStop.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnStop.tbEndEllipsis = False
        Me.btnStop.tbIconHoldPlace = True
        Me.btnStop.tbIconImage = My.Resources.Resources.btn_stop_4
        Me.btnStop.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.tbIconImageState = Welmero.Components.ImageState.Pressed
        Me.btnStop.tbIconMore = False
        Me.btnStop.tbIconMouseDown = Nothing
        Me.btnStop.tbIconMouseHover = Nothing
        Me.btnStop.tbIconMouseLeave = Nothing
        Me.btnStop.tbIconPlaceText = 2
        Me.btnStop.tbIconReadOnly = Nothing
        Me.btnStop.tbImageMouseDown = Nothing
        Me.btnStop.tbImageMouseHover = Nothing
        Me.btnStop.tbImageMouseLeave = Nothing
        Me.btnStop.tbReadOnly = False
        Me.btnStop.tbShadow = False
        Me.btnStop.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnStop.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnStop.tbShowToolTipOnButton = False
        Me.btnStop.tbSplit = Nothing
        Me.btnStop.tbText = ""
        Me.btnStop.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnStop.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnStop.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnStop.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnStop.tbTextMouseDownPlace = 2
        Me.btnStop.tbToolTip = ""
        Me.btnStop.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnStop.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnStop.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(245, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(59, 23)
        Me.btnDelete.TabIndex = 17
        Me.btnDelete.TabStop = False
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbEndEllipsis = False
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = CType(resources.GetObject("btnDelete.tbIconImage"), System.Drawing.Image)
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.Pressed
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Nothing
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbIconReadOnly = Nothing
        Me.btnDelete.tbImageMouseDown = Nothing
        Me.btnDelete.tbImageMouseHover = Nothing
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbReadOnly = False
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = Nothing
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextMouseDownPlace = 2
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlImportVideo)
        Me.pnlMain.Location = New System.Drawing.Point(1, 64)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(678, 402)
        Me.pnlMain.TabIndex = 22
        '
        'pnlImportVideo
        '
        Me.pnlImportVideo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlImportVideo.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlImportVideo.Controls.Add(Me.txtDescription)
        Me.pnlImportVideo.Controls.Add(Me.picSelectVideo)
        Me.pnlImportVideo.Controls.Add(Me.btnImportVideo)
        Me.pnlImportVideo.Location = New System.Drawing.Point(0, 0)
        Me.pnlImportVideo.Name = "pnlImportVideo"
        Me.pnlImportVideo.Size = New System.Drawing.Size(678, 402)
        Me.pnlImportVideo.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoGrowToControlHeight
        Me.pnlImportVideo.TabIndex = 33
        Me.pnlImportVideo.tbBackgroundImage = Nothing
        Me.pnlImportVideo.tbShowWatermark = False
        Me.pnlImportVideo.tbSplit = Nothing
        Me.pnlImportVideo.tbWatermark = Nothing
        Me.pnlImportVideo.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlImportVideo.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'txtDescription
        '
        Me.txtDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.txtDescription.Location = New System.Drawing.Point(65, 201)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(549, 23)
        Me.txtDescription.TabIndex = 2
        Me.txtDescription.tbAdriftWhenHover = False
        Me.txtDescription.tbAutoEllipsis = False
        Me.txtDescription.tbAutoSize = False
        Me.txtDescription.tbHideImage = False
        Me.txtDescription.tbIconImage = Nothing
        Me.txtDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtDescription.tbIconPlaceText = 5
        Me.txtDescription.tbShadow = False
        Me.txtDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.txtDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.txtDescription.tbShowScrolling = False
        Me.txtDescription.Text = ""
        Me.txtDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picSelectVideo
        '
        Me.picSelectVideo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picSelectVideo.Image = My.Resources.Resources.icon_video_100
        Me.picSelectVideo.Location = New System.Drawing.Point(239, 82)
        Me.picSelectVideo.Name = "picSelectVideo"
        Me.picSelectVideo.Size = New System.Drawing.Size(200, 103)
        Me.picSelectVideo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSelectVideo.TabIndex = 1
        Me.picSelectVideo.TabStop = False
        '
        'btnImportVideo
        '
        Me.btnImportVideo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnImportVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnImportVideo.BindingForm = Nothing
        Me.btnImportVideo.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportVideo.Location = New System.Drawing.Point(241, 251)
        Me.btnImportVideo.Name = "btnImportVideo"
        Me.btnImportVideo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportVideo.Selectable = True
        Me.btnImportVideo.Size = New System.Drawing.Size(196, 39)
        Me.btnImportVideo.TabIndex = 0
        Me.btnImportVideo.tbAdriftIconWhenHover = False
        Me.btnImportVideo.tbAutoSize = False
        Me.btnImportVideo.tbAutoSizeEx = False
        Me.btnImportVideo.tbBackgroundImage = My.Resources.Resources.btn_3_red
        Me.btnImportVideo.tbBackgroundImageState = Welmero.Components.ImageState.Pressed
        Me.btnImportVideo.tbBadgeNumber = 0
        Me.btnImportVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportVideo.tbEndEllipsis = False
        Me.btnImportVideo.tbIconHoldPlace = True
        Me.btnImportVideo.tbIconImage = Nothing
        Me.btnImportVideo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportVideo.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnImportVideo.tbIconMore = False
        Me.btnImportVideo.tbIconMouseDown = Nothing
        Me.btnImportVideo.tbIconMouseHover = Nothing
        Me.btnImportVideo.tbIconMouseLeave = Nothing
        Me.btnImportVideo.tbIconPlaceText = 2
        Me.btnImportVideo.tbIconReadOnly = Nothing
        Me.btnImportVideo.tbImageMouseDown = Nothing
        Me.btnImportVideo.tbImageMouseHover = Nothing
        Me.btnImportVideo.tbImageMouseLeave = Nothing
        Me.btnImportVideo.tbReadOnly = False
        Me.btnImportVideo.tbShadow = False
        Me.btnImportVideo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportVideo.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportVideo.tbShowToolTipOnButton = False
        Me.btnImportVideo.tbSplit = Nothing
        Me.btnImportVideo.tbText = "导入视频"
        Me.btnImportVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportVideo.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnImportVideo.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnImportVideo.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnImportVideo.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnImportVideo.tbTextMouseDownPlace = 0
        Me.btnImportVideo.tbToolTip = ""
        Me.btnImportVideo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportVideo.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnImportVideo.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Visible
        '
        Me.btn_Visible.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Visible.BackColor = System.Drawing.Color.Transparent
        Me.btn_Visible.BindingForm = Nothing
        Me.btn_Visible.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Visible.Location = New System.Drawing.Point(654, 3)
        Me.btn_Visible.Name = "btn_Visible"
        Me.btn_Visible.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_Visible.Selectable = True
        Me.btn_Visible.Size = New System.Drawing.Size(24, 24)
        Me.btn_Visible.TabIndex = 24
        Me.btn_Visible.tbAdriftIconWhenHover = False
        Me.btn_Visible.tbAutoSize = False
        Me.btn_Visible.tbAutoSizeEx = False
        Me.btn_Visible.tbBackgroundImage = CType(resources.GetObject("btn_Visible.tbBackgroundImage"), System.Drawing.Image)
        Me.btn_Visible.tbBackgroundImageState = Welmero.Components.ImageState.Disable
        Me.btn_Visible.tbBadgeNumber = 0
        Me.btn_Visible.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_Visible.tbEndEllipsis = False
        Me.btn_Visible.tbIconHoldPlace = True
        Me.btn_Visible.tbIconImage = Nothing
        Me.btn_Visible.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_Visible.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btn_Visible.tbIconMore = False
        Me.btn_Visible.tbIconMouseDown = Nothing
        Me.btn_Visible.tbIconMouseHover = Nothing
        Me.btn_Visible.tbIconMouseLeave = Nothing
        Me.btn_Visible.tbIconPlaceText = 2
        Me.btn_Visible.tbIconReadOnly = Nothing
        Me.btn_Visible.tbImageMouseDown = Nothing
        Me.btn_Visible.tbImageMouseHover = Nothing
        Me.btn_Visible.tbImageMouseLeave = Nothing
        Me.btn_Visible.tbReadOnly = False
        Me.btn_Visible.tbShadow = False
        Me.btn_Visible.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_Visible.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_Visible.tbShowToolTipOnButton = False
        Me.btn_Visible.tbSplit = Nothing
        Me.btn_Visible.tbText = ""
        Me.btn_Visible.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_Visible.tbTextColor = System.Drawing.Color.White
        Me.btn_Visible.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_Visible.tbTextColorDown = System.Drawing.Color.White
        Me.btn_Visible.tbTextColorHover = System.Drawing.Color.White
        Me.btn_Visible.tbTextMouseDownPlace = 0
        Me.btn_Visible.tbToolTip = ""
        Me.btn_Visible.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_Visible.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_Visible.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddToDevice
        '
        Me.btnAddToDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddToDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnAddToDevice.BindingForm = Nothing
        Me.btnAddToDevice.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAddToDevice.Location = New System.Drawing.Point(561, 480)
        Me.btnAddToDevice.Name = "btnAddToDevice"
        Me.btnAddToDevice.Padding = New System.Windows.Forms.Padding(5, 1, 5, 0)
        Me.btnAddToDevice.Selectable = True
        Me.btnAddToDevice.Size = New System.Drawing.Size(93, 27)
        Me.btnAddToDevice.TabIndex = 41
        Me.btnAddToDevice.tbAdriftIconWhenHover = False
        Me.btnAddToDevice.tbAutoSize = False
        Me.btnAddToDevice.tbAutoSizeEx = True
        Me.btnAddToDevice.tbBackgroundImage = My.Resources.Resources.btn_3_red
        Me.btnAddToDevice.tbBackgroundImageState = Welmero.Components.ImageState.Pressed
        Me.btnAddToDevice.tbBadgeNumber = 0
        Me.btnAddToDevice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAddToDevice.tbEndEllipsis = False
        Me.btnAddToDevice.tbIconHoldPlace = True
        Me.btnAddToDevice.tbIconImage = Nothing
        Me.btnAddToDevice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddToDevice.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnAddToDevice.tbIconMore = False
        Me.btnAddToDevice.tbIconMouseDown = Nothing
        Me.btnAddToDevice.tbIconMouseHover = Nothing
        Me.btnAddToDevice.tbIconMouseLeave = Nothing
        Me.btnAddToDevice.tbIconPlaceText = 2
        Me.btnAddToDevice.tbIconReadOnly = Nothing
        Me.btnAddToDevice.tbImageMouseDown = Nothing
        Me.btnAddToDevice.tbImageMouseHover = Nothing
        Me.btnAddToDevice.tbImageMouseLeave = Nothing
        Me.btnAddToDevice.tbReadOnly = False
        Me.btnAddToDevice.tbShadow = False
        Me.btnAddToDevice.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnAddToDevice.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAddToDevice.tbShowToolTipOnButton = False
        Me.btnAddToDevice.tbSplit = Nothing
        Me.btnAddToDevice.tbText = ""
        Me.btnAddToDevice.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddToDevice.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnAddToDevice.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnAddToDevice.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnAddToDevice.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnAddToDevice.tbTextMouseDownPlace = 0
        Me.btnAddToDevice.tbToolTip = ""
        Me.btnAddToDevice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAddToDevice.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnAddToDevice.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOpenLocal
        '
        Me.btnOpenLocal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenLocal.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenLocal.BindingForm = Nothing
        Me.btnOpenLocal.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenLocal.Location = New System.Drawing.Point(448, 480)
        Me.btnOpenLocal.Name = "btnOpenLocal"
        Me.btnOpenLocal.Padding = New System.Windows.Forms.Padding(5, 1, 5, 0)
        Me.btnOpenLocal.Selectable = True
        Me.btnOpenLocal.Size = New System.Drawing.Size(93, 27)
        Me.btnOpenLocal.TabIndex = 43
        Me.btnOpenLocal.tbAdriftIconWhenHover = False
        Me.btnOpenLocal.tbAutoSize = False
        Me.btnOpenLocal.tbAutoSizeEx = True
        Me.btnOpenLocal.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnOpenLocal.tbBackgroundImageState = Welmero.Components.ImageState.Pressed
        Me.btnOpenLocal.tbBadgeNumber = 0
        Me.btnOpenLocal.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenLocal.tbEndEllipsis = False
        Me.btnOpenLocal.tbIconHoldPlace = True
        Me.btnOpenLocal.tbIconImage = Nothing
        Me.btnOpenLocal.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenLocal.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenLocal.tbIconMore = False
        Me.btnOpenLocal.tbIconMouseDown = Nothing
        Me.btnOpenLocal.tbIconMouseHover = Nothing
        Me.btnOpenLocal.tbIconMouseLeave = Nothing
        Me.btnOpenLocal.tbIconPlaceText = 2
        Me.btnOpenLocal.tbIconReadOnly = Nothing
        Me.btnOpenLocal.tbImageMouseDown = Nothing
        Me.btnOpenLocal.tbImageMouseHover = Nothing
        Me.btnOpenLocal.tbImageMouseLeave = Nothing
        Me.btnOpenLocal.tbReadOnly = False
        Me.btnOpenLocal.tbShadow = False
        Me.btnOpenLocal.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOpenLocal.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOpenLocal.tbShowToolTipOnButton = False
        Me.btnOpenLocal.tbSplit = Nothing
        Me.btnOpenLocal.tbText = "打开文件位置"
        Me.btnOpenLocal.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenLocal.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnOpenLocal.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnOpenLocal.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnOpenLocal.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnOpenLocal.tbTextMouseDownPlace = 0
        Me.btnOpenLocal.tbToolTip = ""
        Me.btnOpenLocal.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenLocal.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnOpenLocal.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'menuVideoConvert
        '
        Me.menuVideoConvert.DropShadowEnabled = False
        Me.menuVideoConvert.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenExplorer, Me.tsmiStart, Me.tsmiStop, Me.tsmiDelete})
        Me.menuVideoConvert.Name = "menuVideoConvert"
        Me.menuVideoConvert.Size = New System.Drawing.Size(135, 92)
        Me.menuVideoConvert.tbBackColor = System.Drawing.Color.White
        Me.menuVideoConvert.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuVideoConvert.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuVideoConvert.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnCopy, Me.tsbtnDeleteSelected, Me.tsbtnSelectAll})
        Me.cms.Name = "cms"
        Me.tsbtnCopy.Name = "tsbtnCopy"
        Me.tsbtnDeleteSelected.Name = "tsbtnDeleteSelected"
        Me.tsbtnSelectAll.Name = "tsbtnSelectAll"
        Me.dgvTask.Name = "dgvTask"
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(134, 22)
        Me.tsmiOpenExplorer.Text = "打开文件位置"
        '
        'tsmiStart
        '
        Me.tsmiStart.Name = "tsmiStart"
        Me.tsmiStart.Size = New System.Drawing.Size(134, 22)
        Me.tsmiStart.Text = "开始运行"
        '
        'tsmiStop
        '
        Me.tsmiStop.Name = "tsmiStop"
        Me.tsmiStop.Size = New System.Drawing.Size(134, 22)
        Me.tsmiStop.Text = "停止运行"
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(134, 22)
        Me.tsmiDelete.Text = ""
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.AutoEllipsis = True
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(14, 483)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(418, 21)
        Me.lblMessage.TabIndex = 44
        Me.lblMessage.tbAdriftWhenHover = False
        Me.lblMessage.tbAutoEllipsis = True
        Me.lblMessage.tbAutoSize = False
        Me.lblMessage.tbHideImage = False
        Me.lblMessage.tbIconImage = Nothing
        Me.lblMessage.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.tbIconPlaceText = 5
        Me.lblMessage.tbShadow = False
        Me.lblMessage.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblMessage.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblMessage.tbShowScrolling = False
        Me.lblMessage.Text = ""
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmVideoConvert
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(680, 520)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnOpenLocal)
        Me.Controls.Add(Me.btnAddToDevice)
        Me.Controls.Add(Me.btn_Visible)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlMain)
        Me.FilletRadius = 6
        Me.MinimumSize = New System.Drawing.Size(16, 98)
        Me.Name = "frmVideoConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = CType(resources.GetObject("$this.tbGuiBackground"), System.Drawing.Image)
        Me.tbHasBottom = True
        Me.tbHasLeft = True
        Me.tbTitle = "视频转换"
        Me.Text = "视频转换"
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.Controls.SetChildIndex(Me.pnlTop, 0)
        Me.Controls.SetChildIndex(Me.btn_Visible, 0)
        Me.Controls.SetChildIndex(Me.btnAddToDevice, 0)
        Me.Controls.SetChildIndex(Me.btnOpenLocal, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.lblMessage, 0)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlImportVideo.ResumeLayout(False)
        CType(Me.picSelectVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuVideoConvert.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
