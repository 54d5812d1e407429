Namespace quameVik
Partial Class frmMediaBase
    Inherits quameVik.frmDeviceBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMediaBase))
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.btnCheck = New Welmero.Components.tbButton
        Me.btnExport = New Welmero.Components.tbButton
        Me.btnDelete = New Welmero.Components.tbButton
        Me.btnImport = New Welmero.Components.tbButton
        Me.btnReload = New Welmero.Components.tbButton
        Me.txtSearch = New Welmero.Components.tbSearch
        Me.pnlProgress = New Welmero.Components.tbPanel
        Me.pgbProgress = New Welmero.Components.tbControlBar
        Me.lblCurrentFile = New Welmero.Components.tbLabel
        Me.picLoading = New System.Windows.Forms.PictureBox
        Me.btnAbrot = New Welmero.Components.tbButton
        Me.tvwDevice = New Welmero.Components.tbTreeView
        Me.lblFileCount = New Welmero.Components.tbLabel
        Me.cmsOperate = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiImport = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCorrectionMusicLRC = New System.Windows.Forms.ToolStripMenuItem
        Me.tssl2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAddToPlaylist = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRemoveFromPlaylist = New System.Windows.Forms.ToolStripMenuItem
        Me.tssl3 = New System.Windows.Forms.ToolStripSeparator
        Me.bgwCheckFilesExist = New System.ComponentModel.BackgroundWorker
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.pnlRight = New System.Windows.Forms.TableLayoutPanel
        Me.pnlLoading = New System.Windows.Forms.Panel
        Me.lblLoading = New System.Windows.Forms.Label
        Me.pbLoading = New System.Windows.Forms.PictureBox
        Me.mtrShowInfo = New System.Windows.Forms.Timer(Me.components)
        Me.cmsSearch = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiArtist = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbum = New System.Windows.Forms.ToolStripMenuItem
        Me.dgvTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwReload = New System.ComponentModel.BackgroundWorker
        Me.tbButton2 = New Welmero.Components.tbButton
        Me.btnAdd = New Welmero.Components.tbButton
        Me.btnCategory = New Welmero.Components.tbButton
        Me.btnSearch = New Welmero.Components.tbButton
        Me.btnCopy = New Welmero.Components.tbButton
        Me.tsmiPlay = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCorrectionMusicID3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddedit = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlLeft = New Welmero.Components.tbPanel
        Me.pnlDetail = New Welmero.Components.tbPanel
        Me.lblCount = New Welmero.Components.tbLabel
        Me.pnlTop.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsOperate.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(776, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(752, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(728, 0)
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnCheck)
        Me.pnlTop.Controls.Add(Me.btnExport)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnImport)
        Me.pnlTop.Controls.Add(Me.btnReload)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.tbButton2)
        Me.pnlTop.Controls.Add(Me.btnAdd)
        Me.pnlTop.Controls.Add(Me.btnCategory)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.btnCopy)
        Me.tbButton2.Name = "tbButton2"
        Me.tbButton2.Visible = False
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Visible = False
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Visible = False
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Visible = False
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Visible = False
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(600, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlTop.TabIndex = 20
        Me.pnlTop.tbBackgroundImage = My.Resources.Resources.pnl_bg_navigation
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = ""
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnCheck
        '
        Me.btnCheck.BackColor = System.Drawing.Color.Transparent
        Me.btnCheck.BindingForm = Nothing
        Me.btnCheck.Enabled = False
        Me.btnCheck.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(248, 6)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCheck.Selectable = True
        Me.btnCheck.Size = New System.Drawing.Size(84, 21)
        Me.btnCheck.TabIndex = 11
        Me.btnCheck.tbAdriftIconWhenHover = False
        Me.btnCheck.tbAutoSize = False
        Me.btnCheck.tbAutoSizeEx = True
        Me.btnCheck.tbBackgroundImage = Nothing
        Me.btnCheck.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCheck.tbBadgeNumber = 0
        Me.btnCheck.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheck.tbEndEllipsis = False
        Me.btnCheck.tbIconHoldPlace = True
        Me.btnCheck.tbIconImage = My.Resources.Resources.btn_checkExcpt_4
        Me.btnCheck.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheck.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnCheck.tbIconMore = False
        Me.btnCheck.tbIconMouseDown = Nothing
        Me.btnCheck.tbIconMouseHover = Nothing
        Me.btnCheck.tbIconMouseLeave = Nothing
        Me.btnCheck.tbIconPlaceText = 2
        Me.btnCheck.tbIconReadOnly = Nothing
        Me.btnCheck.tbImageMouseDown = Nothing
        Me.btnCheck.tbImageMouseHover = Nothing
        Me.btnCheck.tbImageMouseLeave = Nothing
        Me.btnCheck.tbReadOnly = False
        Me.btnCheck.tbShadow = False
        Me.btnCheck.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCheck.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCheck.tbShowNew = False
        Me.btnCheck.tbShowToolTipOnButton = False
        Me.btnCheck.tbSplit = "uper.btn_bg_split_normal"
        Me.btnCheck.tbText = "整理重复"
        Me.btnCheck.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheck.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnCheck.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnCheck.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnCheck.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnCheck.tbTextMouseDownPlace = 2
        Me.btnCheck.tbToolTip = ""
        Me.btnCheck.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCheck.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnCheck.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BindingForm = Nothing
        Me.btnExport.Enabled = False
        Me.btnExport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExport.Location = New System.Drawing.Point(88, 6)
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
        Me.btnExport.tbShowNew = False
        Me.btnExport.tbShowToolTipOnButton = False
        Me.btnExport.tbSplit = "uper.btn_bg_split_normal"
        Me.btnExport.tbText = "导出"
        Me.btnExport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnExport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnExport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnExport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnExport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnExport.tbTextMouseDownPlace = 2
        Me.btnExport.tbToolTip = ""
        Me.btnExport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnExport.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnExport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(168, 6)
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
        Me.btnDelete.tbShowNew = False
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = "uper.btn_bg_split_normal"
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextMouseDownPlace = 2
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.Transparent
        Me.btnImport.BindingForm = Nothing
        Me.btnImport.Enabled = False
        Me.btnImport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImport.Location = New System.Drawing.Point(8, 6)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImport.Selectable = True
        Me.btnImport.Size = New System.Drawing.Size(75, 21)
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
        Me.btnImport.tbIconMore = False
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
        Me.btnImport.tbShowNew = False
        Me.btnImport.tbShowToolTipOnButton = False
        Me.btnImport.tbSplit = "uper.btn_bg_split_normal"
        Me.btnImport.tbText = "导入"
        Me.btnImport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnImport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnImport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImport.tbTextMouseDownPlace = 2
        Me.btnImport.tbToolTip = ""
        Me.btnImport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImport.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnImport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BindingForm = Nothing
        Me.btnReload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.Location = New System.Drawing.Point(405, 8)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnReload.Selectable = True
        Me.btnReload.Size = New System.Drawing.Size(16, 16)
        Me.btnReload.TabIndex = 2
        Me.btnReload.tbAdriftIconWhenHover = False
        Me.btnReload.tbAutoSize = False
        Me.btnReload.tbAutoSizeEx = True
        Me.btnReload.tbBackgroundImage = My.Resources.Resources.btn_4_refresh
        Me.btnReload.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnReload.tbBadgeNumber = 0
        Me.btnReload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnReload.tbEndEllipsis = False
        Me.btnReload.tbIconHoldPlace = True
        Me.btnReload.tbIconImage = Nothing
        Me.btnReload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnReload.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnReload.tbIconMore = False
        Me.btnReload.tbIconMouseDown = Nothing
        Me.btnReload.tbIconMouseHover = Nothing
        Me.btnReload.tbIconMouseLeave = Nothing
        Me.btnReload.tbIconPlaceText = 2
        Me.btnReload.tbIconReadOnly = Nothing
        Me.btnReload.tbImageMouseDown = Nothing
        Me.btnReload.tbImageMouseHover = Nothing
        Me.btnReload.tbImageMouseLeave = Nothing
        Me.btnReload.tbReadOnly = False
        Me.btnReload.tbShadow = False
        Me.btnReload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnReload.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnReload.tbShowNew = False
        Me.btnReload.tbShowToolTipOnButton = False
        Me.btnReload.tbSplit = ""
        Me.btnReload.tbText = ""
        Me.btnReload.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnReload.tbTextColor = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDown = System.Drawing.Color.Black
        Me.btnReload.tbTextColorHover = System.Drawing.Color.Black
        Me.btnReload.tbTextMouseDownPlace = 0
        Me.btnReload.tbToolTip = ""
        Me.btnReload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnReload.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnReload.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.Location = New System.Drawing.Point(431, 5)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Padding = New System.Windows.Forms.Padding(5)
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = "输入搜索内容"
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowClearAlways = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(160, 23)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlProgress.Controls.Add(Me.pgbProgress)
        Me.pnlProgress.Controls.Add(Me.lblCurrentFile)
        Me.pnlProgress.Controls.Add(Me.picLoading)
        Me.pnlProgress.Controls.Add(Me.btnAbrot)
        Me.pnlProgress.Controls.Add(Me.lblCount)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.AutoSize = True
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgress.Location = New System.Drawing.Point(0, 511)
        Me.pnlProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(600, 30)
        Me.pnlProgress.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlProgress.TabIndex = 19
        Me.pnlProgress.tbBackgroundImage = My.Resources.Resources.pnl_bg_status
        Me.pnlProgress.tbShowWatermark = False
        Me.pnlProgress.tbSplit = ""
        Me.pnlProgress.tbWatermark = Nothing
        Me.pnlProgress.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlProgress.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pgbProgress
        '
        Me.pgbProgress.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pgbProgress.BackColor = System.Drawing.Color.Transparent
        Me.pgbProgress.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.pgbProgress.Location = New System.Drawing.Point(469, 10)
        Me.pgbProgress.Name = "pgbProgress"
        Me.pgbProgress.Size = New System.Drawing.Size(100, 11)
        Me.pgbProgress.TabIndex = 14
        Me.pgbProgress.tbBackgroundImage = CType(resources.GetObject("pgbProgress.tbBackgroundImage"), System.Drawing.Image)
        Me.pgbProgress.tbCanDragValue = False
        Me.pgbProgress.tbDirection = Welmero.Components.tbControlBar.tbBarDirection.Horizontal
        Me.pgbProgress.tbDotImage = CType(resources.GetObject("pgbProgress.tbDotImage"), System.Drawing.Image)
        Me.pgbProgress.tbDotImageState = Welmero.Components.ImageState.ThreeState
        Me.pgbProgress.tbDotMouseDown = Nothing
        Me.pgbProgress.tbDotMouseHover = Nothing
        Me.pgbProgress.tbDotMouseLeave = Nothing
        Me.pgbProgress.tbDownImage = CType(resources.GetObject("pgbProgress.tbDownImage"), System.Drawing.Image)
        Me.pgbProgress.tbDownMax = 100
        Me.pgbProgress.tbDownMin = 0
        Me.pgbProgress.tbDownValue = 0
        Me.pgbProgress.tbIsWaiting = False
        Me.pgbProgress.tbPlayImage = My.Resources.Resources.pgb_play
        Me.pgbProgress.tbPlayMax = 100
        Me.pgbProgress.tbPlayMin = 0
        Me.pgbProgress.tbPlayValue = 50
        Me.pgbProgress.tbShowDot = False
        Me.pgbProgress.tbShowText = True
        Me.pgbProgress.tbSplit = ""
        Me.pgbProgress.Text = ""
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentFile.AutoEllipsis = True
        Me.lblCurrentFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.lblCurrentFile.Location = New System.Drawing.Point(27, 5)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(430, 21)
        Me.lblCurrentFile.TabIndex = 13
        Me.lblCurrentFile.TabStop = False
        Me.lblCurrentFile.tbAutoEllipsis = True
        Me.lblCurrentFile.tbEndEllipsis = False
        Me.lblCurrentFile.tbHideImage = False
        Me.lblCurrentFile.tbIconImage = Nothing
        Me.lblCurrentFile.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCurrentFile.tbIconPlaceText = 5
        Me.lblCurrentFile.tbShadow = False
        Me.lblCurrentFile.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblCurrentFile.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblCurrentFile.tbShowScrolling = False
        Me.lblCurrentFile.Text = "tbLabel1"
        Me.lblCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLoading
        '
        Me.picLoading.Image = My.Resources.Resources.gif_loading_14
        Me.picLoading.Location = New System.Drawing.Point(7, 8)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(14, 14)
        Me.picLoading.TabIndex = 21
        Me.picLoading.TabStop = False
        '
        'btnAbrot
        '
        Me.btnAbrot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAbrot.BackColor = System.Drawing.Color.Transparent
        Me.btnAbrot.BindingForm = Nothing
        Me.btnAbrot.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAbrot.Location = New System.Drawing.Point(574, 8)
        Me.btnAbrot.Name = "btnAbrot"
        Me.btnAbrot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAbrot.Selectable = True
        Me.btnAbrot.Size = New System.Drawing.Size(15, 15)
        Me.btnAbrot.TabIndex = 12
        Me.btnAbrot.tbAdriftIconWhenHover = False
        Me.btnAbrot.tbAutoSize = False
        Me.btnAbrot.tbAutoSizeEx = True
        Me.btnAbrot.tbBackgroundImage = My.Resources.Resources.btn_3_cancel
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
        Me.btnAbrot.tbShowNew = False
        Me.btnAbrot.tbShowToolTipOnButton = False
        Me.btnAbrot.tbSplit = ""
        Me.btnAbrot.tbText = ""
        Me.btnAbrot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAbrot.tbTextColor = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorDisable = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorDown = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorHover = System.Drawing.Color.White
        Me.btnAbrot.tbTextMouseDownPlace = 0
        Me.btnAbrot.tbToolTip = ""
        Me.btnAbrot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAbrot.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnAbrot.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tvwDevice
        '
        Me.tvwDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvwDevice.AutoScroll = True
        Me.tvwDevice.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.tvwDevice.ImageList = Nothing
        Me.tvwDevice.Indent = 13
        Me.tvwDevice.Location = New System.Drawing.Point(0, 0)
        Me.tvwDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.tvwDevice.Name = "tvwDevice"
        Me.tvwDevice.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.tvwDevice.PathSeparator = "\"
        Me.tvwDevice.SelectedNode = Nothing
        Me.tvwDevice.Size = New System.Drawing.Size(195, 541)
        Me.tvwDevice.TabIndex = 0
        Me.tvwDevice.tbHideOpenCloseButton = True
        Me.tvwDevice.tbBackgroundImage = Nothing
        Me.tvwDevice.tbSplit = ""
        Me.tvwDevice.WrapContents = False
        '
        'lblFileCount
        '
        Me.lblFileCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileCount.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.lblFileCount.Location = New System.Drawing.Point(12, 576)
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.Size = New System.Drawing.Size(776, 18)
        Me.lblFileCount.TabIndex = 24
        Me.lblFileCount.TabStop = False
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
        'cmsOperate
        '
        Me.cmsOperate.DropShadowEnabled = False
        Me.cmsOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImport, Me.tsmiExport, Me.ToolStripSeparator1, Me.tsmiDelete, Me.tsmiEdit, Me.tsmiCorrectionMusicLRC, Me.tssl2, Me.tsmiAddToPlaylist, Me.tsmiRemoveFromPlaylist, Me.tssl3})
        Me.cmsOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPlay, Me.tsmiRefresh, Me.tsmiCorrectionMusicID3, Me.tsmiRemove, Me.tsmAddedit})
        Me.tsmiPlay.Name = "tsmiPlay"
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.tsmiCorrectionMusicID3.Name = "tsmiCorrectionMusicID3"
        Me.tsmiRemove.Name = "tsmiRemove"
        Me.tsmAddedit.Name = "tsmAddedit"
        Me.cmsOperate.Name = "cmsOperate"
        Me.cmsOperate.Size = New System.Drawing.Size(159, 176)
        Me.cmsOperate.tbBackColor = System.Drawing.Color.White
        Me.cmsOperate.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.cmsOperate.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cmsOperate.tbSelectedItemBorderColor = System.Drawing.Color.WhiteSmoke
        '
        'tsmiImport
        '
        Me.tsmiImport.Name = "tsmiImport"
        Me.tsmiImport.Size = New System.Drawing.Size(158, 22)
        Me.tsmiImport.Text = "导入"
        '
        'tsmiExport
        '
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(158, 22)
        Me.tsmiExport.Text = "导出"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(158, 22)
        Me.tsmiDelete.Text = "删除"
        '
        'tsmiEdit
        '
        Me.tsmiEdit.Name = "tsmiEdit"
        Me.tsmiEdit.Size = New System.Drawing.Size(158, 22)
        Me.tsmiEdit.Text = ""
        '
        'tsmiCorrectionMusicLRC
        '
        Me.tsmiCorrectionMusicLRC.Name = "tsmiCorrectionMusicLRC"
        Me.tsmiCorrectionMusicLRC.Size = New System.Drawing.Size(158, 22)
        Me.tsmiCorrectionMusicLRC.Text = "修正歌词"
        '
        'tssl2
        '
        Me.tssl2.Name = "tssl2"
        Me.tssl2.Size = New System.Drawing.Size(155, 6)
        '
        'tsmiAddToPlaylist
        '
        Me.tsmiAddToPlaylist.Name = "tsmiAddToPlaylist"
        Me.tsmiAddToPlaylist.Size = New System.Drawing.Size(158, 22)
        Me.tsmiAddToPlaylist.Text = "添加到播放列表..."
        '
        'tsmiRemoveFromPlaylist
        '
        Me.tsmiRemoveFromPlaylist.Name = "tsmiRemoveFromPlaylist"
        Me.tsmiRemoveFromPlaylist.Size = New System.Drawing.Size(158, 22)
        Me.tsmiRemoveFromPlaylist.Text = "从播放列表中移除"
        '
        'tssl3
        '
        Me.tssl3.Name = "tssl3"
        Me.tssl3.Size = New System.Drawing.Size(155, 6)
        Me.tssl3.Visible = False
        '
        'bgwCheckFilesExist
        '
        Me.bgwCheckFilesExist.WorkerSupportsCancellation = True
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlContainer)
        Me.pnlMain.Controls.Add(Me.tvwDevice)
        Me.pnlMain.Location = New System.Drawing.Point(2, 32)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(796, 541)
        Me.pnlMain.TabIndex = 25
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.Controls.Add(Me.pnlRight)
        Me.pnlMain.Controls.Add(Me.pnlLeft)
        Me.pnlMain.Controls.Add(Me.pnlDetail)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Visible = False
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Visible = False
        Me.pnlContainer.Location = New System.Drawing.Point(196, 0)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(600, 541)
        Me.pnlContainer.TabIndex = 1
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlRight.ColumnCount = 1
        Me.pnlRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlRight.Controls.Add(Me.pnlTop)
        Me.pnlRight.Controls.Add(Me.pnlProgress, 0, 2)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(0, 0)
        Me.pnlRight.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.RowCount = 3
        Me.pnlRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.pnlRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.pnlRight.Size = New System.Drawing.Size(600, 541)
        Me.pnlRight.TabIndex = 1
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(-88, 10)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(264, 371)
        Me.pnlLoading.TabIndex = 26
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(120, 163)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(280, 45)
        Me.lblLoading.TabIndex = 10
        Me.lblLoading.Text = "正在加载数据，请稍候..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = My.Resources.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(27, 138)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 0
        Me.pbLoading.TabStop = False
        '
        'mtrShowInfo
        '
        Me.mtrShowInfo.Interval = 3000
        '
        'cmsSearch
        '
        Me.cmsSearch.DropShadowEnabled = False
        Me.cmsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAll, Me.tsmiTitle, Me.tsmiArtist, Me.tsmiAlbum})
        Me.cmsSearch.Name = "cmsSearch"
        Me.cmsSearch.Size = New System.Drawing.Size(111, 92)
        Me.cmsSearch.tbBackColor = System.Drawing.Color.White
        Me.cmsSearch.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.cmsSearch.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cmsSearch.tbSelectedItemBorderColor = System.Drawing.Color.WhiteSmoke
        '
        'tsmiAll
        '
        Me.tsmiAll.Checked = True
        Me.tsmiAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiAll.Name = "tsmiAll"
        Me.tsmiAll.Size = New System.Drawing.Size(110, 22)
        Me.tsmiAll.Text = "全部"
        '
        'tsmiTitle
        '
        Me.tsmiTitle.Name = "tsmiTitle"
        Me.tsmiTitle.Size = New System.Drawing.Size(110, 22)
        Me.tsmiTitle.Text = "歌曲名"
        '
        'tsmiArtist
        '
        Me.tsmiArtist.Name = "tsmiArtist"
        Me.tsmiArtist.Size = New System.Drawing.Size(110, 22)
        Me.tsmiArtist.Text = "歌手"
        '
        'tsmiAlbum
        '
        Me.tsmiAlbum.Name = "tsmiAlbum"
        Me.tsmiAlbum.Size = New System.Drawing.Size(110, 22)
        Me.tsmiAlbum.Text = "专辑名"
        '
        'bgwReload
        '
        Me.bgwReload.WorkerSupportsCancellation = True
        '
        'frmMediaBase
        '
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.lblFileCount)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmMediaBase"
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.Controls.SetChildIndex(Me.lblFileCount, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.pnlLoading, 0)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsOperate.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
