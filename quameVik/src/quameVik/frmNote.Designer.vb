Namespace quameVik
    Partial Public Class frmNote
        Inherits frmDeviceBase

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNote))
            Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
            Me.pnlGroupInfo = New Welmero.Components.tbPanel()
            Me.chkSelectAll = New Welmero.Components.tbCheckBox()
            Me.pnlProgress = New Welmero.Components.tbPanel()
            Me.pgbProgress = New Welmero.Components.tbControlBar()
            Me.lblCurrentFile = New Welmero.Components.tbLabel()
            Me.btnAbrot = New Welmero.Components.tbButton()
            Me.pnlTop = New Welmero.Components.tbPanel()
            Me.btnAdd = New Welmero.Components.tbButton()
            Me.txtSearch = New Welmero.Components.tbSearch()
            Me.btnExport = New Welmero.Components.tbButton()
            Me.btnDelete = New Welmero.Components.tbButton()
            Me.btnImport = New Welmero.Components.tbButton()
            Me.btnRefresh = New Welmero.Components.tbButton()
            Me.Spliter1 = New Welmero.Components.tbTreeView()
            Me.pnlContainer = New System.Windows.Forms.Panel()
            Me.btnCancel = New Welmero.Components.tbButton()
            Me.btnSave = New Welmero.Components.tbButton()
            Me.lblDateModified = New Welmero.Components.tbLabel()
            Me.lblTitle = New Welmero.Components.tbLabel()
            Me.pnlBolder = New Welmero.Components.tbPanel()
            Me.rtbContent = New Welmero.Components.tbRichTextBox()
            Me.lblFileCount = New Welmero.Components.tbLabel()
            Me.bgwSave = New System.ComponentModel.BackgroundWorker()
            Me.cmsOperate = New Welmero.Components.tbContextMenuStrip(Me.components)
            Me.tsmiAdd = New System.Windows.Forms.ToolStripMenuItem()
            Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
            Me.tss1 = New System.Windows.Forms.ToolStripSeparator()
            Me.tsmiImport = New System.Windows.Forms.ToolStripMenuItem()
            Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
            Me.pnliCloudNotify = New Welmero.Components.tbPanel()
            Me.btnHowToUseNote = New Welmero.Components.tbButton()
            Me.btnHide = New Welmero.Components.tbButton()
            Me.lbliCloudNotify = New System.Windows.Forms.Label()
            Me.piciCloud = New System.Windows.Forms.PictureBox()
            Me.tlpMain.SuspendLayout()
            Me.pnlGroupInfo.SuspendLayout()
            Me.pnlProgress.SuspendLayout()
            Me.pnlTop.SuspendLayout()
            Me.pnlContainer.SuspendLayout()
            Me.pnlBolder.SuspendLayout()
            Me.cmsOperate.SuspendLayout()
            Me.pnliCloudNotify.SuspendLayout()
            CType(Me.piciCloud, System.ComponentModel.ISupportInitialize).BeginInit()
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
            'tlpMain
            '
            Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.tlpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
            Me.tlpMain.ColumnCount = 3
            Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
            Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
            Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.tlpMain.Controls.Add(Me.pnlGroupInfo, 0, 1)
            Me.tlpMain.Controls.Add(Me.pnlProgress, 2, 3)
            Me.tlpMain.Controls.Add(Me.pnlTop, 0, 0)
            Me.tlpMain.Controls.Add(Me.Spliter1, 1, 1)
            Me.tlpMain.Controls.Add(Me.pnlContainer, 2, 1)
            Me.tlpMain.Location = New System.Drawing.Point(2, 32)
            Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
            Me.tlpMain.Name = "tlpMain"
            Me.tlpMain.RowCount = 4
            Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
            Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
            Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
            Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.tlpMain.Size = New System.Drawing.Size(797, 541)
            Me.tlpMain.TabIndex = 27
            '
            'pnlGroupInfo
            '
            Me.pnlGroupInfo.Controls.Add(Me.chkSelectAll)
            Me.pnlGroupInfo.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlGroupInfo.Location = New System.Drawing.Point(0, 32)
            Me.pnlGroupInfo.Margin = New System.Windows.Forms.Padding(0)
            Me.pnlGroupInfo.Name = "pnlGroupInfo"
            Me.pnlGroupInfo.Size = New System.Drawing.Size(210, 28)
            Me.pnlGroupInfo.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
            Me.pnlGroupInfo.TabIndex = 29
            Me.pnlGroupInfo.tbBackgroundImage = My.Resources.Resources.pnl_bg_navigation
            Me.pnlGroupInfo.tbShowWatermark = False
            Me.pnlGroupInfo.tbSplit = ""
            Me.pnlGroupInfo.tbWatermark = Nothing
            Me.pnlGroupInfo.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
            Me.pnlGroupInfo.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            '
            'chkSelectAll
            '
            Me.chkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.chkSelectAll.Appearance = System.Windows.Forms.Appearance.Button
            Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
            Me.chkSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(178, Byte), Integer))
            Me.chkSelectAll.ForeColor_Checked = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(178, Byte), Integer))
            Me.chkSelectAll.Location = New System.Drawing.Point(-1, 4)
            Me.chkSelectAll.Name = "chkSelectAll"
            Me.chkSelectAll.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
            Me.chkSelectAll.Size = New System.Drawing.Size(128, 19)
            Me.chkSelectAll.TabIndex = 19
            Me.chkSelectAll.tbAdriftIconWhenHover = False
            Me.chkSelectAll.tbAutoSize = False
            Me.chkSelectAll.tbAutoSizeEx = True
            Me.chkSelectAll.tbIconChecked = CType(resources.GetObject("chkSelectAll.tbIconChecked"), System.Drawing.Image)
            Me.chkSelectAll.tbIconCheckedMouseDown = Nothing
            Me.chkSelectAll.tbIconCheckedMouseHover = Nothing
            Me.chkSelectAll.tbIconCheckedMouseLeave = Nothing
            Me.chkSelectAll.tbIconCheckedState = Welmero.Components.ImageState.FourState
            Me.chkSelectAll.tbIconHoldPlace = True
            Me.chkSelectAll.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.chkSelectAll.tbIconPlaceText = 1
            Me.chkSelectAll.tbIconUnChecked = CType(resources.GetObject("chkSelectAll.tbIconUnChecked"), System.Drawing.Image)
            Me.chkSelectAll.tbIconUnCheckedMouseDown = Nothing
            Me.chkSelectAll.tbIconUnCheckedMouseHover = Nothing
            Me.chkSelectAll.tbIconUnCheckedMouseLeave = Nothing
            Me.chkSelectAll.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
            Me.chkSelectAll.tbImageBackground = Nothing
            Me.chkSelectAll.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
            Me.chkSelectAll.tbImageCheckedMouseDown = Nothing
            Me.chkSelectAll.tbImageCheckedMouseHover = Nothing
            Me.chkSelectAll.tbImageCheckedMouseLeave = Nothing
            Me.chkSelectAll.tbImageUnCheckedMouseDown = Nothing
            Me.chkSelectAll.tbImageUnCheckedMouseHover = Nothing
            Me.chkSelectAll.tbImageUnCheckedMouseLeave = Nothing
            Me.chkSelectAll.tbReadOnly = False
            Me.chkSelectAll.tbShadow = False
            Me.chkSelectAll.tbShadowColor = System.Drawing.Color.White
            Me.chkSelectAll.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.chkSelectAll.tbSplit = ""
            Me.chkSelectAll.tbToolTip = ""
            Me.chkSelectAll.Text = "                      "
            Me.chkSelectAll.UseVisualStyleBackColor = False
            '
            'pnlProgress
            '
            Me.pnlProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.pnlProgress.Controls.Add(Me.pgbProgress)
            Me.pnlProgress.Controls.Add(Me.lblCurrentFile)
            Me.pnlProgress.Controls.Add(Me.btnAbrot)
            Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlProgress.Location = New System.Drawing.Point(211, 511)
            Me.pnlProgress.Margin = New System.Windows.Forms.Padding(0)
            Me.pnlProgress.Name = "pnlProgress"
            Me.pnlProgress.Size = New System.Drawing.Size(586, 30)
            Me.pnlProgress.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
            Me.pnlProgress.TabIndex = 29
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
            Me.pgbProgress.Font = New System.Drawing.Font("Tahoma", 8.0!)
            Me.pgbProgress.Location = New System.Drawing.Point(453, 10)
            Me.pgbProgress.Name = "pgbProgress"
            Me.pgbProgress.Size = New System.Drawing.Size(100, 11)
            Me.pgbProgress.TabIndex = 15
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
            Me.pgbProgress.tbPlayImage = My.Resources.Resources.app_progress_value
            Me.pgbProgress.tbPlayMax = 100
            Me.pgbProgress.tbPlayMin = 0
            Me.pgbProgress.tbPlayValue = 50
            Me.pgbProgress.tbShowDot = False
            Me.pgbProgress.tbShowText = True
            Me.pgbProgress.tbSplit = "Left"
            Me.pgbProgress.Text = ""
            Me.pgbProgress.Visible = False
            '
            'lblCurrentFile
            '
            Me.lblCurrentFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblCurrentFile.AutoEllipsis = True
            Me.lblCurrentFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.lblCurrentFile.Location = New System.Drawing.Point(13, 5)
            Me.lblCurrentFile.Name = "lblCurrentFile"
            Me.lblCurrentFile.Size = New System.Drawing.Size(418, 21)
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
            Me.lblCurrentFile.Text = "正在导入：2009年05月04日.txt"
            Me.lblCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'btnAbrot
            '
            Me.btnAbrot.Anchor = System.Windows.Forms.AnchorStyles.Right
            Me.btnAbrot.BackColor = System.Drawing.Color.Transparent
            Me.btnAbrot.BindingForm = Nothing
            Me.btnAbrot.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnAbrot.Location = New System.Drawing.Point(560, 8)
            Me.btnAbrot.Name = "btnAbrot"
            Me.btnAbrot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnAbrot.Selectable = True
            Me.btnAbrot.Size = New System.Drawing.Size(15, 15)
            Me.btnAbrot.TabIndex = 12
            Me.btnAbrot.tbAdriftIconWhenHover = False
            Me.btnAbrot.tbAutoSize = False
            Me.btnAbrot.tbAutoSizeEx = True
            Me.btnAbrot.tbBackgroundImage = My.Resources.Resources.btn_abort
            Me.btnAbrot.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnAbrot.tbBadgeNumber = 0
            Me.btnAbrot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnAbrot.tbBadgeNumberVisible = False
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
            Me.btnAbrot.tbSplit = ""
            Me.btnAbrot.tbText = "中止"
            Me.btnAbrot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnAbrot.tbTextColor = System.Drawing.Color.White
            Me.btnAbrot.tbTextColorDisable = System.Drawing.Color.White
            Me.btnAbrot.tbTextColorDown = System.Drawing.Color.White
            Me.btnAbrot.tbTextColorHover = System.Drawing.Color.White
            Me.btnAbrot.tbTextMouseDownPlace = 0
            Me.btnAbrot.tbToolTip = ""
            Me.btnAbrot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnAbrot.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnAbrot.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnAbrot.Visible = False
            '
            'pnlTop
            '
            Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
            Me.tlpMain.SetColumnSpan(Me.pnlTop, 3)
            Me.pnlTop.Controls.Add(Me.btnAdd)
            Me.pnlTop.Controls.Add(Me.txtSearch)
            Me.pnlTop.Controls.Add(Me.btnExport)
            Me.pnlTop.Controls.Add(Me.btnDelete)
            Me.pnlTop.Controls.Add(Me.btnImport)
            Me.pnlTop.Controls.Add(Me.btnRefresh)
            Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlTop.Location = New System.Drawing.Point(0, 0)
            Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
            Me.pnlTop.Name = "pnlTop"
            Me.pnlTop.Size = New System.Drawing.Size(797, 32)
            Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
            Me.pnlTop.TabIndex = 20
            Me.pnlTop.tbBackgroundImage = My.Resources.Resources.pnl_bg_top
            Me.pnlTop.tbShowWatermark = False
            Me.pnlTop.tbSplit = ""
            Me.pnlTop.tbWatermark = Nothing
            Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
            Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            '
            'btnAdd
            '
            Me.btnAdd.BackColor = System.Drawing.Color.Transparent
            Me.btnAdd.BindingForm = Nothing
            Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnAdd.Location = New System.Drawing.Point(8, 6)
            Me.btnAdd.Name = "btnAdd"
            Me.btnAdd.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnAdd.Selectable = True
            Me.btnAdd.Size = New System.Drawing.Size(54, 21)
            Me.btnAdd.TabIndex = 8
            Me.btnAdd.tbAdriftIconWhenHover = False
            Me.btnAdd.tbAutoSize = False
            Me.btnAdd.tbAutoSizeEx = True
            Me.btnAdd.tbBackgroundImage = Nothing
            Me.btnAdd.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnAdd.tbBadgeNumber = 0
            Me.btnAdd.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnAdd.tbEndEllipsis = False
            Me.btnAdd.tbIconHoldPlace = True
            Me.btnAdd.tbIconImage = My.Resources.Resources.btn_addnote_4
            Me.btnAdd.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnAdd.tbIconImageState = Welmero.Components.ImageState.FourState
            Me.btnAdd.tbIconMore = False
            Me.btnAdd.tbIconMouseDown = Nothing
            Me.btnAdd.tbIconMouseHover = Nothing
            Me.btnAdd.tbIconMouseLeave = Nothing
            Me.btnAdd.tbIconPlaceText = 2
            Me.btnAdd.tbIconReadOnly = Nothing
            Me.btnAdd.tbImageMouseDown = Nothing
            Me.btnAdd.tbImageMouseHover = Nothing
            Me.btnAdd.tbImageMouseLeave = Nothing
            Me.btnAdd.tbReadOnly = False
            Me.btnAdd.tbShadow = False
            Me.btnAdd.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.btnAdd.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnAdd.tbShowToolTipOnButton = False
            Me.btnAdd.tbSplit = ""
            Me.btnAdd.tbText = "新 增"
            Me.btnAdd.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnAdd.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.btnAdd.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
            Me.btnAdd.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnAdd.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnAdd.tbTextMouseDownPlace = 2
            Me.btnAdd.tbToolTip = ""
            Me.btnAdd.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnAdd.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnAdd.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'txtSearch
            '
            Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
            Me.txtSearch.BackColor = System.Drawing.Color.Transparent
            Me.txtSearch.Location = New System.Drawing.Point(623, 5)
            Me.txtSearch.MaxLength = 32767
            Me.txtSearch.Name = "txtSearch"
            Me.txtSearch.Padding = New System.Windows.Forms.Padding(5)
            Me.txtSearch.ReadOnly = False
            Me.txtSearch.SearchText = ""
            Me.txtSearch.SearchTipText = "搜索"
            Me.txtSearch.ShowClear = True
            Me.txtSearch.ShowMore = False
            Me.txtSearch.ShowSearch = True
            Me.txtSearch.Size = New System.Drawing.Size(163, 23)
            Me.txtSearch.TabIndex = 7
            Me.txtSearch.Timer = True
            Me.txtSearch.TimerInterval = 0.5R
            '
            'btnExport
            '
            Me.btnExport.BackColor = System.Drawing.Color.Transparent
            Me.btnExport.BindingForm = Nothing
            Me.btnExport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnExport.Location = New System.Drawing.Point(235, 6)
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
            Me.btnExport.tbSplit = ""
            Me.btnExport.tbText = "导出选择"
            Me.btnExport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnExport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.btnExport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
            Me.btnExport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnExport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnExport.tbTextMouseDownPlace = 2
            Me.btnExport.tbToolTip = ""
            Me.btnExport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnExport.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnExport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnDelete
            '
            Me.btnDelete.BackColor = System.Drawing.Color.Transparent
            Me.btnDelete.BindingForm = Nothing
            Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnDelete.Location = New System.Drawing.Point(68, 6)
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
            Me.btnDelete.tbSplit = ""
            Me.btnDelete.tbText = "删除选择"
            Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.btnDelete.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
            Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnDelete.tbTextMouseDownPlace = 2
            Me.btnDelete.tbToolTip = ""
            Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnDelete.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnImport
            '
            Me.btnImport.BackColor = System.Drawing.Color.Transparent
            Me.btnImport.BindingForm = Nothing
            Me.btnImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnImport.Location = New System.Drawing.Point(149, 6)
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
            Me.btnImport.tbShowToolTipOnButton = False
            Me.btnImport.tbSplit = ""
            Me.btnImport.tbText = "导入本地便笺"
            Me.btnImport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnImport.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.btnImport.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
            Me.btnImport.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnImport.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnImport.tbTextMouseDownPlace = 2
            Me.btnImport.tbToolTip = ""
            Me.btnImport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnImport.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnImport.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnRefresh
            '
            Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
            Me.btnRefresh.BindingForm = Nothing
            Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnRefresh.Location = New System.Drawing.Point(599, 8)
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
            Me.btnRefresh.tbBadgeNumberVisible = False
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
            Me.btnRefresh.tbSplit = ""
            Me.btnRefresh.tbText = ""
            Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnRefresh.tbTextColor = System.Drawing.Color.Black
            Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
            Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
            Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
            Me.btnRefresh.tbTextMouseDownPlace = 0
            Me.btnRefresh.tbToolTip = ""
            Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'Spliter1
            '
            Me.Spliter1.AutoScroll = True
            Me.Spliter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(245, Byte), Integer))
            Me.Spliter1.Cursor = System.Windows.Forms.Cursors.Default
            Me.Spliter1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Spliter1.ImageList = Nothing
            Me.Spliter1.Indent = 19
            Me.Spliter1.Location = New System.Drawing.Point(210, 32)
            Me.Spliter1.Margin = New System.Windows.Forms.Padding(0)
            Me.Spliter1.Name = "Spliter1"
            Me.Spliter1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
            Me.Spliter1.PathSeparator = "\"
            Me.tlpMain.SetRowSpan(Me.Spliter1, 3)
            Me.Spliter1.SelectedNode = Nothing
            Me.Spliter1.Size = New System.Drawing.Size(1, 509)
            Me.Spliter1.TabIndex = 22
            Me.Spliter1.tbAutoScroll = True
            Me.Spliter1.tbBackgroundImage = Nothing
            Me.Spliter1.tbSplit = "Left"
            Me.Spliter1.WrapContents = False
            '
            'pnlContainer
            '
            Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
            Me.pnlContainer.Controls.Add(Me.btnCancel)
            Me.pnlContainer.Controls.Add(Me.btnSave)
            Me.pnlContainer.Controls.Add(Me.lblDateModified)
            Me.pnlContainer.Controls.Add(Me.lblTitle)
            Me.pnlContainer.Controls.Add(Me.pnlBolder)
            Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlContainer.Location = New System.Drawing.Point(211, 32)
            Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
            Me.pnlContainer.Name = "pnlContainer"
            Me.tlpMain.SetRowSpan(Me.pnlContainer, 2)
            Me.pnlContainer.Size = New System.Drawing.Size(586, 479)
            Me.pnlContainer.TabIndex = 28
            '
            'btnCancel
            '
            Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnCancel.BackColor = System.Drawing.Color.Transparent
            Me.btnCancel.BindingForm = Nothing
            Me.btnCancel.Enabled = False
            Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnCancel.Location = New System.Drawing.Point(402, 448)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnCancel.Selectable = True
            Me.btnCancel.Size = New System.Drawing.Size(70, 24)
            Me.btnCancel.TabIndex = 16
            Me.btnCancel.tbAdriftIconWhenHover = False
            Me.btnCancel.tbAutoSize = False
            Me.btnCancel.tbAutoSizeEx = False
            Me.btnCancel.tbBackgroundImage = My.Resources.Resources.btn_4_white
            Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnCancel.tbBadgeNumber = 0
            Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnCancel.tbEndEllipsis = False
            Me.btnCancel.tbIconHoldPlace = True
            Me.btnCancel.tbIconImage = Nothing
            Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.FourState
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
            Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.btnCancel.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnCancel.tbShowToolTipOnButton = False
            Me.btnCancel.tbSplit = ""
            Me.btnCancel.tbText = "取消"
            Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
            Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
            Me.btnCancel.tbTextMouseDownPlace = 0
            Me.btnCancel.tbToolTip = ""
            Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'btnSave
            '
            Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnSave.BackColor = System.Drawing.Color.Transparent
            Me.btnSave.BindingForm = Nothing
            Me.btnSave.Enabled = False
            Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnSave.Location = New System.Drawing.Point(493, 448)
            Me.btnSave.Name = "btnSave"
            Me.btnSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnSave.Selectable = True
            Me.btnSave.Size = New System.Drawing.Size(70, 24)
            Me.btnSave.TabIndex = 9
            Me.btnSave.tbAdriftIconWhenHover = False
            Me.btnSave.tbAutoSize = False
            Me.btnSave.tbAutoSizeEx = False
            Me.btnSave.tbBackgroundImage = My.Resources.Resources.btn_4_blue
            Me.btnSave.tbBackgroundImageState = Welmero.Components.ImageState.FourState
            Me.btnSave.tbBadgeNumber = 0
            Me.btnSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnSave.tbBadgeNumberVisible = False
            Me.btnSave.tbIconHoldPlace = True
            Me.btnSave.tbIconImage = Nothing
            Me.btnSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnSave.tbIconImageState = Welmero.Components.ImageState.FourState
            Me.btnSave.tbIconMore = False
            Me.btnSave.tbIconMouseDown = Nothing
            Me.btnSave.tbIconMouseHover = Nothing
            Me.btnSave.tbIconMouseLeave = Nothing
            Me.btnSave.tbIconPlaceText = 2
            Me.btnSave.tbIconReadOnly = Nothing
            Me.btnSave.tbImageMouseDown = Nothing
            Me.btnSave.tbImageMouseHover = Nothing
            Me.btnSave.tbImageMouseLeave = Nothing
            Me.btnSave.tbReadOnly = False
            Me.btnSave.tbShadow = False
            Me.btnSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.btnSave.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnSave.tbShowToolTipOnButton = False
            Me.btnSave.tbSplit = ""
            Me.btnSave.tbText = "保存"
            Me.btnSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnSave.tbTextColor = System.Drawing.Color.White
            Me.btnSave.tbTextColorDisable = System.Drawing.Color.White
            Me.btnSave.tbTextColorDown = System.Drawing.Color.White
            Me.btnSave.tbTextColorHover = System.Drawing.Color.White
            Me.btnSave.tbTextMouseDownPlace = 0
            Me.btnSave.tbToolTip = ""
            Me.btnSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnSave.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnSave.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'lblDateModified
            '
            Me.lblDateModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblDateModified.AutoEllipsis = True
            Me.lblDateModified.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.lblDateModified.Location = New System.Drawing.Point(344, 16)
            Me.lblDateModified.Name = "lblDateModified"
            Me.lblDateModified.Size = New System.Drawing.Size(231, 21)
            Me.lblDateModified.TabIndex = 15
            Me.lblDateModified.tbAdriftWhenHover = False
            Me.lblDateModified.tbAutoEllipsis = True
            Me.lblDateModified.tbAutoSize = False
            Me.lblDateModified.tbHideImage = False
            Me.lblDateModified.tbIconImage = Nothing
            Me.lblDateModified.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblDateModified.tbIconPlaceText = 5
            Me.lblDateModified.tbShadow = False
            Me.lblDateModified.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.lblDateModified.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblDateModified.tbShowScrolling = False
            Me.lblDateModified.Text = "2012年07月06日 15:30"
            Me.lblDateModified.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'lblTitle
            '
            Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblTitle.AutoEllipsis = True
            Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.lblTitle.Location = New System.Drawing.Point(11, 16)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(291, 21)
            Me.lblTitle.TabIndex = 14
            Me.lblTitle.tbAdriftWhenHover = False
            Me.lblTitle.tbAutoEllipsis = True
            Me.lblTitle.tbAutoSize = False
            Me.lblTitle.tbHideImage = False
            Me.lblTitle.tbIconImage = Nothing
            Me.lblTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lblTitle.tbIconPlaceText = 5
            Me.lblTitle.tbShadow = False
            Me.lblTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.lblTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.lblTitle.tbShowScrolling = False
            Me.lblTitle.Text = "便笺"
            Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'pnlBolder
            '
            Me.pnlBolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.pnlBolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(216, Byte), Integer))
            Me.pnlBolder.Controls.Add(Me.rtbContent)
            Me.pnlBolder.Location = New System.Drawing.Point(11, 50)
            Me.pnlBolder.Name = "pnlBolder"
            Me.pnlBolder.Size = New System.Drawing.Size(564, 392)
            Me.pnlBolder.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
            Me.pnlBolder.TabIndex = 1
            Me.pnlBolder.tbBackgroundImage = Nothing
            Me.pnlBolder.tbShowWatermark = False
            Me.pnlBolder.tbSplit = ""
            Me.pnlBolder.tbWatermark = Nothing
            Me.pnlBolder.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
            Me.pnlBolder.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            '
            'rtbContent
            '
            Me.rtbContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.rtbContent.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.rtbContent.Location = New System.Drawing.Point(1, 1)
            Me.rtbContent.Name = "rtbContent"
            Me.rtbContent.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
            Me.rtbContent.Size = New System.Drawing.Size(562, 390)
            Me.rtbContent.TabIndex = 0
            Me.rtbContent.Text = ""
            '
            'lblFileCount
            '
            Me.lblFileCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblFileCount.BackColor = System.Drawing.Color.Transparent
            Me.lblFileCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
            Me.lblFileCount.Location = New System.Drawing.Point(8, 578)
            Me.lblFileCount.Name = "lblFileCount"
            Me.lblFileCount.Size = New System.Drawing.Size(784, 18)
            Me.lblFileCount.TabIndex = 28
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
            'bgwSave
            '
            Me.bgwSave.WorkerSupportsCancellation = True
            '
            'cmsOperate
            '
            Me.cmsOperate.DropShadowEnabled = False
            Me.cmsOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAdd, Me.tsmiDelete, Me.tss1, Me.tsmiImport, Me.tsmiExport})
            Me.cmsOperate.Name = "cmsOperate"
            Me.cmsOperate.Size = New System.Drawing.Size(137, 98)
            Me.cmsOperate.tbBackColor = System.Drawing.Color.White
            Me.cmsOperate.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
            Me.cmsOperate.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
            Me.cmsOperate.tbSelectedItemForeColor = System.Drawing.Color.White
            '
            'tsmiAdd
            '
            Me.tsmiAdd.Name = "tsmiAdd"
            Me.tsmiAdd.Size = New System.Drawing.Size(136, 22)
            Me.tsmiAdd.Text = "新增"
            '
            'tsmiDelete
            '
            Me.tsmiDelete.Name = "tsmiDelete"
            Me.tsmiDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
            Me.tsmiDelete.Size = New System.Drawing.Size(136, 22)
            Me.tsmiDelete.Text = "删除选择"
            '
            'tss1
            '
            Me.tss1.Name = "tss1"
            Me.tss1.Size = New System.Drawing.Size(133, 6)
            '
            'tsmiImport
            '
            Me.tsmiImport.Name = "tsmiImport"
            Me.tsmiImport.Size = New System.Drawing.Size(136, 22)
            Me.tsmiImport.Text = "导入本地便笺"
            '
            'tsmiExport
            '
            Me.tsmiExport.Name = "tsmiExport"
            Me.tsmiExport.Size = New System.Drawing.Size(136, 22)
            Me.tsmiExport.Text = "导出选择"
            '
            'pnliCloudNotify
            '
            Me.pnliCloudNotify.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.pnliCloudNotify.Controls.Add(Me.btnHowToUseNote)
            Me.pnliCloudNotify.Controls.Add(Me.btnHide)
            Me.pnliCloudNotify.Controls.Add(Me.lbliCloudNotify)
            Me.pnliCloudNotify.Controls.Add(Me.piciCloud)
            Me.pnliCloudNotify.Location = New System.Drawing.Point(1, 269)
            Me.pnliCloudNotify.Name = "pnliCloudNotify"
            Me.pnliCloudNotify.Size = New System.Drawing.Size(798, 62)
            Me.pnliCloudNotify.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
            Me.pnliCloudNotify.TabIndex = 33
            Me.pnliCloudNotify.tbBackgroundImage = My.Resources.Resources.notify_bg
            Me.pnliCloudNotify.tbShowWatermark = False
            Me.pnliCloudNotify.tbSplit = ""
            Me.pnliCloudNotify.tbWatermark = Nothing
            Me.pnliCloudNotify.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
            Me.pnliCloudNotify.tbWatermarkLocation = New System.Drawing.Point(0, 0)
            '
            'btnHowToUseNote
            '
            Me.btnHowToUseNote.BackColor = System.Drawing.Color.Transparent
            Me.btnHowToUseNote.BindingForm = Nothing
            Me.btnHowToUseNote.Cursor = System.Windows.Forms.Cursors.Hand
            Me.btnHowToUseNote.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnHowToUseNote.Location = New System.Drawing.Point(466, 25)
            Me.btnHowToUseNote.Name = "btnHowToUseNote"
            Me.btnHowToUseNote.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnHowToUseNote.Selectable = True
            Me.btnHowToUseNote.Size = New System.Drawing.Size(12, 12)
            Me.btnHowToUseNote.TabIndex = 22
            Me.btnHowToUseNote.tbAdriftIconWhenHover = False
            Me.btnHowToUseNote.tbAutoSize = False
            Me.btnHowToUseNote.tbAutoSizeEx = False
            Me.btnHowToUseNote.tbBackgroundImage = My.Resources.Resources.btn_help
            Me.btnHowToUseNote.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnHowToUseNote.tbBadgeNumber = 0
            Me.btnHowToUseNote.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnHowToUseNote.tbEndEllipsis = False
            Me.btnHowToUseNote.tbIconHoldPlace = True
            Me.btnHowToUseNote.tbIconImage = Nothing
            Me.btnHowToUseNote.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnHowToUseNote.tbIconImageState = Welmero.Components.ImageState.OneState
            Me.btnHowToUseNote.tbIconMore = False
            Me.btnHowToUseNote.tbIconMouseDown = Nothing
            Me.btnHowToUseNote.tbIconMouseHover = Nothing
            Me.btnHowToUseNote.tbIconMouseLeave = Nothing
            Me.btnHowToUseNote.tbIconPlaceText = 2
            Me.btnHowToUseNote.tbIconReadOnly = Nothing
            Me.btnHowToUseNote.tbImageMouseDown = Nothing
            Me.btnHowToUseNote.tbImageMouseHover = Nothing
            Me.btnHowToUseNote.tbImageMouseLeave = Nothing
            Me.btnHowToUseNote.tbReadOnly = False
            Me.btnHowToUseNote.tbShadow = False
            Me.btnHowToUseNote.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.btnHowToUseNote.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnHowToUseNote.tbShowToolTipOnButton = False
            Me.btnHowToUseNote.tbSplit = ""
            Me.btnHowToUseNote.tbText = ""
            Me.btnHowToUseNote.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnHowToUseNote.tbTextColor = System.Drawing.Color.White
            Me.btnHowToUseNote.tbTextColorDisable = System.Drawing.Color.White
            Me.btnHowToUseNote.tbTextColorDown = System.Drawing.Color.White
            Me.btnHowToUseNote.tbTextColorHover = System.Drawing.Color.White
            Me.btnHowToUseNote.tbTextMouseDownPlace = 2
            Me.btnHowToUseNote.tbToolTip = ""
            Me.btnHowToUseNote.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnHowToUseNote.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnHowToUseNote.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnHowToUseNote.Visible = False
            '
            'btnHide
            '
            Me.btnHide.Anchor = System.Windows.Forms.AnchorStyles.Right
            Me.btnHide.BackColor = System.Drawing.Color.Transparent
            Me.btnHide.BindingForm = Nothing
            Me.btnHide.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnHide.Location = New System.Drawing.Point(707, 17)
            Me.btnHide.Name = "btnHide"
            Me.btnHide.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
            Me.btnHide.Selectable = True
            Me.btnHide.Size = New System.Drawing.Size(67, 29)
            Me.btnHide.TabIndex = 21
            Me.btnHide.tbAdriftIconWhenHover = False
            Me.btnHide.tbAutoSize = False
            Me.btnHide.tbAutoSizeEx = True
            Me.btnHide.tbBackgroundImage = My.Resources.Resources.btn_hide
            Me.btnHide.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
            Me.btnHide.tbBadgeNumber = 0
            Me.btnHide.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
            Me.btnHide.tbEndEllipsis = False
            Me.btnHide.tbIconHoldPlace = True
            Me.btnHide.tbIconImage = Nothing
            Me.btnHide.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnHide.tbIconImageState = Welmero.Components.ImageState.FourState
            Me.btnHide.tbIconMore = False
            Me.btnHide.tbIconMouseDown = Nothing
            Me.btnHide.tbIconMouseHover = Nothing
            Me.btnHide.tbIconMouseLeave = Nothing
            Me.btnHide.tbIconPlaceText = 2
            Me.btnHide.tbIconReadOnly = Nothing
            Me.btnHide.tbImageMouseDown = Nothing
            Me.btnHide.tbImageMouseHover = Nothing
            Me.btnHide.tbImageMouseLeave = Nothing
            Me.btnHide.tbReadOnly = False
            Me.btnHide.tbShadow = False
            Me.btnHide.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
            Me.btnHide.tbShadowOffset = New System.Drawing.Point(1, 1)
            Me.btnHide.tbShowToolTipOnButton = False
            Me.btnHide.tbSplit = ""
            Me.btnHide.tbText = "隐藏"
            Me.btnHide.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.btnHide.tbTextColor = System.Drawing.Color.White
            Me.btnHide.tbTextColorDisable = System.Drawing.Color.White
            Me.btnHide.tbTextColorDown = System.Drawing.Color.White
            Me.btnHide.tbTextColorHover = System.Drawing.Color.White
            Me.btnHide.tbTextMouseDownPlace = 2
            Me.btnHide.tbToolTip = ""
            Me.btnHide.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
            Me.btnHide.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
            Me.btnHide.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'lbliCloudNotify
            '
            Me.lbliCloudNotify.AutoSize = True
            Me.lbliCloudNotify.BackColor = System.Drawing.Color.Transparent
            Me.lbliCloudNotify.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.lbliCloudNotify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(3, Byte), Integer))
            Me.lbliCloudNotify.Location = New System.Drawing.Point(81, 25)
            Me.lbliCloudNotify.Name = "lbliCloudNotify"
            Me.lbliCloudNotify.Size = New System.Drawing.Size(377, 12)
            Me.lbliCloudNotify.TabIndex = 20
            Me.lbliCloudNotify.Text = "最新版的手机已支持同步【便笺】里的信息，请右击选择菜单"
            '
            'piciCloud
            '
            Me.piciCloud.BackColor = System.Drawing.Color.Transparent
            Me.piciCloud.BackgroundImage = My.Resources.Resources.icon_bulb_off
            Me.piciCloud.Location = New System.Drawing.Point(28, 14)
            Me.piciCloud.Name = "piciCloud"
            Me.piciCloud.Size = New System.Drawing.Size(34, 34)
            Me.piciCloud.TabIndex = 19
            Me.piciCloud.TabStop = False
            '
            'frmNote
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CanbeMove = False
            Me.ClientSize = New System.Drawing.Size(800, 600)
            Me.Controls.Add(Me.pnliCloudNotify)
            Me.Controls.Add(Me.tlpMain)
            Me.Controls.Add(Me.lblFileCount)
            Me.Name = "frmNote"
            Me.tbShowTitleOnForm = True
            Me.Text = "便笺管理"
            Me.Controls.SetChildIndex(Me.lblFileCount, 0)
            Me.Controls.SetChildIndex(Me.tlpMain, 0)
            Me.Controls.SetChildIndex(Me.btn_minimize, 0)
            Me.Controls.SetChildIndex(Me.btn_normal, 0)
            Me.Controls.SetChildIndex(Me.btn_close, 0)
            Me.Controls.SetChildIndex(Me.pnliCloudNotify, 0)
            Me.tlpMain.ResumeLayout(False)
            Me.pnlGroupInfo.ResumeLayout(False)
            Me.pnlProgress.ResumeLayout(False)
            Me.pnlTop.ResumeLayout(False)
            Me.pnlContainer.ResumeLayout(False)
            Me.pnlBolder.ResumeLayout(False)
            Me.cmsOperate.ResumeLayout(False)
            Me.pnliCloudNotify.ResumeLayout(False)
            Me.pnliCloudNotify.PerformLayout()
            CType(Me.piciCloud, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
    End Class
End Namespace
