Imports Welmero.Components
Imports System.ComponentModel

Namespace quameVik
Partial Class frmPhotoBase
	Inherits frmFileBase

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhotoBase))
		Me.pnlTop = New Welmero.Components.tbPanel()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.btnSelectAll = New Welmero.Components.tbButton()
		Me.btnViewLargeIcon = New Welmero.Components.tbRadioButton()
		Me.btnViewList = New Welmero.Components.tbRadioButton()
		Me.btnExport = New Welmero.Components.tbButton()
		Me.btnDelete = New Welmero.Components.tbButton()
		Me.btnImport = New Welmero.Components.tbButton()
		Me.btnRefresh = New Welmero.Components.tbButton()
		Me.pnlProgress = New Welmero.Components.tbPanel()
		Me.pgbProgress = New Welmero.Components.tbControlBar()
		Me.lblCurrentFile = New Welmero.Components.tbLabel()
		Me.btnAbrot = New Welmero.Components.tbButton()
		Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
		Me.Spliter1 = New Welmero.Components.tbTreeView()
		Me.tvwDevice = New Welmero.Components.tbTreeView()
		Me.pnlRight = New System.Windows.Forms.Panel()
		Me.cmsOperate = New Welmero.Components.tbContextMenuStrip(Me.components)
		Me.tsmiImportFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.tsmiImportFolder = New System.Windows.Forms.ToolStripMenuItem()
		Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.tss1 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsmiAddToPhotoLib = New System.Windows.Forms.ToolStripMenuItem()
		Me.tsmiRemoveFromPhotoLib = New System.Windows.Forms.ToolStripMenuItem()
		Me.tss2 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem()
		Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.pnlLoading = New Welmero.Components.tbPanel()
		Me.lblLoading = New Welmero.Components.tbLabel()
		Me.pbLoading = New System.Windows.Forms.PictureBox()
		Me.pnlContainer = New System.Windows.Forms.Panel()
		Me.pnlFileEmpty = New System.Windows.Forms.Panel()
		Me.picFileEmpty = New System.Windows.Forms.PictureBox()
		Me.lblFileEmpty = New Welmero.Components.tbLabel()
		Me.lblFileCount = New Welmero.Components.tbLabel()
		Me.cmsImport = New Welmero.Components.tbContextMenuStrip(Me.components)
		Me.tsmiImportFileButton = New System.Windows.Forms.ToolStripMenuItem()
		Me.tsmiImportFolderButton = New System.Windows.Forms.ToolStripMenuItem()
		Me.pnlTop.SuspendLayout()
		Me.pnlProgress.SuspendLayout()
		Me.tlpMain.SuspendLayout()
		Me.pnlRight.SuspendLayout()
		Me.cmsOperate.SuspendLayout()
		Me.pnlLoading.SuspendLayout()
		CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlContainer.SuspendLayout()
		Me.pnlFileEmpty.SuspendLayout()
		CType(Me.picFileEmpty, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.cmsImport.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_close
		'
		Me.btn_close.Location = New System.Drawing.Point(865, 0)
		'
		'btn_normal
		'
		Me.btn_normal.Location = New System.Drawing.Point(841, 0)
		Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
		'
		'btn_minimize
		'
		Me.btn_minimize.Location = New System.Drawing.Point(817, 0)
		'
		'pnlTop
		'
		Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.pnlTop.Controls.Add(Me.lblInfo)
		Me.pnlTop.Controls.Add(Me.btnSelectAll)
		Me.pnlTop.Controls.Add(Me.btnViewLargeIcon)
		Me.pnlTop.Controls.Add(Me.btnViewList)
		Me.pnlTop.Controls.Add(Me.btnExport)
		Me.pnlTop.Controls.Add(Me.btnDelete)
		Me.pnlTop.Controls.Add(Me.btnImport)
		Me.pnlTop.Controls.Add(Me.btnRefresh)
		Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlTop.Location = New System.Drawing.Point(196, 0)
		Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(690, 32)
		Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
		Me.pnlTop.TabIndex = 20
		Me.pnlTop.tbBackgroundImage = My.Resources.Resources.top_bg
		Me.pnlTop.tbShowWatermark = False
		Me.pnlTop.tbSplit = Nothing
		Me.pnlTop.tbWatermark = Nothing
		Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
		Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
		'
		'lblInfo
		'
		Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(110, Byte), Integer))
		Me.lblInfo.Location = New System.Drawing.Point(82, 5)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.Size = New System.Drawing.Size(412, 23)
		Me.lblInfo.TabIndex = 22
		Me.lblInfo.Text = ""
		Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblInfo.Visible = False
		'
		'btnSelectAll
		'
		Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnSelectAll.BackColor = System.Drawing.Color.Transparent
		Me.btnSelectAll.BindingForm = Nothing
		Me.btnSelectAll.Enabled = False
		Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnSelectAll.Location = New System.Drawing.Point(499, 6)
		Me.btnSelectAll.Name = "btnSelectAll"
		Me.btnSelectAll.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnSelectAll.Selectable = True
		Me.btnSelectAll.Size = New System.Drawing.Size(103, 21)
		Me.btnSelectAll.TabIndex = 21
		Me.btnSelectAll.tbAdriftIconWhenHover = False
		Me.btnSelectAll.tbAutoSize = False
		Me.btnSelectAll.tbAutoSizeEx = True
		Me.btnSelectAll.tbBackgroundImage = Nothing
		Me.btnSelectAll.tbBackgroundImageState = Welmero.Components.ImageState.FourState
		Me.btnSelectAll.tbBadgeNumber = 0
		Me.btnSelectAll.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnSelectAll.tbEndEllipsis = False
		Me.btnSelectAll.tbIconHoldPlace = True
		Me.btnSelectAll.tbIconImage = My.Resources.Resources.btn_selectall_4
		Me.btnSelectAll.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnSelectAll.tbIconImageState = Welmero.Components.ImageState.FourState
		Me.btnSelectAll.tbIconMore = False
		Me.btnSelectAll.tbIconMouseDown = Nothing
		Me.btnSelectAll.tbIconMouseHover = Nothing
		Me.btnSelectAll.tbIconMouseLeave = Nothing
		Me.btnSelectAll.tbIconPlaceText = 2
		Me.btnSelectAll.tbIconReadOnly = Nothing
		Me.btnSelectAll.tbImageMouseDown = Nothing
		Me.btnSelectAll.tbImageMouseHover = Nothing
		Me.btnSelectAll.tbImageMouseLeave = Nothing
		Me.btnSelectAll.tbReadOnly = False
		Me.btnSelectAll.tbShadow = False
		Me.btnSelectAll.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnSelectAll.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnSelectAll.tbShowToolTipOnButton = False
		Me.btnSelectAll.tbSplit = Nothing
		Me.btnSelectAll.tbText = "全选"
		Me.btnSelectAll.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnSelectAll.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.btnSelectAll.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
		Me.btnSelectAll.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnSelectAll.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnSelectAll.tbTextMouseDownPlace = 2
		Me.btnSelectAll.tbToolTip = ""
		Me.btnSelectAll.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnSelectAll.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnSelectAll.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnViewLargeIcon
		'
		Me.btnViewLargeIcon.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnViewLargeIcon.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnViewLargeIcon.ForeColor_Checked = System.Drawing.SystemColors.ControlText
		Me.btnViewLargeIcon.Location = New System.Drawing.Point(656, 6)
		Me.btnViewLargeIcon.Name = "btnViewLargeIcon"
		Me.btnViewLargeIcon.Size = New System.Drawing.Size(26, 21)
		Me.btnViewLargeIcon.TabIndex = 20
		Me.btnViewLargeIcon.TabStop = False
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
		Me.btnViewLargeIcon.tbImageCheckedMouseLeave = My.Resources.Resources.btn_viewlargeicon_checked
		Me.btnViewLargeIcon.tbImageUnCheckedMouseDown = Nothing
		Me.btnViewLargeIcon.tbImageUnCheckedMouseHover = Nothing
		Me.btnViewLargeIcon.tbImageUnCheckedMouseLeave = My.Resources.Resources.btn_viewlargeicon_unchecked
		Me.btnViewLargeIcon.tbReadOnly = False
		Me.btnViewLargeIcon.tbShadow = False
		Me.btnViewLargeIcon.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnViewLargeIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnViewLargeIcon.tbSplit = Nothing
		Me.btnViewLargeIcon.tbTag = Nothing
		Me.btnViewLargeIcon.tbToolTip = ""
		Me.btnViewLargeIcon.Text = ""
		Me.btnViewLargeIcon.UseVisualStyleBackColor = True
		'
		'btnViewList
		'
		Me.btnViewList.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnViewList.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnViewList.BackColor = System.Drawing.Color.Transparent
		Me.btnViewList.Location = New System.Drawing.Point(631, 6)
		Me.btnViewList.Name = "btnViewList"
		Me.btnViewList.Size = New System.Drawing.Size(26, 21)
		Me.btnViewList.TabIndex = 19
		Me.btnViewList.TabStop = False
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
		Me.btnViewList.tbImageCheckedMouseLeave = My.Resources.Resources.btn_viewlist_checked
		Me.btnViewList.tbImageUnCheckedMouseDown = Nothing
		Me.btnViewList.tbImageUnCheckedMouseHover = Nothing
		Me.btnViewList.tbImageUnCheckedMouseLeave = My.Resources.Resources.btn_viewlist_unchecked
		Me.btnViewList.tbReadOnly = False
		Me.btnViewList.tbShadow = False
		Me.btnViewList.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnViewList.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnViewList.tbSplit = Nothing
		Me.btnViewList.tbTag = Nothing
		Me.btnViewList.tbToolTip = ""
		Me.btnViewList.Text = ""
		Me.btnViewList.UseVisualStyleBackColor = True
		'
		'btnExport
		'
		Me.btnExport.BackColor = System.Drawing.Color.Transparent
		Me.btnExport.BindingForm = Nothing
		Me.btnExport.Enabled = False
		Me.btnExport.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnExport.Location = New System.Drawing.Point(6, 5)
		Me.btnExport.Name = "btnExport"
		Me.btnExport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnExport.Selectable = True
		Me.btnExport.Size = New System.Drawing.Size(75, 21)
		Me.btnExport.TabIndex = 6
		Me.btnExport.tbAdriftIconWhenHover = False
		Me.btnExport.tbAutoSize = False
		Me.btnExport.tbAutoSizeEx = True
		Me.btnExport.tbBackgroundImage = Nothing
		Me.btnExport.tbBackgroundImageState = Welmero.Components.ImageState.FourState
		Me.btnExport.tbBadgeNumber = 0
		Me.btnExport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnExport.tbEndEllipsis = False
		Me.btnExport.tbIconHoldPlace = True
		Me.btnExport.tbIconImage = My.Resources.Resources.btn_export_4
		Me.btnExport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnExport.tbIconImageState = Welmero.Components.ImageState.FourState
		Me.btnExport.tbIconMore = False
		Me.btnExport.tbIconMouseDown = Nothing
		Me.btnExport.tbIconMouseHover = Nothing
		Me.btnExport.tbIconMouseLeave = Nothing
		Me.btnExport.tbIconPlaceText = 2
		Me.btnExport.tbIconReadOnly = Nothing
		Me.btnExport.tbImageMouseDown = Nothing
		Me.btnExport.tbImageMouseHover = Nothing
		Me.btnExport.tbImageMouseLeave = Nothing
		Me.btnExport.tbReadOnly = False
		Me.btnExport.tbShadow = False
		Me.btnExport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnExport.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnExport.tbShowToolTipOnButton = False
		Me.btnExport.tbSplit = Nothing
		Me.btnExport.tbText = "导出"
		Me.btnExport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnExport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.btnExport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
		Me.btnExport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnExport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnExport.tbTextMouseDownPlace = 2
		Me.btnExport.tbToolTip = ""
		Me.btnExport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnExport.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnExport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnDelete
		'
		Me.btnDelete.BackColor = System.Drawing.Color.Transparent
		Me.btnDelete.BindingForm = Nothing
		Me.btnDelete.Enabled = False
		Me.btnDelete.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnDelete.Location = New System.Drawing.Point(173, 5)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnDelete.Selectable = True
		Me.btnDelete.Size = New System.Drawing.Size(75, 21)
		Me.btnDelete.TabIndex = 5
		Me.btnDelete.tbAdriftIconWhenHover = False
		Me.btnDelete.tbAutoSize = False
		Me.btnDelete.tbAutoSizeEx = True
		Me.btnDelete.tbBackgroundImage = Nothing
		Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.FourState
		Me.btnDelete.tbBadgeNumber = 0
		Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnDelete.tbEndEllipsis = False
		Me.btnDelete.tbIconHoldPlace = True
		Me.btnDelete.tbIconImage = My.Resources.Resources.btn_delete_4
		Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.FourState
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
		Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.btnDelete.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
		Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnDelete.tbTextMouseDownPlace = 2
		Me.btnDelete.tbToolTip = ""
		Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnDelete.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnImport
		'
		Me.btnImport.BackColor = System.Drawing.Color.Transparent
		Me.btnImport.BindingForm = Nothing
		Me.btnImport.Enabled = False
		Me.btnImport.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnImport.Location = New System.Drawing.Point(78, 5)
		Me.btnImport.Name = "btnImport"
		Me.btnImport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnImport.Selectable = True
		Me.btnImport.Size = New System.Drawing.Size(89, 21)
		Me.btnImport.TabIndex = 3
		Me.btnImport.tbAdriftIconWhenHover = False
		Me.btnImport.tbAutoSize = False
		Me.btnImport.tbAutoSizeEx = True
		Me.btnImport.tbBackgroundImage = Nothing
		Me.btnImport.tbBackgroundImageState = Welmero.Components.ImageState.FourState
		Me.btnImport.tbBadgeNumber = 0
		Me.btnImport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnImport.tbEndEllipsis = False
		Me.btnImport.tbIconHoldPlace = True
		Me.btnImport.tbIconImage = My.Resources.Resources.btn_import_4
		Me.btnImport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnImport.tbIconImageState = Welmero.Components.ImageState.FourState
		Me.btnImport.tbIconMore = True
		Me.btnImport.tbIconMouseDown = Nothing
		Me.btnImport.tbIconMouseHover = Nothing
		Me.btnImport.tbIconMouseLeave = Nothing
		Me.btnImport.tbIconPlaceText = 2
		Me.btnImport.tbIconReadOnly = Nothing
		Me.btnImport.tbImageMouseDown = Nothing
		Me.btnImport.tbImageMouseHover = Nothing
		Me.btnImport.tbImageMouseLeave = Nothing
		Me.btnImport.tbReadOnly = False
		Me.btnImport.tbShadow = False
		Me.btnImport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnImport.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnImport.tbShowToolTipOnButton = False
		Me.btnImport.tbSplit = Nothing
		Me.btnImport.tbText = "导入"
		Me.btnImport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnImport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.btnImport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
		Me.btnImport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnImport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
		Me.btnImport.tbTextMouseDownPlace = 2
		Me.btnImport.tbToolTip = ""
		Me.btnImport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnImport.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnImport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnRefresh
		'
		Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
		Me.btnRefresh.BindingForm = Nothing
		Me.btnRefresh.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnRefresh.Location = New System.Drawing.Point(606, 8)
		Me.btnRefresh.Name = "btnRefresh"
		Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnRefresh.Selectable = True
		Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
		Me.btnRefresh.TabIndex = 2
		Me.btnRefresh.tbAdriftIconWhenHover = False
		Me.btnRefresh.tbAutoSize = False
		Me.btnRefresh.tbAutoSizeEx = True
		Me.btnRefresh.tbBackgroundImage = My.Resources.Resources.btn_4_refresh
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
		Me.btnRefresh.tbShowToolTipOnButton = False
		Me.btnRefresh.tbSplit = Nothing
		Me.btnRefresh.tbText = ""
		Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnRefresh.tbTextColor = System.Drawing.Color.Black
		Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
		Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
		Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
		Me.btnRefresh.tbTextMouseDownPlace = 0
		Me.btnRefresh.tbToolTip = ""
		Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'pnlProgress
		'
		Me.pnlProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.pnlProgress.Controls.Add(Me.pgbProgress)
		Me.pnlProgress.Controls.Add(Me.lblCurrentFile)
		Me.pnlProgress.Controls.Add(Me.btnAbrot)
		Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlProgress.Location = New System.Drawing.Point(196, 603)
		Me.pnlProgress.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlProgress.Name = "pnlProgress"
		Me.pnlProgress.Size = New System.Drawing.Size(690, 30)
		Me.pnlProgress.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
		Me.pnlProgress.TabIndex = 19
		Me.pnlProgress.tbBackgroundImage = My.Resources.Resources.pnl_bg_status
		Me.pnlProgress.tbShowWatermark = False
		Me.pnlProgress.tbSplit = Nothing
		Me.pnlProgress.tbWatermark = Nothing
		Me.pnlProgress.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
		Me.pnlProgress.tbWatermarkLocation = New System.Drawing.Point(0, 0)
		'
		'pgbProgress
		'
		Me.pgbProgress.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.pgbProgress.BackColor = System.Drawing.Color.Transparent
		Me.pgbProgress.Font = New System.Drawing.Font("Microsoft YaHei UI", 8.0!)
		Me.pgbProgress.Location = New System.Drawing.Point(559, 10)
		Me.pgbProgress.Name = "pgbProgress"
		Me.pgbProgress.Size = New System.Drawing.Size(100, 11)
		Me.pgbProgress.TabIndex = 14
		Me.pgbProgress.tbBackgroundImage = CType(resources.GetObject("pgbProgress.BackgroundImage"), System.Drawing.Image)
		Me.pgbProgress.tbDirection = Welmero.Components.tbControlBar.tbBarDirection.Forward
		Me.pgbProgress.tbDotImage = CType(resources.GetObject("pgbProgress.tbDotImage"), System.Drawing.Image)
		Me.pgbProgress.tbDotImageState = Welmero.Components.ImageState.ThreeState
		Me.pgbProgress.tbDotMouseDown = Nothing
		Me.pgbProgress.tbDotMouseHover = Nothing
		Me.pgbProgress.tbDotMouseLeave = Nothing
		Me.pgbProgress.tbDownloadImage = CType(resources.GetObject("pgbProgress.tbDownloadImage"), System.Drawing.Image)
		Me.pgbProgress.tbDownMax = 100
		Me.pgbProgress.tbDownMin = 0
		Me.pgbProgress.tbDownValue = 0
		Me.pgbProgress.tbIsWaiting = False
		Me.pgbProgress.tbPlayImage = My.Resources.Resources.app_progress_value
		Me.pgbProgress.tbPlayMax = 100
		Me.pgbProgress.tbPlayMin = 0
		Me.pgbProgress.tbPlayValue = 50
		Me.pgbProgress.tbShowDot = False
		Me.pgbProgress.tbShowText = True
		Me.pgbProgress.tbSplit = Nothing
		Me.pgbProgress.Text = "Play"
		'
		'lblCurrentFile
		'
		Me.lblCurrentFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCurrentFile.AutoEllipsis = True
		Me.lblCurrentFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.lblCurrentFile.Location = New System.Drawing.Point(13, 5)
		Me.lblCurrentFile.Name = "lblCurrentFile"
		Me.lblCurrentFile.Size = New System.Drawing.Size(522, 21)
		Me.lblCurrentFile.TabIndex = 13
		Me.lblCurrentFile.tbAdriftWhenHover = False
		Me.lblCurrentFile.tbAutoEllipsis = True
		Me.lblCurrentFile.tbAutoSize = False
		Me.lblCurrentFile.tbHideImage = False
		Me.lblCurrentFile.tbIconImage = Nothing
		Me.lblCurrentFile.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblCurrentFile.tbIconPlaceText = 5
		Me.lblCurrentFile.tbShadow = False
		Me.lblCurrentFile.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.lblCurrentFile.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.lblCurrentFile.tbShowScrolling = False
		Me.lblCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnAbrot
		'
		Me.btnAbrot.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnAbrot.BackColor = System.Drawing.Color.Transparent
		Me.btnAbrot.BindingForm = Nothing
		Me.btnAbrot.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnAbrot.Location = New System.Drawing.Point(664, 8)
		Me.btnAbrot.Name = "btnAbrot"
		Me.btnAbrot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.btnAbrot.Selectable = True
		Me.btnAbrot.Size = New System.Drawing.Size(15, 15)
		Me.btnAbrot.TabIndex = 12
		Me.btnAbrot.tbAdriftIconWhenHover = False
		Me.btnAbrot.tbAutoSize = False
		Me.btnAbrot.tbAutoSizeEx = True
		Me.btnAbrot.tbBackgroundImage = My.Resources.Resources.normal_bg
		Me.btnAbrot.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
		Me.btnAbrot.tbBadgeNumber = 0
		Me.btnAbrot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
		Me.btnAbrot.tbEndEllipsis = False
		Me.btnAbrot.tbIconHoldPlace = True
		Me.btnAbrot.tbIconImage = Nothing
		Me.btnAbrot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnAbrot.tbIconImageState = Welmero.Components.ImageState.OneState
		Me.btnAbrot.tbIconMore = False
		Me.btnAbrot.tbIconMouseDown = Nothing
		Me.btnAbrot.tbIconMouseHover = Nothing
		Me.btnAbrot.tbIconMouseLeave = Nothing
		Me.btnAbrot.tbIconPlaceText = 2
		Me.btnAbrot.tbIconReadOnly = Nothing
		Me.btnAbrot.tbImageMouseDown = Nothing
		Me.btnAbrot.tbImageMouseHover = Nothing
		Me.btnAbrot.tbImageMouseLeave = Nothing
		Me.btnAbrot.tbReadOnly = False
		Me.btnAbrot.tbShadow = False
		Me.btnAbrot.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.btnAbrot.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.btnAbrot.tbShowToolTipOnButton = False
		Me.btnAbrot.tbSplit = Nothing
		Me.btnAbrot.tbText = ""
		Me.btnAbrot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnAbrot.tbTextColor = System.Drawing.Color.White
		Me.btnAbrot.tbTextColorDisable = System.Drawing.Color.White
		Me.btnAbrot.tbTextColorDown = System.Drawing.Color.White
		Me.btnAbrot.tbTextColorHover = System.Drawing.Color.White
		Me.btnAbrot.tbTextMouseDownPlace = 0
		Me.btnAbrot.tbToolTip = ""
		Me.btnAbrot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
		Me.btnAbrot.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
		Me.btnAbrot.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnAbrot.Visible = False
		'
		'tlpMain
		'
		Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tlpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(210, Byte), Integer))
		Me.tlpMain.ColumnCount = 3
		Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
		Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
		Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tlpMain.Controls.Add(Me.pnlTop, 2, 0)
		Me.tlpMain.Controls.Add(Me.pnlProgress, 2, 2)
		Me.tlpMain.Controls.Add(Me.Spliter1, 0, 1)
		Me.tlpMain.Controls.Add(Me.tvwDevice, 0, 0)
		Me.tlpMain.Controls.Add(Me.pnlRight, 2, 1)
		Me.tlpMain.Location = New System.Drawing.Point(2, 32)
		Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
		Me.tlpMain.Name = "tlpMain"
		Me.tlpMain.RowCount = 3
		Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
		Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.tlpMain.Size = New System.Drawing.Size(886, 633)
		Me.tlpMain.TabIndex = 1
		'
		'Spliter1
		'
		Me.Spliter1.AutoScroll = True
		Me.Spliter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(210, Byte), Integer))
		Me.Spliter1.BackgroundImage = Nothing
		Me.Spliter1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Spliter1.ImageList = Nothing
		Me.Spliter1.Indent = 19
		Me.Spliter1.Location = New System.Drawing.Point(195, 32)
		Me.Spliter1.Margin = New System.Windows.Forms.Padding(0)
		Me.Spliter1.Name = "Spliter1"
		Me.Spliter1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
		Me.Spliter1.PathSeparator = "."
		Me.Spliter1.SelectedNode = Nothing
		Me.Spliter1.Size = New System.Drawing.Size(1, 571)
		Me.Spliter1.TabIndex = 22
		Me.Spliter1.TabStop = True
		Me.Spliter1.tbBackgroundImage = Nothing
		Me.Spliter1.tbSplit = "."
		Me.Spliter1.tbShowRoot = False
		'
		'tvwDevice
		'
		Me.tvwDevice.AutoScroll = True
		Me.tvwDevice.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
		Me.tvwDevice.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tvwDevice.ImageList = Nothing
		Me.tvwDevice.Indent = 13
		Me.tvwDevice.Location = New System.Drawing.Point(0, 0)
		Me.tvwDevice.Margin = New System.Windows.Forms.Padding(0)
		Me.tvwDevice.Name = "tvwDevice"
		Me.tvwDevice.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
		Me.tvwDevice.PathSeparator = "."
		Me.tlpMain.SetRowSpan(Me.tvwDevice, 3)
		Me.tvwDevice.SelectedNode = Nothing
		Me.tvwDevice.Size = New System.Drawing.Size(195, 633)
		Me.tvwDevice.TabIndex = 0
		Me.tvwDevice.tbShowRoot = True
		Me.tvwDevice.tbSplit = Nothing
		Me.tvwDevice.WrapContents = False
		'
		'pnlRight
		'
		Me.pnlRight.ContextMenuStrip = Me.cmsOperate
		Me.pnlRight.Controls.Add(Me.pnlLoading)
		Me.pnlRight.Controls.Add(Me.pnlContainer)
		Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlRight.Location = New System.Drawing.Point(196, 32)
		Me.pnlRight.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlRight.Name = "pnlRight"
		Me.pnlRight.Size = New System.Drawing.Size(690, 571)
		Me.pnlRight.TabIndex = 28
		'
		'cmsOperate
		'
		Me.cmsOperate.DropShadowEnabled = False
		Me.cmsOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportFile, Me.tsmiImportFolder, Me.tsmiExport, Me.tss1, Me.tsmiAddToPhotoLib, Me.tsmiRemoveFromPhotoLib, Me.tss2, Me.tsmiRefresh, Me.tsmiDelete})
		Me.cmsOperate.Name = "cmsOperate"
		Me.cmsOperate.Size = New System.Drawing.Size(159, 170)
		Me.cmsOperate.tbBackColor = System.Drawing.Color.White
		Me.cmsOperate.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
		Me.cmsOperate.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
		Me.cmsOperate.tbSelectedItemForeColor = System.Drawing.Color.White
		'
		'tsmiImportFile
		'
		Me.tsmiImportFile.Name = "tsmiImportFile"
		Me.tsmiImportFile.Size = New System.Drawing.Size(158, 22)
		Me.tsmiImportFile.Text = "导入文件"
		'
		'tsmiImportFolder
		'
		Me.tsmiImportFolder.Name = "tsmiImportFolder"
		Me.tsmiImportFolder.Size = New System.Drawing.Size(158, 22)
		Me.tsmiImportFolder.Text = "导入文件夹"
		'
		'tsmiExport
		'
		Me.tsmiExport.Name = "tsmiExport"
		Me.tsmiExport.Size = New System.Drawing.Size(158, 22)
		Me.tsmiExport.Text = "导出"
		'
		'tss1
		'
		Me.tss1.Name = "tss1"
		Me.tss1.Size = New System.Drawing.Size(155, 6)
		'
		'tsmiAddToPhotoLib
		'
		Me.tsmiAddToPhotoLib.Name = "tsmiAddToPhotoLib"
		Me.tsmiAddToPhotoLib.Size = New System.Drawing.Size(158, 22)
		Me.tsmiAddToPhotoLib.Text = "加入图库"
		'
		'tsmiRemoveFromPhotoLib
		'
		Me.tsmiRemoveFromPhotoLib.Name = "tsmiRemoveFromPhotoLib"
		Me.tsmiRemoveFromPhotoLib.Size = New System.Drawing.Size(158, 22)
		Me.tsmiRemoveFromPhotoLib.Text = "删除"
		'
		'tss2
		'
		Me.tss2.Name = "tss2"
		Me.tss2.Size = New System.Drawing.Size(155, 6)
		'
		'tsmiRefresh
		'
		Me.tsmiRefresh.Name = "tsmiRefresh"
		Me.tsmiRefresh.Size = New System.Drawing.Size(158, 22)
		Me.tsmiRefresh.Text = "刷新"
		'
		'tsmiDelete
		'
		Me.tsmiDelete.Name = "tsmiDelete"
		Me.tsmiDelete.Size = New System.Drawing.Size(158, 22)
		Me.tsmiDelete.Text = "删除"
		'
		'pnlLoading
		'
		Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.pnlLoading.Controls.Add(Me.lblLoading)
		Me.pnlLoading.Controls.Add(Me.pbLoading)
		Me.pnlLoading.Location = New System.Drawing.Point(0, 0)
		Me.pnlLoading.Name = "pnlLoading"
		Me.pnlLoading.Size = New System.Drawing.Size(309, 131)
		Me.pnlLoading.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
		Me.pnlLoading.TabIndex = 27
		Me.pnlLoading.tbBackgroundImage = Nothing
		Me.pnlLoading.tbShowWatermark = False
		Me.pnlLoading.tbSplit = Nothing
		Me.pnlLoading.tbWatermark = Nothing
		Me.pnlLoading.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
		Me.pnlLoading.tbWatermarkLocation = New System.Drawing.Point(0, 0)
		'
		'lblLoading
		'
		Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblLoading.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
		Me.lblLoading.Location = New System.Drawing.Point(151, 47)
		Me.lblLoading.Name = "lblLoading"
		Me.lblLoading.Size = New System.Drawing.Size(128, 37)
		Me.lblLoading.TabIndex = 27
		Me.lblLoading.tbAdriftWhenHover = False
		Me.lblLoading.tbAutoEllipsis = False
		Me.lblLoading.tbAutoSize = False
		Me.lblLoading.tbHideImage = False
		Me.lblLoading.tbIconImage = Nothing
		Me.lblLoading.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblLoading.tbIconPlaceText = 5
		Me.lblLoading.tbShadow = False
		Me.lblLoading.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.lblLoading.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.lblLoading.tbShowScrolling = False
		Me.lblLoading.Text = ""
		Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'pbLoading
		'
		Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.pbLoading.Image = My.Resources.Resources.pnl_loading
		Me.pbLoading.Location = New System.Drawing.Point(57, 18)
		Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
		Me.pbLoading.Name = "pbLoading"
		Me.pbLoading.Size = New System.Drawing.Size(91, 95)
		Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pbLoading.TabIndex = 26
		Me.pbLoading.TabStop = False
		'
		'pnlContainer
		'
		Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
		Me.pnlContainer.ContextMenuStrip = Me.cmsOperate
		Me.pnlContainer.Controls.Add(Me.pnlFileEmpty)
		Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
		Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlContainer.Name = "pnlContainer"
		Me.pnlContainer.Size = New System.Drawing.Size(690, 571)
		Me.pnlContainer.TabIndex = 21
		'
		'pnlFileEmpty
		'
		Me.pnlFileEmpty.AllowDrop = True
		Me.pnlFileEmpty.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.pnlFileEmpty.Controls.Add(Me.picFileEmpty)
		Me.pnlFileEmpty.Controls.Add(Me.lblFileEmpty)
		Me.pnlFileEmpty.Location = New System.Drawing.Point(79, 220)
		Me.pnlFileEmpty.Name = "pnlFileEmpty"
		Me.pnlFileEmpty.Size = New System.Drawing.Size(533, 131)
		Me.pnlFileEmpty.TabIndex = 27
		'
		'picFileEmpty
		'
		Me.picFileEmpty.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.picFileEmpty.Image = CType(resources.GetObject("picFileEmpty.Image"), System.Drawing.Image)
		Me.picFileEmpty.Location = New System.Drawing.Point(165, 12)
		Me.picFileEmpty.Name = "picFileEmpty"
		Me.picFileEmpty.Size = New System.Drawing.Size(77, 82)
		Me.picFileEmpty.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picFileEmpty.TabIndex = 1
		Me.picFileEmpty.TabStop = False
		'
		'lblFileEmpty
		'
		Me.lblFileEmpty.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblFileEmpty.AutoSize = True
		Me.lblFileEmpty.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.lblFileEmpty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
		Me.lblFileEmpty.Location = New System.Drawing.Point(257, 47)
		Me.lblFileEmpty.Name = "lblFileEmpty"
		Me.lblFileEmpty.Size = New System.Drawing.Size(110, 16)
		Me.lblFileEmpty.TabIndex = 0
		Me.lblFileEmpty.tbAdriftWhenHover = False
		Me.lblFileEmpty.tbAutoEllipsis = False
		Me.lblFileEmpty.tbAutoSize = True
		Me.lblFileEmpty.tbHideImage = False
		Me.lblFileEmpty.tbIconImage = Nothing
		Me.lblFileEmpty.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblFileEmpty.tbIconPlaceText = 5
		Me.lblFileEmpty.tbShadow = False
		Me.lblFileEmpty.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.lblFileEmpty.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.lblFileEmpty.tbShowScrolling = False
		Me.lblFileEmpty.Text = ""
		'
		'lblFileCount
		'
		Me.lblFileCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblFileCount.BackColor = System.Drawing.Color.Transparent
		Me.lblFileCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
		Me.lblFileCount.Location = New System.Drawing.Point(8, 670)
		Me.lblFileCount.Name = "lblFileCount"
		Me.lblFileCount.Size = New System.Drawing.Size(873, 18)
		Me.lblFileCount.TabIndex = 26
		Me.lblFileCount.tbAdriftWhenHover = False
		Me.lblFileCount.tbAutoEllipsis = False
		Me.lblFileCount.tbAutoSize = False
		Me.lblFileCount.tbHideImage = False
		Me.lblFileCount.tbIconImage = Nothing
		Me.lblFileCount.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblFileCount.tbIconPlaceText = 5
		Me.lblFileCount.tbShadow = False
		Me.lblFileCount.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
		Me.lblFileCount.tbShadowOffset = New System.Drawing.Point(1, 1)
		Me.lblFileCount.tbShowScrolling = False
		Me.lblFileCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmsImport
		'
		Me.cmsImport.DropShadowEnabled = False
		Me.cmsImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportFileButton, Me.tsmiImportFolderButton})
		Me.cmsImport.Name = "ContextMenuStrip2"
		Me.cmsImport.Size = New System.Drawing.Size(135, 48)
		Me.cmsImport.tbBackColor = System.Drawing.Color.White
		Me.cmsImport.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
		Me.cmsImport.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
		Me.cmsImport.tbSelectedItemForeColor = System.Drawing.Color.White
		'
		'tsmiImportFileButton
		'
		Me.tsmiImportFileButton.Name = "tsmiImportFileButton"
		Me.tsmiImportFileButton.Size = New System.Drawing.Size(134, 22)
		Me.tsmiImportFileButton.Text = "导入文件"
		'
		'tsmiImportFolderButton
		'
		Me.tsmiImportFolderButton.Name = "tsmiImportFolderButton"
		Me.tsmiImportFolderButton.Size = New System.Drawing.Size(134, 22)
		Me.tsmiImportFolderButton.Text = "导入文件夹"
		'
		'frmPhotoBase
		'
		Me.CanbeMove = False
		Me.ClientSize = New System.Drawing.Size(889, 692)
		Me.Controls.Add(Me.tlpMain)
		Me.Controls.Add(Me.lblFileCount)
		Me.Name = "frmPhotoBase"
		Me.tbShowTitleOnForm = True
		Me.Controls.SetChildIndex(Me.lblFileCount, 0)
		Me.Controls.SetChildIndex(Me.tlpMain, 0)
		Me.Controls.SetChildIndex(Me.btn_close, 0)
		Me.Controls.SetChildIndex(Me.btn_normal, 0)
		Me.Controls.SetChildIndex(Me.btn_minimize, 0)
		Me.pnlTop.ResumeLayout(False)
		Me.pnlProgress.ResumeLayout(False)
		Me.tlpMain.ResumeLayout(False)
		Me.pnlRight.ResumeLayout(False)
		Me.cmsOperate.ResumeLayout(False)
		Me.pnlLoading.ResumeLayout(False)
		CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlContainer.ResumeLayout(False)
		Me.pnlFileEmpty.ResumeLayout(False)
		Me.pnlFileEmpty.PerformLayout()
		CType(Me.picFileEmpty, System.ComponentModel.ISupportInitialize).EndInit()
		Me.cmsImport.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
