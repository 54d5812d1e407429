Imports Welmero.Components

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

    '''<summary>
    '''需求的方法
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdate))
        Me.pnlContainer = New Welmero.Components.tbPanel
        Me.BinDgv = New quameVik.tbDataGridViewEx
        Me.tpnlContent = New System.Windows.Forms.TableLayoutPanel
        Me.pnlLoading = New System.Windows.Forms.Panel
        Me.lblLoading = New System.Windows.Forms.Label
        Me.pbLoading = New System.Windows.Forms.PictureBox
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.btnIngore = New Welmero.Components.tbButton
        Me.btnUpdateAll = New Welmero.Components.tbButton
        Me.btnViewLargeIcon = New Welmero.Components.tbRadioButton
        Me.btnViewList = New Welmero.Components.tbRadioButton
        Me.btnRefresh = New Welmero.Components.tbButton
        Me.txtSearch = New Welmero.Components.tbSearch
        Me.menuUpdate = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmShowInFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGoToiTunes = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiIgnore = New System.Windows.Forms.ToolStripMenuItem
        Me.ttbtnBackupApp = New System.Windows.Forms.ToolStripButton
        Me.ttbtnUpdateSelected = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tipDgvCell = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwGetDeviceApp = New System.ComponentModel.BackgroundWorker
        Me.menuUpdateAll = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.bgwUpdateAll = New System.ComponentModel.BackgroundWorker
        Me.tpnlContent.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.menuUpdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_close.Location = New System.Drawing.Point(1095, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.btn_normal.Location = New System.Drawing.Point(1071, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.BackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.btn_minimize.Location = New System.Drawing.Point(1047, 0)
        '
        'BinDgv
        '
        Me.BinDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BinDgv.Name = "BinDgv"
        '
        'pnlContainer
        '
        Me.pnlContainer.Controls.Add(Me.BinDgv)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 32)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(800, 568)
        Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoFill
        Me.pnlContainer.TabIndex = 2
        Me.pnlContainer.tbBackgroundImage = Nothing
        Me.pnlContainer.tbShowWatermark = False
        Me.pnlContainer.tbSplit = "0,0,0,0"
        Me.pnlContainer.tbWatermark = Nothing
        Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'tpnlContent
        '
        Me.tpnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tpnlContent.ColumnCount = 2
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 800.0!))
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 319.0!))
        Me.tpnlContent.Controls.Add(Me.pnlLoading, 1, 0)
        Me.tpnlContent.Controls.Add(Me.pnlTop, 0, 0)
        Me.tpnlContent.Controls.Add(Me.pnlContainer, 0, 1)
        Me.tpnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpnlContent.Location = New System.Drawing.Point(0, 0)
        Me.tpnlContent.Name = "tpnlContent"
        Me.tpnlContent.RowCount = 2
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpnlContent.Size = New System.Drawing.Size(1119, 600)
        Me.tpnlContent.TabIndex = 0
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(800, 0)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.tpnlContent.SetRowSpan(Me.pnlLoading, 2)
        Me.pnlLoading.Size = New System.Drawing.Size(319, 600)
        Me.pnlLoading.TabIndex = 7
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(147, 278)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(120, 45)
        Me.lblLoading.TabIndex = 10
        Me.lblLoading.Text = "正在导入数据"
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = My.Resources.gif_loading_24
        Me.pbLoading.Location = New System.Drawing.Point(51, 253)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 0
        Me.pbLoading.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnIngore)
        Me.pnlTop.Controls.Add(Me.btnUpdateAll)
        Me.pnlTop.Controls.Add(Me.btnViewLargeIcon)
        Me.pnlTop.Controls.Add(Me.btnViewList)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(800, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoFill
        Me.pnlTop.TabIndex = 1
        Me.pnlTop.tbBackgroundImage = My.Resources.pnl_bg_top
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = "0,0,0,0"
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnIngore
        '
        Me.btnIngore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIngore.BackColor = System.Drawing.Color.Transparent
        Me.btnIngore.BindingForm = Nothing
        Me.btnIngore.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIngore.Location = New System.Drawing.Point(467, 5)
        Me.btnIngore.Name = "btnIngore"
        Me.btnIngore.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnIngore.Selectable = True
        Me.btnIngore.Size = New System.Drawing.Size(75, 23)
        Me.btnIngore.TabIndex = 16
        Me.btnIngore.tbAdriftIconWhenHover = False
        Me.btnIngore.tbAutoSize = True
        Me.btnIngore.tbAutoSizeEx = True
        Me.btnIngore.tbBackgroundImage = Nothing
        Me.btnIngore.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnIngore.tbBadgeNumber = 0
        Me.btnIngore.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIngore.tbEndEllipsis = False
        Me.btnIngore.tbIconHoldPlace = True
        Me.btnIngore.tbIconImage = My.Resources.btn_ignore
        Me.btnIngore.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIngore.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnIngore.tbIconMore = False
        Me.btnIngore.tbIconMouseDown = Nothing
        Me.btnIngore.tbIconMouseHover = Nothing
        Me.btnIngore.tbIconMouseLeave = Nothing
        Me.btnIngore.tbIconPlaceText = 2
        Me.btnIngore.tbIconReadOnly = Nothing
        Me.btnIngore.tbImageMouseDown = Nothing
        Me.btnIngore.tbImageMouseHover = Nothing
        Me.btnIngore.tbImageMouseLeave = Nothing
        Me.btnIngore.tbReadOnly = False
        Me.btnIngore.tbShadow = False
        Me.btnIngore.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIngore.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnIngore.tbShowNew = False
        Me.btnIngore.tbShowToolTipOnButton = False
        Me.btnIngore.tbSplit = "0,0,0,0"
        Me.btnIngore.tbText = "忽略更新"
        Me.btnIngore.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIngore.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnIngore.tbTextColorDisable = System.Drawing.Color.Gray
        Me.btnIngore.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnIngore.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnIngore.tbTextMouseDownPlace = 2
        Me.btnIngore.tbToolTip = ""
        Me.btnIngore.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnIngore.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnIngore.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnUpdateAll
        '
        Me.btnUpdateAll.BackColor = System.Drawing.Color.Transparent
        Me.btnUpdateAll.BindingForm = Nothing
        Me.btnUpdateAll.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUpdateAll.Location = New System.Drawing.Point(3, 4)
        Me.btnUpdateAll.Name = "btnUpdateAll"
        Me.btnUpdateAll.Padding = New System.Windows.Forms.Padding(5, 5, 5, 2)
        Me.btnUpdateAll.Selectable = True
        Me.btnUpdateAll.Size = New System.Drawing.Size(107, 23)
        Me.btnUpdateAll.TabIndex = 15
        Me.btnUpdateAll.tbAdriftIconWhenHover = False
        Me.btnUpdateAll.tbAutoSize = False
        Me.btnUpdateAll.tbAutoSizeEx = True
        Me.btnUpdateAll.tbBackgroundImage = Nothing
        Me.btnUpdateAll.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnUpdateAll.tbBadgeNumber = 0
        Me.btnUpdateAll.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUpdateAll.tbEndEllipsis = False
        Me.btnUpdateAll.tbIconHoldPlace = True
        Me.btnUpdateAll.tbIconImage = My.Resources.tvw_update_2
        Me.btnUpdateAll.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateAll.tbIconImageState = Welmero.Components.ImageState.TwoState
        Me.btnUpdateAll.tbIconMore = True
        Me.btnUpdateAll.tbIconMouseDown = Nothing
        Me.btnUpdateAll.tbIconMouseHover = Nothing
        Me.btnUpdateAll.tbIconMouseLeave = Nothing
        Me.btnUpdateAll.tbIconPlaceText = 2
        Me.btnUpdateAll.tbIconReadOnly = Nothing
        Me.btnUpdateAll.tbImageMouseDown = Nothing
        Me.btnUpdateAll.tbImageMouseHover = Nothing
        Me.btnUpdateAll.tbImageMouseLeave = Nothing
        Me.btnUpdateAll.tbReadOnly = False
        Me.btnUpdateAll.tbShadow = False
        Me.btnUpdateAll.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnUpdateAll.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnUpdateAll.tbShowNew = False
        Me.btnUpdateAll.tbShowToolTipOnButton = False
        Me.btnUpdateAll.tbSplit = "0,0,0,0"
        Me.btnUpdateAll.tbText = "全部更新"
        Me.btnUpdateAll.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateAll.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUpdateAll.tbTextColorDisable = System.Drawing.Color.Gray
        Me.btnUpdateAll.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnUpdateAll.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnUpdateAll.tbTextMouseDownPlace = 2
        Me.btnUpdateAll.tbToolTip = ""
        Me.btnUpdateAll.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnUpdateAll.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnUpdateAll.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnViewLargeIcon
        '
        Me.btnViewLargeIcon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewLargeIcon.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnViewLargeIcon.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.btnViewLargeIcon.Location = New System.Drawing.Point(591, 6)
        Me.btnViewLargeIcon.Name = "btnViewLargeIcon"
        Me.btnViewLargeIcon.Size = New System.Drawing.Size(26, 21)
        Me.btnViewLargeIcon.TabIndex = 14
        Me.btnViewLargeIcon.TabStop = True
        Me.btnViewLargeIcon.tbAdriftIconWhenHover = False
        Me.btnViewLargeIcon.tbAutoSize = False
        Me.btnViewLargeIcon.tbAutoSizeEx = False
        Me.btnViewLargeIcon.tbBadgeNumber = 0
        Me.btnViewLargeIcon.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnViewLargeIcon.tbIconCheckedMouseDown = Nothing
        Me.btnViewLargeIcon.tbIconCheckedMouseHover = Nothing
        Me.btnViewLargeIcon.tbIconCheckedMouseLeave = Nothing
        Me.btnViewLargeIcon.tbIconHoldPlace = True
        Me.btnViewLargeIcon.tbIconImage = Nothing
        Me.btnViewLargeIcon.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnViewLargeIcon.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnViewLargeIcon.tbIconMore = False
        Me.btnViewLargeIcon.tbIconPlaceText = 5
        Me.btnViewLargeIcon.tbIconReadOnly = Nothing
        Me.btnViewLargeIcon.tbIconUnCheckedMouseDown = Nothing
        Me.btnViewLargeIcon.tbIconUnCheckedMouseHover = Nothing
        Me.btnViewLargeIcon.tbIconUnCheckedMouseLeave = Nothing
        Me.btnViewLargeIcon.tbImageBackground = Nothing
        Me.btnViewLargeIcon.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnViewLargeIcon.tbImageCheckedMouseDown = Nothing
        Me.btnViewLargeIcon.tbImageCheckedMouseHover = Nothing
        Me.btnViewLargeIcon.tbImageCheckedMouseLeave = My.Resources.btn_viewlargeicon_checked
        Me.btnViewLargeIcon.tbImageUnCheckedMouseDown = Nothing
        Me.btnViewLargeIcon.tbImageUnCheckedMouseHover = Nothing
        Me.btnViewLargeIcon.tbImageUnCheckedMouseLeave = My.Resources.btn_viewlargeicon_unchecked
        Me.btnViewLargeIcon.tbReadOnly = False
        Me.btnViewLargeIcon.tbShadow = False
        Me.btnViewLargeIcon.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnViewLargeIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnViewLargeIcon.tbShowNew = False
        Me.btnViewLargeIcon.tbSplit = "0,0,0,0"
        Me.btnViewLargeIcon.tbTag = Nothing
        Me.btnViewLargeIcon.tbToolTip = ""
        Me.btnViewLargeIcon.Text = "大图标"
        Me.btnViewLargeIcon.UseVisualStyleBackColor = True
        '
        'btnViewList
        '
        Me.btnViewList.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewList.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnViewList.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.btnViewList.Location = New System.Drawing.Point(566, 6)
        Me.btnViewList.Name = "btnViewList"
        Me.btnViewList.Size = New System.Drawing.Size(26, 21)
        Me.btnViewList.TabIndex = 13
        Me.btnViewList.TabStop = True
        Me.btnViewList.tbAdriftIconWhenHover = False
        Me.btnViewList.tbAutoSize = False
        Me.btnViewList.tbAutoSizeEx = False
        Me.btnViewList.tbBadgeNumber = 0
        Me.btnViewList.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnViewList.tbIconCheckedMouseDown = Nothing
        Me.btnViewList.tbIconCheckedMouseHover = Nothing
        Me.btnViewList.tbIconCheckedMouseLeave = Nothing
        Me.btnViewList.tbIconHoldPlace = True
        Me.btnViewList.tbIconImage = Nothing
        Me.btnViewList.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnViewList.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnViewList.tbIconMore = False
        Me.btnViewList.tbIconPlaceText = 5
        Me.btnViewList.tbIconReadOnly = Nothing
        Me.btnViewList.tbIconUnCheckedMouseDown = Nothing
        Me.btnViewList.tbIconUnCheckedMouseHover = Nothing
        Me.btnViewList.tbIconUnCheckedMouseLeave = Nothing
        Me.btnViewList.tbImageBackground = Nothing
        Me.btnViewList.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnViewList.tbImageCheckedMouseDown = Nothing
        Me.btnViewList.tbImageCheckedMouseHover = Nothing
        Me.btnViewList.tbImageCheckedMouseLeave = My.Resources.btn_viewlist_checked
        Me.btnViewList.tbImageUnCheckedMouseDown = Nothing
        Me.btnViewList.tbImageUnCheckedMouseHover = Nothing
        Me.btnViewList.tbImageUnCheckedMouseLeave = My.Resources.btn_viewlist_unchecked
        Me.btnViewList.tbReadOnly = False
        Me.btnViewList.tbShadow = False
        Me.btnViewList.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnViewList.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnViewList.tbShowNew = False
        Me.btnViewList.tbSplit = "0,0,0,0"
        Me.btnViewList.tbTag = Nothing
        Me.btnViewList.tbToolTip = ""
        Me.btnViewList.Text = ""
        Me.btnViewList.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(538, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 12
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = My.Resources.btn_refresh
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbEndEllipsis = False
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Nothing
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRefresh.tbShowNew = False
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = "0,0,0,0"
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.White
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRefresh.tbTextMouseDownPlace = 0
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.Location = New System.Drawing.Point(631, 5)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Padding = New System.Windows.Forms.Padding(5)
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = "搜索应用程序..."
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowClearAlways = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(160, 23)
        Me.txtSearch.TabIndex = 11
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'menuUpdate
        '
        Me.menuUpdate.AccessibleDescription = ""
        Me.menuUpdate.DropShadowEnabled = False
        Me.menuUpdate.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.menuUpdate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowInFile, Me.ToolStripSeparator1, Me.tsmiGoToiTunes, Me.tsmiIgnore})
        Me.menuUpdate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttbtnBackupApp, Me.ttbtnUpdateSelected, Me.ToolStripButton1})
        Me.menuUpdate.Name = "menuUpdate"
        Me.menuUpdate.Size = New System.Drawing.Size(167, 76)
        Me.menuUpdate.tbBackColor = System.Drawing.Color.White
        Me.menuUpdate.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuUpdate.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuUpdate.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmShowInFile
        '
        Me.tsmShowInFile.Name = "tsmShowInFile"
        Me.tsmShowInFile.Size = New System.Drawing.Size(166, 22)
        Me.tsmShowInFile.Text = "显示在文件中(&S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'tsmiGoToiTunes
        '
        Me.tsmiGoToiTunes.Name = "tsmiGoToiTunes"
        Me.tsmiGoToiTunes.Size = New System.Drawing.Size(166, 22)
        Me.tsmiGoToiTunes.Text = "应用程序信息(&I)"
        '
        'tsmiIgnore
        '
        Me.tsmiIgnore.Name = "tsmiIgnore"
        Me.tsmiIgnore.Size = New System.Drawing.Size(166, 22)
        Me.tsmiIgnore.Text = "忽略更新(&O)"
        '
        'ttbtnBackupApp
        '
        Me.ttbtnBackupApp.Name = "ttbtnBackupApp"
        Me.ttbtnBackupApp.Size = New System.Drawing.Size(166, 22)
        '
        'ttbtnUpdateSelected
        '
        Me.ttbtnUpdateSelected.Name = "ttbtnUpdateSelected"
        Me.ttbtnUpdateSelected.Size = New System.Drawing.Size(166, 22)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(166, 22)
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 5000
        '
        'bgwGetDeviceApp
        '
        Me.bgwGetDeviceApp.WorkerSupportsCancellation = True
        '
        'menuUpdateAll
        '
        Me.menuUpdateAll.AccessibleDescription = ""
        Me.menuUpdateAll.DropShadowEnabled = False
        Me.menuUpdateAll.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.menuUpdateAll.Name = "menuUpdateAll"
        Me.menuUpdateAll.Size = New System.Drawing.Size(61, 4)
        Me.menuUpdateAll.tbBackColor = System.Drawing.Color.White
        Me.menuUpdateAll.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuUpdateAll.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuUpdateAll.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'bgwUpdateAll
        '
        Me.bgwUpdateAll.WorkerSupportsCancellation = True
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanMaximization = False
        Me.ClientSize = New System.Drawing.Size(1119, 600)
        Me.Controls.Add(Me.tpnlContent)
        Me.Name = "frmUpdate"
        Me.Text = "升级"
        Me.Controls.SetChildIndex(Me.tpnlContent, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.tpnlContent.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.menuUpdate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
