Namespace quameVik
Partial Class frmLocalApp
    Inherits quameVik.frmDeviceBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocalApp))
        Me.bgwAddFiles = New System.ComponentModel.BackgroundWorker()
        Me.bgwDeleteFiles = New System.ComponentModel.BackgroundWorker()
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker()
        Me.tipDgvCell = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNotInstall = New Welmero.Components.tbCheckBox()
        Me.tpnlContent = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlState = New Welmero.Components.tbPanel()
        Me.btnNeverRemind = New Welmero.Components.tbButton()
        Me.lblState = New System.Windows.Forms.Label()
        Me.pnlNoApp = New Welmero.Components.tbPanel()
        Me.lblImportFile = New System.Windows.Forms.Label()
        Me.pbImportFiles = New System.Windows.Forms.PictureBox()
        Me.btnImportFolder = New Welmero.Components.tbButton()
        Me.btnImportFile = New Welmero.Components.tbButton()
        Me.btnImportiTunes = New Welmero.Components.tbButton()
        Me.lblImportFolder = New System.Windows.Forms.Label()
        Me.lblImportsiTunes = New System.Windows.Forms.Label()
        Me.pbImportFolder = New System.Windows.Forms.PictureBox()
        Me.pbImportiTunes = New System.Windows.Forms.PictureBox()
        Me.lblDescription = New Welmero.Components.tbLabel()
        Me.lblTitle = New Welmero.Components.tbLabel()
        Me.btnSplit = New Welmero.Components.tbButton()
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.pnlWebBrowserTools = New Welmero.Components.tbPanel()
        Me.pnlLocalWebBrowserTools = New Welmero.Components.tbPanel()
        Me.btnViewLargeIcon = New Welmero.Components.tbRadioButton()
        Me.btnViewList = New Welmero.Components.tbRadioButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnInstall = New Welmero.Components.tbButton()
        Me.btnAddApp = New Welmero.Components.tbButton()
        Me.btnRepair = New Welmero.Components.tbButton()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pnlFilter = New Welmero.Components.tbPanel()
        Me.btnTimeSort = New Welmero.Components.tbButton()
        Me.btnCracked = New Welmero.Components.tbButton()
        Me.btnFilter = New Welmero.Components.tbButton()
        Me.btnAccount = New Welmero.Components.tbButton()
        Me.btnCategory = New Welmero.Components.tbButton()
        Me.btnKind = New Welmero.Components.tbButton()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.pnlBottom = New Welmero.Components.tbPanel()
        Me.btnMore = New Welmero.Components.tbButton()
        Me.menuAdd = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiAddFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.itunesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuDeviceType = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuAppleId = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuCategory = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuCrackInfo = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuLocalApp = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmShowInFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmInstall = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddToFavourite = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemoveFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.bgwGetDeviceApp = New System.ComponentModel.BackgroundWorker()
        Me.tpnlContent.SuspendLayout()
        Me.pnlState.SuspendLayout()
        Me.pnlNoApp.SuspendLayout()
        CType(Me.pbImportFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImportFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImportiTunes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.menuAdd.SuspendLayout()
        Me.menuLocalApp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btn_close.Location = New System.Drawing.Point(1418, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btn_normal.Location = New System.Drawing.Point(1394, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btn_minimize.Location = New System.Drawing.Point(1370, 0)
        '
        'bgwAddFiles
        '
        Me.bgwAddFiles.WorkerReportsProgress = True
        '
        'bgwDeleteFiles
        '
        Me.bgwDeleteFiles.WorkerReportsProgress = True
        '
        'bgwSearch
        '
        Me.bgwSearch.WorkerSupportsCancellation = True
        '
        'chkNotInstall
        '
        Me.chkNotInstall.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkNotInstall.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNotInstall.BackColor = System.Drawing.Color.Transparent
        Me.chkNotInstall.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.chkNotInstall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkNotInstall.ForeColor_Checked = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkNotInstall.Location = New System.Drawing.Point(500, 3)
        Me.chkNotInstall.Name = "chkNotInstall"
        Me.chkNotInstall.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.chkNotInstall.Size = New System.Drawing.Size(110, 18)
        Me.chkNotInstall.TabIndex = 12
        Me.chkNotInstall.tbAdriftIconWhenHover = False
        Me.chkNotInstall.tbAutoSize = False
        Me.chkNotInstall.tbAutoSizeEx = True
        Me.chkNotInstall.tbIconChecked = CType(resources.GetObject("chkNotInstall.tbIconChecked"), System.Drawing.Image)
        Me.chkNotInstall.tbIconCheckedMouseDown = Nothing
        Me.chkNotInstall.tbIconCheckedMouseHover = Nothing
        Me.chkNotInstall.tbIconCheckedMouseLeave = Nothing
        Me.chkNotInstall.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.chkNotInstall.tbIconHoldPlace = True
        Me.chkNotInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNotInstall.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Up
        Me.chkNotInstall.tbIconUnChecked = CType(resources.GetObject("chkNotInstall.tbIconUnChecked"), System.Drawing.Image)
        Me.chkNotInstall.tbIconUnCheckedMouseDown = Nothing
        Me.chkNotInstall.tbIconUnCheckedMouseHover = Nothing
        Me.chkNotInstall.tbIconUnCheckedMouseLeave = Nothing
        Me.chkNotInstall.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.chkNotInstall.tbImageBackground = Nothing
        Me.chkNotInstall.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.chkNotInstall.tbImageCheckedMouseDown = Nothing
        Me.chkNotInstall.tbImageCheckedMouseHover = Nothing
        Me.chkNotInstall.tbImageCheckedMouseLeave = Nothing
        Me.chkNotInstall.tbImageUnCheckedMouseDown = Nothing
        Me.chkNotInstall.tbImageUnCheckedMouseHover = Nothing
        Me.chkNotInstall.tbImageUnCheckedMouseLeave = Nothing
        Me.chkNotInstall.tbReadOnly = False
        Me.chkNotInstall.tbShadow = False
        Me.chkNotInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.chkNotInstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.chkNotInstall.tbSplit = "1"
        Me.chkNotInstall.tbToolTip = ""
        Me.chkNotInstall.Text = ""
        Me.tipDgvCell.SetToolTip(Me.chkNotInstall, "")
        Me.chkNotInstall.UseVisualStyleBackColor = False
        '
        'tpnlContent
        '
        Me.tpnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tpnlContent.ColumnCount = 3
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tpnlContent.Controls.Add(Me.pnlState, 0, 5)
        Me.tpnlContent.Controls.Add(Me.pnlNoApp, 1, 0)
        Me.tpnlContent.Controls.Add(Me.pnlTop, 0, 0)
        Me.tpnlContent.Controls.Add(Me.pnlContent, 0, 4)
        Me.tpnlContent.Controls.Add(Me.pnlFilter, 0, 2)
        Me.tpnlContent.Controls.Add(Me.pnlLoading, 2, 0)
        Me.tpnlContent.Controls.Add(Me.pnlBottom, 0, 6)
        Me.tpnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpnlContent.Location = New System.Drawing.Point(0, 0)
        Me.tpnlContent.Margin = New System.Windows.Forms.Padding(0)
        Me.tpnlContent.Name = "tpnlContent"
        Me.tpnlContent.RowCount = 7
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tpnlContent.Size = New System.Drawing.Size(1442, 585)
        Me.tpnlContent.TabIndex = 0
        '
        'pnlState
        '
        Me.pnlState.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlState.Controls.Add(Me.btnNeverRemind)
        Me.pnlState.Controls.Add(Me.lblState)
        Me.pnlState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlState.Location = New System.Drawing.Point(0, 525)
        Me.pnlState.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlState.Name = "pnlState"
        Me.pnlState.Size = New System.Drawing.Size(621, 30)
        Me.pnlState.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlState.TabIndex = 9
        Me.pnlState.tbBackgroundImage = Nothing
        Me.pnlState.tbShowWatermark = False
        Me.pnlState.tbSplit = "1"
        Me.pnlState.tbWatermark = Nothing
        Me.pnlState.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlState.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnNeverRemind
        '
        Me.btnNeverRemind.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNeverRemind.BackColor = System.Drawing.Color.Transparent
        Me.btnNeverRemind.BindingForm = Nothing
        Me.btnNeverRemind.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNeverRemind.Location = New System.Drawing.Point(539, 4)
        Me.btnNeverRemind.Name = "btnNeverRemind"
        Me.btnNeverRemind.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNeverRemind.Selectable = True
        Me.btnNeverRemind.Size = New System.Drawing.Size(67, 25)
        Me.btnNeverRemind.TabIndex = 22
        Me.btnNeverRemind.tbAdriftIconWhenHover = False
        Me.btnNeverRemind.tbAutoSize = False
        Me.btnNeverRemind.tbAutoSizeEx = True
        Me.btnNeverRemind.tbBackgroundImage = My.Resources.Resources.btn_4_blue
        Me.btnNeverRemind.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnNeverRemind.tbBadgeNumber = 0
        Me.btnNeverRemind.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNeverRemind.tbEndEllipsis = False
        Me.btnNeverRemind.tbIconHoldPlace = True
        Me.btnNeverRemind.tbIconImage = Nothing
        Me.btnNeverRemind.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNeverRemind.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnNeverRemind.tbIconMore = False
        Me.btnNeverRemind.tbIconMouseDown = Nothing
        Me.btnNeverRemind.tbIconMouseHover = Nothing
        Me.btnNeverRemind.tbIconMouseLeave = Nothing
        Me.btnNeverRemind.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnNeverRemind.tbIconReadOnly = Nothing
        Me.btnNeverRemind.tbImageMouseDown = Nothing
        Me.btnNeverRemind.tbImageMouseHover = Nothing
        Me.btnNeverRemind.tbImageMouseLeave = Nothing
        Me.btnNeverRemind.tbReadOnly = False
        Me.btnNeverRemind.tbShadow = False
        Me.btnNeverRemind.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnNeverRemind.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnNeverRemind.tbShowNew = False
        Me.btnNeverRemind.tbShowToolTipOnButton = False
        Me.btnNeverRemind.tbSplit = "1"
        Me.btnNeverRemind.tbText = ""
        Me.btnNeverRemind.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNeverRemind.tbTextColor = System.Drawing.Color.White
        Me.btnNeverRemind.tbTextColorDisable = System.Drawing.Color.White
        Me.btnNeverRemind.tbTextColorDown = System.Drawing.Color.White
        Me.btnNeverRemind.tbTextColorHover = System.Drawing.Color.White
        Me.btnNeverRemind.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnNeverRemind.tbToolTip = ""
        Me.btnNeverRemind.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNeverRemind.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnNeverRemind.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblState
        '
        Me.lblState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.lblState.Location = New System.Drawing.Point(13, 5)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(474, 21)
        Me.lblState.TabIndex = 0
        Me.lblState.Text = ""
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlNoApp
        '
        Me.pnlNoApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlNoApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlNoApp.Controls.Add(Me.lblImportFile)
        Me.pnlNoApp.Controls.Add(Me.pbImportFiles)
        Me.pnlNoApp.Controls.Add(Me.btnImportFolder)
        Me.pnlNoApp.Controls.Add(Me.btnImportFile)
        Me.pnlNoApp.Controls.Add(Me.btnImportiTunes)
        Me.pnlNoApp.Controls.Add(Me.lblImportFolder)
        Me.pnlNoApp.Controls.Add(Me.lblImportsiTunes)
        Me.pnlNoApp.Controls.Add(Me.pbImportFolder)
        Me.pnlNoApp.Controls.Add(Me.pbImportiTunes)
        Me.pnlNoApp.Controls.Add(Me.lblDescription)
        Me.pnlNoApp.Controls.Add(Me.lblTitle)
        Me.pnlNoApp.Controls.Add(Me.btnSplit)
        Me.pnlNoApp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNoApp.Location = New System.Drawing.Point(621, 0)
        Me.pnlNoApp.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNoApp.Name = "pnlNoApp"
        Me.tpnlContent.SetRowSpan(Me.pnlNoApp, 7)
        Me.pnlNoApp.Size = New System.Drawing.Size(621, 585)
        Me.pnlNoApp.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlNoApp.TabIndex = 5
        Me.pnlNoApp.tbBackgroundImage = Nothing
        Me.pnlNoApp.tbShowWatermark = False
        Me.pnlNoApp.tbSplit = "1"
        Me.pnlNoApp.tbWatermark = Nothing
        Me.pnlNoApp.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlNoApp.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblImportFile
        '
        Me.lblImportFile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblImportFile.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblImportFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblImportFile.Location = New System.Drawing.Point(430, 313)
        Me.lblImportFile.Name = "lblImportFile"
        Me.lblImportFile.Size = New System.Drawing.Size(227, 45)
        Me.lblImportFile.TabIndex = 15
        Me.lblImportFile.Text = "选择文件"
        Me.lblImportFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbImportFiles
        '
        Me.pbImportFiles.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbImportFiles.Image = My.Resources.Resources.app_pic_importfiles
        Me.pbImportFiles.Location = New System.Drawing.Point(504, 226)
        Me.pbImportFiles.Name = "pbImportFiles"
        Me.pbImportFiles.Size = New System.Drawing.Size(78, 78)
        Me.pbImportFiles.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImportFiles.TabIndex = 14
        Me.pbImportFiles.TabStop = False
        '
        'btnImportFolder
        '
        Me.btnImportFolder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImportFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnImportFolder.BindingForm = Nothing
        Me.btnImportFolder.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportFolder.Location = New System.Drawing.Point(245, 364)
        Me.btnImportFolder.Name = "btnImportFolder"
        Me.btnImportFolder.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportFolder.Selectable = True
        Me.btnImportFolder.Size = New System.Drawing.Size(93, 26)
        Me.btnImportFolder.TabIndex = 13
        Me.btnImportFolder.tbAdriftIconWhenHover = False
        Me.btnImportFolder.tbAutoSize = False
        Me.btnImportFolder.tbAutoSizeEx = False
        Me.btnImportFolder.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnImportFolder.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnImportFolder.tbBadgeNumber = 0
        Me.btnImportFolder.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportFolder.tbEndEllipsis = False
        Me.btnImportFolder.tbIconHoldPlace = True
        Me.btnImportFolder.tbIconImage = Nothing
        Me.btnImportFolder.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportFolder.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportFolder.tbIconMore = False
        Me.btnImportFolder.tbIconMouseDown = Nothing
        Me.btnImportFolder.tbIconMouseHover = Nothing
        Me.btnImportFolder.tbIconMouseLeave = Nothing
        Me.btnImportFolder.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnImportFolder.tbIconReadOnly = Nothing
        Me.btnImportFolder.tbImageMouseDown = Nothing
        Me.btnImportFolder.tbImageMouseHover = Nothing
        Me.btnImportFolder.tbImageMouseLeave = Nothing
        Me.btnImportFolder.tbReadOnly = False
        Me.btnImportFolder.tbShadow = False
        Me.btnImportFolder.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportFolder.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportFolder.tbShowNew = False
        Me.btnImportFolder.tbShowToolTipOnButton = False
        Me.btnImportFolder.tbSplit = "1"
        Me.btnImportFolder.tbText = ""
        Me.btnImportFolder.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportFolder.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFolder.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFolder.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFolder.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFolder.tbTextMouseDownPlace = Welmero.Components.TextPlace.Center
        Me.btnImportFolder.tbToolTip = ""
        Me.btnImportFolder.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportFolder.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnImportFolder.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImportFile
        '
        Me.btnImportFile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImportFile.BackColor = System.Drawing.Color.Transparent
        Me.btnImportFile.BindingForm = Nothing
        Me.btnImportFile.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportFile.Location = New System.Drawing.Point(497, 364)
        Me.btnImportFile.Name = "btnImportFile"
        Me.btnImportFile.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportFile.Selectable = True
        Me.btnImportFile.Size = New System.Drawing.Size(93, 26)
        Me.btnImportFile.TabIndex = 12
        Me.btnImportFile.tbAdriftIconWhenHover = False
        Me.btnImportFile.tbAutoSize = False
        Me.btnImportFile.tbAutoSizeEx = False
        Me.btnImportFile.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnImportFile.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnImportFile.tbBadgeNumber = 0
        Me.btnImportFile.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportFile.tbEndEllipsis = False
        Me.btnImportFile.tbIconHoldPlace = True
        Me.btnImportFile.tbIconImage = Nothing
        Me.btnImportFile.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportFile.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportFile.tbIconMore = False
        Me.btnImportFile.tbIconMouseDown = Nothing
        Me.btnImportFile.tbIconMouseHover = Nothing
        Me.btnImportFile.tbIconMouseLeave = Nothing
        Me.btnImportFile.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnImportFile.tbIconReadOnly = Nothing
        Me.btnImportFile.tbImageMouseDown = Nothing
        Me.btnImportFile.tbImageMouseHover = Nothing
        Me.btnImportFile.tbImageMouseLeave = Nothing
        Me.btnImportFile.tbReadOnly = False
        Me.btnImportFile.tbShadow = False
        Me.btnImportFile.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportFile.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportFile.tbShowNew = False
        Me.btnImportFile.tbShowToolTipOnButton = False
        Me.btnImportFile.tbSplit = "1"
        Me.btnImportFile.tbText = "选择文件"
        Me.btnImportFile.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportFile.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFile.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFile.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFile.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportFile.tbTextMouseDownPlace = Welmero.Components.TextPlace.Center
        Me.btnImportFile.tbToolTip = ""
        Me.btnImportFile.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportFile.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnImportFile.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImportiTunes
        '
        Me.btnImportiTunes.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImportiTunes.BackColor = System.Drawing.Color.Transparent
        Me.btnImportiTunes.BindingForm = Nothing
        Me.btnImportiTunes.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportiTunes.Location = New System.Drawing.Point(8, 364)
        Me.btnImportiTunes.Name = "btnImportiTunes"
        Me.btnImportiTunes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportiTunes.Selectable = True
        Me.btnImportiTunes.Size = New System.Drawing.Size(93, 26)
        Me.btnImportiTunes.TabIndex = 11
        Me.btnImportiTunes.tbAdriftIconWhenHover = False
        Me.btnImportiTunes.tbAutoSize = False
        Me.btnImportiTunes.tbAutoSizeEx = False
        Me.btnImportiTunes.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnImportiTunes.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnImportiTunes.tbBadgeNumber = 0
        Me.btnImportiTunes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportiTunes.tbEndEllipsis = False
        Me.btnImportiTunes.tbIconHoldPlace = True
        Me.btnImportiTunes.tbIconImage = Nothing
        Me.btnImportiTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportiTunes.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportiTunes.tbIconMore = False
        Me.btnImportiTunes.tbIconMouseDown = Nothing
        Me.btnImportiTunes.tbIconMouseHover = Nothing
        Me.btnImportiTunes.tbIconMouseLeave = Nothing
        Me.btnImportiTunes.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnImportiTunes.tbIconReadOnly = Nothing
        Me.btnImportiTunes.tbImageMouseDown = Nothing
        Me.btnImportiTunes.tbImageMouseHover = Nothing
        Me.btnImportiTunes.tbImageMouseLeave = Nothing
        Me.btnImportiTunes.tbReadOnly = False
        Me.btnImportiTunes.tbShadow = False
        Me.btnImportiTunes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportiTunes.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportiTunes.tbShowNew = False
        Me.btnImportiTunes.tbShowToolTipOnButton = False
        Me.btnImportiTunes.tbSplit = "1"
        Me.btnImportiTunes.tbText = ""
        Me.btnImportiTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportiTunes.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportiTunes.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportiTunes.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportiTunes.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportiTunes.tbTextMouseDownPlace = Welmero.Components.TextPlace.Center
        Me.btnImportiTunes.tbToolTip = ""
        Me.btnImportiTunes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportiTunes.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnImportiTunes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblImportFolder
        '
        Me.lblImportFolder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblImportFolder.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblImportFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblImportFolder.Location = New System.Drawing.Point(178, 313)
        Me.lblImportFolder.Name = "lblImportFolder"
        Me.lblImportFolder.Size = New System.Drawing.Size(227, 45)
        Me.lblImportFolder.TabIndex = 10
        Me.lblImportFolder.Text = "选择文件夹"
        Me.lblImportFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblImportsiTunes
        '
        Me.lblImportsiTunes.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblImportsiTunes.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblImportsiTunes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblImportsiTunes.Location = New System.Drawing.Point(-59, 313)
        Me.lblImportsiTunes.Name = "lblImportsiTunes"
        Me.lblImportsiTunes.Size = New System.Drawing.Size(227, 45)
        Me.lblImportsiTunes.TabIndex = 9
        Me.lblImportsiTunes.Text = "选择iTunes"
        Me.lblImportsiTunes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbImportFolder
        '
        Me.pbImportFolder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbImportFolder.Image = My.Resources.Resources.app_pic_importfolder
        Me.pbImportFolder.Location = New System.Drawing.Point(252, 226)
        Me.pbImportFolder.Name = "pbImportFolder"
        Me.pbImportFolder.Size = New System.Drawing.Size(78, 78)
        Me.pbImportFolder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImportFolder.TabIndex = 7
        Me.pbImportFolder.TabStop = False
        '
        'pbImportiTunes
        '
        Me.pbImportiTunes.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbImportiTunes.Image = My.Resources.Resources.app_pic_importitunes
        Me.pbImportiTunes.Location = New System.Drawing.Point(15, 226)
        Me.pbImportiTunes.Name = "pbImportiTunes"
        Me.pbImportiTunes.Size = New System.Drawing.Size(78, 78)
        Me.pbImportiTunes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImportiTunes.TabIndex = 6
        Me.pbImportiTunes.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(44, 104)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(556, 23)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.tbAdriftWhenHover = False
        Me.lblDescription.tbAutoEllipsis = False
        Me.lblDescription.tbAutoSize = False
        Me.lblDescription.tbHideImage = False
        Me.lblDescription.tbIconImage = Nothing
        Me.lblDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDescription.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.None
        Me.lblDescription.tbShadow = False
        Me.lblDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblDescription.tbShowNew = False
        Me.lblDescription.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(44, 43)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(527, 46)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.tbAdriftWhenHover = False
        Me.lblTitle.tbAutoEllipsis = False
        Me.lblTitle.tbAutoSize = False
        Me.lblTitle.tbHideImage = False
        Me.lblTitle.tbIconImage = Nothing
        Me.lblTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.None
        Me.lblTitle.tbShadow = False
        Me.lblTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblTitle.tbShowNew = False
        Me.lblTitle.Text = ""
        '
        'btnSplit
        '
        Me.btnSplit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplit.BackColor = System.Drawing.Color.Transparent
        Me.btnSplit.BindingForm = Nothing
        Me.btnSplit.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSplit.Location = New System.Drawing.Point(12, 149)
        Me.btnSplit.Name = "btnSplit"
        Me.btnSplit.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSplit.Selectable = True
        Me.btnSplit.Size = New System.Drawing.Size(596, 2)
        Me.btnSplit.TabIndex = 3
        Me.btnSplit.tbAdriftIconWhenHover = False
        Me.btnSplit.tbAutoSize = False
        Me.btnSplit.tbAutoSizeEx = False
        Me.btnSplit.tbBackgroundImage = My.Resources.Resources.welcome_btn_split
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
        Me.btnSplit.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnSplit.tbIconReadOnly = Nothing
        Me.btnSplit.tbImageMouseDown = Nothing
        Me.btnSplit.tbImageMouseHover = Nothing
        Me.btnSplit.tbImageMouseLeave = Nothing
        Me.btnSplit.tbReadOnly = False
        Me.btnSplit.tbShadow = False
        Me.btnSplit.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSplit.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSplit.tbShowNew = False
        Me.btnSplit.tbShowToolTipOnButton = False
        Me.btnSplit.tbSplit = "1"
        Me.btnSplit.tbText = ""
        Me.btnSplit.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbTextColor = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDown = System.Drawing.Color.White
        Me.btnSplit.tbTextColorHover = System.Drawing.Color.White
        Me.btnSplit.tbTextMouseDownPlace = Welmero.Components.TextPlace.Center
        Me.btnSplit.tbToolTip = ""
        Me.btnSplit.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSplit.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnSplit.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnViewLargeIcon)
        Me.pnlTop.Controls.Add(Me.btnViewList)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnInstall)
        Me.pnlTop.Controls.Add(Me.btnAddApp)
        Me.pnlTop.Controls.Add(Me.btnRepair)
        Me.pnlTop.Controls.Add(Me.pnlWebBrowserTools)
        Me.pnlTop.Controls.Add(Me.pnlLocalWebBrowserTools)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(621, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlTop.TabIndex = 1
        Me.pnlTop.tbBackgroundImage = Nothing
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = "1"
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnViewLargeIcon
        '
        Me.btnViewLargeIcon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewLargeIcon.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnViewLargeIcon.ForeColor_Checked = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnViewLargeIcon.Location = New System.Drawing.Point(412, 6)
        Me.btnViewLargeIcon.Name = "btnViewLargeIcon"
        Me.btnViewLargeIcon.Size = New System.Drawing.Size(26, 21)
        Me.btnViewLargeIcon.TabIndex = 22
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
        Me.btnViewLargeIcon.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.None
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
        Me.btnViewLargeIcon.tbShowNew = False
        Me.btnViewLargeIcon.tbSplit = "1"
        Me.btnViewLargeIcon.tbTag = Nothing
        Me.btnViewLargeIcon.tbToolTip = ""
        Me.btnViewLargeIcon.Text = ""
        Me.btnViewLargeIcon.UseVisualStyleBackColor = True
        '
        'btnViewList
        '
        Me.btnViewList.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewList.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnViewList.ForeColor_Checked = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnViewList.Location = New System.Drawing.Point(387, 6)
        Me.btnViewList.Name = "btnViewList"
        Me.btnViewList.Size = New System.Drawing.Size(26, 21)
        Me.btnViewList.TabIndex = 21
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
        Me.btnViewList.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.None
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
        Me.btnViewList.tbShowNew = False
        Me.btnViewList.tbSplit = "1"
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
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(359, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 20
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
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
        Me.btnRefresh.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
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
        Me.btnRefresh.tbSplit = "1"
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefresh.tbTextMouseDownPlace = Welmero.Components.TextPlace.Center
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.Location = New System.Drawing.Point(452, 5)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Padding = New System.Windows.Forms.Padding(5)
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = "请输入文件名或标题进行搜索"
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowClearAlways = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(160, 23)
        Me.txtSearch.TabIndex = 19
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(172, 5)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.OneState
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
        Me.btnDelete.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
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
        Me.btnDelete.tbSplit = "1"
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.BindingForm = Nothing
        Me.btnInstall.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.Location = New System.Drawing.Point(92, 5)
        Me.btnInstall.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstall.Selectable = True
        Me.btnInstall.Size = New System.Drawing.Size(82, 23)
        Me.btnInstall.TabIndex = 6
        Me.btnInstall.tbAdriftIconWhenHover = False
        Me.btnInstall.tbAutoSize = False
        Me.btnInstall.tbAutoSizeEx = True
        Me.btnInstall.tbBackgroundImage = Nothing
        Me.btnInstall.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnInstall.tbBadgeNumber = 0
        Me.btnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstall.tbEndEllipsis = False
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = Nothing
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnInstall.tbIconMore = False
        Me.btnInstall.tbIconMouseDown = Nothing
        Me.btnInstall.tbIconMouseHover = Nothing
        Me.btnInstall.tbIconMouseLeave = Nothing
        Me.btnInstall.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnInstall.tbIconReadOnly = Nothing
        Me.btnInstall.tbImageMouseDown = Nothing
        Me.btnInstall.tbImageMouseHover = Nothing
        Me.btnInstall.tbImageMouseLeave = Nothing
        Me.btnInstall.tbReadOnly = False
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnInstall.tbShowNew = False
        Me.btnInstall.tbShowToolTipOnButton = False
        Me.btnInstall.tbSplit = "1"
        Me.btnInstall.tbText = "安装"
        Me.btnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnInstall.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnInstall.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnInstall.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnInstall.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnInstall.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddApp
        '
        Me.btnAddApp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddApp.BackColor = System.Drawing.Color.Transparent
        Me.btnAddApp.BindingForm = Nothing
        Me.btnAddApp.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAddApp.Location = New System.Drawing.Point(12, 5)
        Me.btnAddApp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAddApp.Name = "btnAddApp"
        Me.btnAddApp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAddApp.Selectable = True
        Me.btnAddApp.Size = New System.Drawing.Size(103, 23)
        Me.btnAddApp.TabIndex = 5
        Me.btnAddApp.tbAdriftIconWhenHover = False
        Me.btnAddApp.tbAutoSize = False
        Me.btnAddApp.tbAutoSizeEx = True
        Me.btnAddApp.tbBackgroundImage = Nothing
        Me.btnAddApp.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnAddApp.tbBadgeNumber = 0
        Me.btnAddApp.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAddApp.tbEndEllipsis = False
        Me.btnAddApp.tbIconHoldPlace = True
        Me.btnAddApp.tbIconImage = My.Resources.Resources.btn_add_4
        Me.btnAddApp.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddApp.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnAddApp.tbIconMore = True
        Me.btnAddApp.tbIconMouseDown = Nothing
        Me.btnAddApp.tbIconMouseHover = Nothing
        Me.btnAddApp.tbIconMouseLeave = Nothing
        Me.btnAddApp.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnAddApp.tbIconReadOnly = Nothing
        Me.btnAddApp.tbImageMouseDown = Nothing
        Me.btnAddApp.tbImageMouseHover = Nothing
        Me.btnAddApp.tbImageMouseLeave = Nothing
        Me.btnAddApp.tbReadOnly = False
        Me.btnAddApp.tbShadow = False
        Me.btnAddApp.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAddApp.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnAddApp.tbShowNew = False
        Me.btnAddApp.tbShowToolTipOnButton = False
        Me.btnAddApp.tbSplit = "1"
        Me.btnAddApp.tbText = "添加应用"
        Me.btnAddApp.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddApp.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAddApp.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnAddApp.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnAddApp.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnAddApp.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnAddApp.tbToolTip = ""
        Me.btnAddApp.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAddApp.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnAddApp.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRepair
        '
        Me.btnRepair.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRepair.BackColor = System.Drawing.Color.Transparent
        Me.btnRepair.BindingForm = Nothing
        Me.btnRepair.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRepair.Location = New System.Drawing.Point(264, 5)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRepair.Selectable = True
        Me.btnRepair.Size = New System.Drawing.Size(75, 23)
        Me.btnRepair.TabIndex = 23
        Me.btnRepair.tbAdriftIconWhenHover = False
        Me.btnRepair.tbAutoSize = True
        Me.btnRepair.tbAutoSizeEx = True
        Me.btnRepair.tbBackgroundImage = Nothing
        Me.btnRepair.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnRepair.tbBadgeNumber = 0
        Me.btnRepair.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRepair.tbEndEllipsis = False
        Me.btnRepair.tbIconHoldPlace = True
        Me.btnRepair.tbIconImage = My.Resources.Resources.btn_repair_4
        Me.btnRepair.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRepair.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnRepair.tbIconMore = False
        Me.btnRepair.tbIconMouseDown = Nothing
        Me.btnRepair.tbIconMouseHover = Nothing
        Me.btnRepair.tbIconMouseLeave = Nothing
        Me.btnRepair.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnRepair.tbIconReadOnly = Nothing
        Me.btnRepair.tbImageMouseDown = Nothing
        Me.btnRepair.tbImageMouseHover = Nothing
        Me.btnRepair.tbImageMouseLeave = Nothing
        Me.btnRepair.tbReadOnly = False
        Me.btnRepair.tbShadow = False
        Me.btnRepair.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRepair.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRepair.tbShowNew = False
        Me.btnRepair.tbShowToolTipOnButton = False
        Me.btnRepair.tbSplit = "1"
        Me.btnRepair.tbText = "修复"
        Me.btnRepair.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRepair.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRepair.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnRepair.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRepair.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRepair.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnRepair.tbToolTip = ""
        Me.btnRepair.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRepair.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnRepair.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(0, 58)
        Me.pnlContent.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(621, 467)
        Me.pnlContent.TabIndex = 2
        '
        'pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.chkNotInstall)
        Me.pnlFilter.Controls.Add(Me.btnTimeSort)
        Me.pnlFilter.Controls.Add(Me.btnCracked)
        Me.pnlFilter.Controls.Add(Me.btnFilter)
        Me.pnlFilter.Controls.Add(Me.btnAccount)
        Me.pnlFilter.Controls.Add(Me.btnCategory)
        Me.pnlFilter.Controls.Add(Me.btnKind)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilter.Location = New System.Drawing.Point(0, 32)
        Me.pnlFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(621, 26)
        Me.pnlFilter.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlFilter.TabIndex = 4
        Me.pnlFilter.tbBackgroundImage = Nothing
        Me.pnlFilter.tbShowWatermark = False
        Me.pnlFilter.tbSplit = "1"
        Me.pnlFilter.tbWatermark = Nothing
        Me.pnlFilter.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlFilter.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnTimeSort
        '
        Me.btnTimeSort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnTimeSort.BackColor = System.Drawing.Color.Transparent
        Me.btnTimeSort.BindingForm = Nothing
        Me.btnTimeSort.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnTimeSort.Location = New System.Drawing.Point(416, 2)
        Me.btnTimeSort.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTimeSort.Name = "btnTimeSort"
        Me.btnTimeSort.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnTimeSort.Selectable = True
        Me.btnTimeSort.Size = New System.Drawing.Size(83, 21)
        Me.btnTimeSort.TabIndex = 10
        Me.btnTimeSort.tbAdriftIconWhenHover = False
        Me.btnTimeSort.tbAutoSize = False
        Me.btnTimeSort.tbAutoSizeEx = False
        Me.btnTimeSort.tbBackgroundImage = My.Resources.Resources.btn_filter
        Me.btnTimeSort.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnTimeSort.tbBadgeNumber = 0
        Me.btnTimeSort.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnTimeSort.tbEndEllipsis = False
        Me.btnTimeSort.tbIconHoldPlace = True
        Me.btnTimeSort.tbIconImage = My.Resources.Resources.btn_timesort_down
        Me.btnTimeSort.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTimeSort.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnTimeSort.tbIconMore = False
        Me.btnTimeSort.tbIconMouseDown = Nothing
        Me.btnTimeSort.tbIconMouseHover = Nothing
        Me.btnTimeSort.tbIconMouseLeave = Nothing
        Me.btnTimeSort.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnTimeSort.tbIconReadOnly = Nothing
        Me.btnTimeSort.tbImageMouseDown = Nothing
        Me.btnTimeSort.tbImageMouseHover = Nothing
        Me.btnTimeSort.tbImageMouseLeave = Nothing
        Me.btnTimeSort.tbReadOnly = False
        Me.btnTimeSort.tbShadow = False
        Me.btnTimeSort.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnTimeSort.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnTimeSort.tbShowNew = False
        Me.btnTimeSort.tbShowToolTipOnButton = False
        Me.btnTimeSort.tbSplit = "1"
        Me.btnTimeSort.tbText = ""
        Me.btnTimeSort.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTimeSort.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTimeSort.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTimeSort.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTimeSort.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTimeSort.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnTimeSort.tbToolTip = ""
        Me.btnTimeSort.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnTimeSort.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnTimeSort.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFilter
        '
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(75, 23)
        Me.btnFilter.Text = ""
        '
        'btnCracked
        '
        Me.btnCracked.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCracked.BackColor = System.Drawing.Color.Transparent
        Me.btnCracked.BindingForm = Nothing
        Me.btnCracked.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCracked.Location = New System.Drawing.Point(316, 2)
        Me.btnCracked.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCracked.Name = "btnCracked"
        Me.btnCracked.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCracked.Selectable = True
        Me.btnCracked.Size = New System.Drawing.Size(83, 21)
        Me.btnCracked.TabIndex = 9
        Me.btnCracked.tbAdriftIconWhenHover = False
        Me.btnCracked.tbAutoSize = False
        Me.btnCracked.tbAutoSizeEx = False
        Me.btnCracked.tbBackgroundImage = My.Resources.Resources.btn_filter
        Me.btnCracked.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnCracked.tbBadgeNumber = 0
        Me.btnCracked.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCracked.tbEndEllipsis = False
        Me.btnCracked.tbIconHoldPlace = True
        Me.btnCracked.tbIconImage = Nothing
        Me.btnCracked.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCracked.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCracked.tbIconMore = True
        Me.btnCracked.tbIconMouseDown = Nothing
        Me.btnCracked.tbIconMouseHover = Nothing
        Me.btnCracked.tbIconMouseLeave = Nothing
        Me.btnCracked.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnCracked.tbIconReadOnly = Nothing
        Me.btnCracked.tbImageMouseDown = Nothing
        Me.btnCracked.tbImageMouseHover = Nothing
        Me.btnCracked.tbImageMouseLeave = Nothing
        Me.btnCracked.tbReadOnly = False
        Me.btnCracked.tbShadow = False
        Me.btnCracked.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCracked.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCracked.tbShowNew = False
        Me.btnCracked.tbShowToolTipOnButton = False
        Me.btnCracked.tbSplit = "1"
        Me.btnCracked.tbText = ""
        Me.btnCracked.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCracked.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCracked.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCracked.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCracked.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCracked.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnCracked.tbToolTip = ""
        Me.btnCracked.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCracked.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnCracked.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAccount
        '
        Me.btnAccount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAccount.BackColor = System.Drawing.Color.Transparent
        Me.btnAccount.BindingForm = Nothing
        Me.btnAccount.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAccount.Location = New System.Drawing.Point(216, 2)
        Me.btnAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAccount.Name = "btnAccount"
        Me.btnAccount.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAccount.Selectable = True
        Me.btnAccount.Size = New System.Drawing.Size(83, 21)
        Me.btnAccount.TabIndex = 8
        Me.btnAccount.tbAdriftIconWhenHover = False
        Me.btnAccount.tbAutoSize = False
        Me.btnAccount.tbAutoSizeEx = False
        Me.btnAccount.tbBackgroundImage = My.Resources.Resources.btn_filter
        Me.btnAccount.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnAccount.tbBadgeNumber = 0
        Me.btnAccount.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAccount.tbEndEllipsis = False
        Me.btnAccount.tbIconHoldPlace = True
        Me.btnAccount.tbIconImage = Nothing
        Me.btnAccount.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAccount.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAccount.tbIconMore = True
        Me.btnAccount.tbIconMouseDown = Nothing
        Me.btnAccount.tbIconMouseHover = Nothing
        Me.btnAccount.tbIconMouseLeave = Nothing
        Me.btnAccount.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnAccount.tbIconReadOnly = Nothing
        Me.btnAccount.tbImageMouseDown = Nothing
        Me.btnAccount.tbImageMouseHover = Nothing
        Me.btnAccount.tbImageMouseLeave = Nothing
        Me.btnAccount.tbReadOnly = False
        Me.btnAccount.tbShadow = False
        Me.btnAccount.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAccount.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnAccount.tbShowNew = False
        Me.btnAccount.tbShowToolTipOnButton = False
        Me.btnAccount.tbSplit = "1"
        Me.btnAccount.tbText = ""
        Me.btnAccount.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAccount.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccount.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccount.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccount.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccount.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnAccount.tbToolTip = ""
        Me.btnAccount.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAccount.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnAccount.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCategory
        '
        Me.btnCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCategory.BackColor = System.Drawing.Color.Transparent
        Me.btnCategory.BindingForm = Nothing
        Me.btnCategory.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCategory.Location = New System.Drawing.Point(116, 2)
        Me.btnCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCategory.Selectable = True
        Me.btnCategory.Size = New System.Drawing.Size(83, 21)
        Me.btnCategory.TabIndex = 7
        Me.btnCategory.tbAdriftIconWhenHover = False
        Me.btnCategory.tbAutoSize = False
        Me.btnCategory.tbAutoSizeEx = False
        Me.btnCategory.tbBackgroundImage = My.Resources.Resources.btn_filter
        Me.btnCategory.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnCategory.tbBadgeNumber = 0
        Me.btnCategory.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCategory.tbEndEllipsis = False
        Me.btnCategory.tbIconHoldPlace = True
        Me.btnCategory.tbIconImage = Nothing
        Me.btnCategory.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCategory.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCategory.tbIconMore = True
        Me.btnCategory.tbIconMouseDown = Nothing
        Me.btnCategory.tbIconMouseHover = Nothing
        Me.btnCategory.tbIconMouseLeave = Nothing
        Me.btnCategory.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnCategory.tbIconReadOnly = Nothing
        Me.btnCategory.tbImageMouseDown = Nothing
        Me.btnCategory.tbImageMouseHover = Nothing
        Me.btnCategory.tbImageMouseLeave = Nothing
        Me.btnCategory.tbReadOnly = False
        Me.btnCategory.tbShadow = False
        Me.btnCategory.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCategory.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCategory.tbShowNew = False
        Me.btnCategory.tbShowToolTipOnButton = False
        Me.btnCategory.tbSplit = "1"
        Me.btnCategory.tbText = ""
        Me.btnCategory.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCategory.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCategory.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCategory.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCategory.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCategory.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnCategory.tbToolTip = ""
        Me.btnCategory.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCategory.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnCategory.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnKind
        '
        Me.btnKind.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnKind.BackColor = System.Drawing.Color.Transparent
        Me.btnKind.BindingForm = Nothing
        Me.btnKind.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnKind.Location = New System.Drawing.Point(-2, 2)
        Me.btnKind.Name = "btnKind"
        Me.btnKind.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnKind.Selectable = True
        Me.btnKind.Size = New System.Drawing.Size(98, 21)
        Me.btnKind.TabIndex = 3
        Me.btnKind.tbAdriftIconWhenHover = False
        Me.btnKind.tbAutoSize = False
        Me.btnKind.tbAutoSizeEx = False
        Me.btnKind.tbBackgroundImage = My.Resources.Resources.btn_filter
        Me.btnKind.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnKind.tbBadgeNumber = 0
        Me.btnKind.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnKind.tbEndEllipsis = False
        Me.btnKind.tbIconHoldPlace = True
        Me.btnKind.tbIconImage = Nothing
        Me.btnKind.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKind.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnKind.tbIconMore = True
        Me.btnKind.tbIconMouseDown = Nothing
        Me.btnKind.tbIconMouseHover = Nothing
        Me.btnKind.tbIconMouseLeave = Nothing
        Me.btnKind.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Right
        Me.btnKind.tbIconReadOnly = Nothing
        Me.btnKind.tbImageMouseDown = Nothing
        Me.btnKind.tbImageMouseHover = Nothing
        Me.btnKind.tbImageMouseLeave = Nothing
        Me.btnKind.tbReadOnly = False
        Me.btnKind.tbShadow = False
        Me.btnKind.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnKind.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnKind.tbShowNew = False
        Me.btnKind.tbShowToolTipOnButton = False
        Me.btnKind.tbSplit = "1"
        Me.btnKind.tbText = ""
        Me.btnKind.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKind.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnKind.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnKind.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnKind.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnKind.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnKind.tbToolTip = ""
        Me.btnKind.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnKind.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnKind.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(1242, 0)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.tpnlContent.SetRowSpan(Me.pnlLoading, 7)
        Me.pnlLoading.Size = New System.Drawing.Size(200, 585)
        Me.pnlLoading.TabIndex = 6
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(87, 270)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(120, 45)
        Me.lblLoading.TabIndex = 10
        Me.lblLoading.Text = ""
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = My.Resources.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(-6, 245)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 0
        Me.pbLoading.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnMore)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 555)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(621, 30)
        Me.pnlBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlBottom.TabIndex = 10
        Me.pnlBottom.tbBackgroundImage = Nothing
        Me.pnlBottom.tbShowWatermark = False
        Me.pnlBottom.tbSplit = "1"
        Me.pnlBottom.tbWatermark = Nothing
        Me.pnlBottom.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlBottom.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnMore
        '
        Me.btnMore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMore.BackColor = System.Drawing.Color.Transparent
        Me.btnMore.BindingForm = Nothing
        Me.btnMore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMore.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMore.Location = New System.Drawing.Point(249, 0)
        Me.btnMore.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnMore.Selectable = True
        Me.btnMore.Size = New System.Drawing.Size(126, 30)
        Me.btnMore.TabIndex = 8
        Me.btnMore.tbAdriftIconWhenHover = False
        Me.btnMore.tbAutoSize = False
        Me.btnMore.tbAutoSizeEx = True
        Me.btnMore.tbBackgroundImage = Nothing
        Me.btnMore.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnMore.tbBadgeNumber = 0
        Me.btnMore.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMore.tbEndEllipsis = False
        Me.btnMore.tbIconHoldPlace = True
        Me.btnMore.tbIconImage = My.Resources.Resources.btn_more
        Me.btnMore.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMore.tbIconImageState = Welmero.Components.ImageState.TwoState
        Me.btnMore.tbIconMore = False
        Me.btnMore.tbIconMouseDown = Nothing
        Me.btnMore.tbIconMouseHover = Nothing
        Me.btnMore.tbIconMouseLeave = Nothing
        Me.btnMore.tbIconPlaceText = Welmero.Components.ButtonIconPlaceText.Left
        Me.btnMore.tbIconReadOnly = Nothing
        Me.btnMore.tbImageMouseDown = Nothing
        Me.btnMore.tbImageMouseHover = Nothing
        Me.btnMore.tbImageMouseLeave = Nothing
        Me.btnMore.tbReadOnly = False
        Me.btnMore.tbShadow = False
        Me.btnMore.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnMore.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnMore.tbShowNew = False
        Me.btnMore.tbShowToolTipOnButton = False
        Me.btnMore.tbSplit = "1"
        Me.btnMore.tbText = ""
        Me.btnMore.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMore.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMore.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMore.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMore.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnMore.tbTextMouseDownPlace = Welmero.Components.TextPlace.Down
        Me.btnMore.tbToolTip = ""
        Me.btnMore.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnMore.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnMore.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'menuAdd
        '
        Me.menuAdd.AccessibleName = ""
        Me.menuAdd.DropShadowEnabled = False
        Me.menuAdd.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.menuAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddFiles, Me.tsmiAddFolder})
        Me.menuAdd.Items.Add(Me.itunesToolStripMenuItem)
        Me.menuAdd.Name = "menuAdd"
        Me.menuAdd.Size = New System.Drawing.Size(142, 48)
        Me.menuAdd.tbBackColor = System.Drawing.Color.White
        Me.menuAdd.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuAdd.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuAdd.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmiAddFiles
        '
        Me.tsmiAddFiles.Name = "tsmiAddFiles"
        Me.tsmiAddFiles.Size = New System.Drawing.Size(141, 22)
        Me.tsmiAddFiles.Text = ""
        '
        'tsmiAddFolder
        '
        Me.tsmiAddFolder.Name = "tsmiAddFolder"
        Me.tsmiAddFolder.Size = New System.Drawing.Size(141, 22)
        Me.tsmiAddFolder.Text = ""
        '
        'itunesToolStripMenuItem
        '
        Me.itunesToolStripMenuItem.Name = "itunesToolStripMenuItem"
        Me.itunesToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.itunesToolStripMenuItem.Text = ""
        '
        'menuDeviceType
        '
        Me.menuDeviceType.DropShadowEnabled = False
        Me.menuDeviceType.Name = "menuDeviceType"
        Me.menuDeviceType.Size = New System.Drawing.Size(61, 4)
        Me.menuDeviceType.tbBackColor = System.Drawing.Color.White
        Me.menuDeviceType.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuDeviceType.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuDeviceType.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'menuAppleId
        '
        Me.menuAppleId.DropShadowEnabled = False
        Me.menuAppleId.Name = "menuAppleId"
        Me.menuAppleId.Size = New System.Drawing.Size(61, 4)
        Me.menuAppleId.tbBackColor = System.Drawing.Color.White
        Me.menuAppleId.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuAppleId.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuAppleId.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'menuCategory
        '
        Me.menuCategory.DropShadowEnabled = False
        Me.menuCategory.Name = "menuCategory"
        Me.menuCategory.Size = New System.Drawing.Size(61, 4)
        Me.menuCategory.tbBackColor = System.Drawing.Color.White
        Me.menuCategory.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuCategory.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuCategory.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'menuCrackInfo
        '
        Me.menuCrackInfo.DropShadowEnabled = False
        Me.menuCrackInfo.Name = "menuCrackInfo"
        Me.menuCrackInfo.Size = New System.Drawing.Size(61, 4)
        Me.menuCrackInfo.tbBackColor = System.Drawing.Color.White
        Me.menuCrackInfo.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuCrackInfo.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuCrackInfo.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'menuLocalApp
        '
        Me.menuLocalApp.AccessibleName = ""
        Me.menuLocalApp.DropShadowEnabled = False
        Me.menuLocalApp.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.menuLocalApp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowInFile, Me.ToolStripSeparator1, Me.tsmInstall, Me.tsmiAddToFavourite, Me.tsmiRemoveFav, Me.tsmDelete})
        Me.menuLocalApp.Name = "menuLocalApp"
        Me.menuLocalApp.Size = New System.Drawing.Size(146, 120)
        Me.menuLocalApp.tbBackColor = System.Drawing.Color.White
        Me.menuLocalApp.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuLocalApp.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuLocalApp.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmShowInFile
        '
        Me.tsmShowInFile.Name = "tsmShowInFile"
        Me.tsmShowInFile.Size = New System.Drawing.Size(145, 22)
        Me.tsmShowInFile.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(142, 6)
        '
        'tsmInstall
        '
        Me.tsmInstall.Name = "tsmInstall"
        Me.tsmInstall.Size = New System.Drawing.Size(145, 22)
        Me.tsmInstall.Text = ""
        '
        'tsmiAddToFavourite
        '
        Me.tsmiAddToFavourite.Name = "tsmiAddToFavourite"
        Me.tsmiAddToFavourite.Size = New System.Drawing.Size(145, 22)
        Me.tsmiAddToFavourite.Text = ""
        Me.tsmiAddToFavourite.Visible = False
        '
        'tsmiRemoveFav
        '
        Me.tsmiRemoveFav.Name = "tsmiRemoveFav"
        Me.tsmiRemoveFav.Size = New System.Drawing.Size(145, 22)
        Me.tsmiRemoveFav.Text = ""
        Me.tsmiRemoveFav.Visible = False
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.Size = New System.Drawing.Size(145, 22)
        Me.tsmDelete.Text = "彻底删除"
        '
        'bgwGetDeviceApp
        '
        Me.bgwGetDeviceApp.WorkerSupportsCancellation = True
        '
        'frmLocalApp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(1442, 585)
        Me.Controls.Add(Me.tpnlContent)
        Me.Name = "frmLocalApp"
        Me.Text = "frmLocalApp"
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.tpnlContent, 0)
        Me.tpnlContent.ResumeLayout(False)
        Me.pnlState.ResumeLayout(False)
        Me.pnlNoApp.ResumeLayout(False)
        CType(Me.pbImportFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImportFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImportiTunes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.menuAdd.ResumeLayout(False)
        Me.menuLocalApp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
