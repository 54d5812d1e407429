Namespace Welmero.AppUnion
Partial Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IApplication

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.tlMainPanel = New System.Windows.Forms.TableLayoutPanel
        Me.pnlFormContainer = New Welmero.Components.tbPanel
        Me.picPanelSplit = New Welmero.Components.tbPictureBox
        Me.pnlLeft = New Welmero.Components.tbPanel
        Me.tvwMain = New Welmero.Components.tbTreeView
        Me.btn_close = New Welmero.Components.tbButton
        Me.btn_normal = New Welmero.Components.tbButton
        Me.btn_minimize = New Welmero.Components.tbButton
        Me.lblStatus = New Welmero.Components.tbLabel
        Me.lblHelp = New System.Windows.Forms.LinkLabel
        Me.lblAboutUs = New System.Windows.Forms.LinkLabel
        Me.lblWelmeRoBBS = New System.Windows.Forms.LinkLabel
        Me.lblWelmeRoWeiBo = New System.Windows.Forms.LinkLabel
        Me.picSina = New System.Windows.Forms.PictureBox
        Me.llblWeiBo = New System.Windows.Forms.LinkLabel
        Me.tbLogin = New Welmero.Components.tbLoginControl
        Me.mNotefyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCheckUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tss1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.tss4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSelectLang = New System.Windows.Forms.ToolStripMenuItem
        Me.tss2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNext = New System.Windows.Forms.ToolStripMenuItem
        Me.tss3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExist = New System.Windows.Forms.ToolStripMenuItem
        Me.bgwCheckUpdate = New System.ComponentModel.BackgroundWorker
        Me.bgwSendData = New System.ComponentModel.BackgroundWorker
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.picBBS = New System.Windows.Forms.PictureBox
        Me.picTopSplit = New System.Windows.Forms.PictureBox
        Me.tbPlayer = New Welmero.Components.tbMusicPlayer
        Me.weatherMain = New Welmero.Components.tbMiniWeather
        Me.btn_NormalToMini = New Welmero.Components.tbButton
        Me.tmrUpgrade = New System.Windows.Forms.Timer(Me.components)
        Me.bgwAnalyseAppSite = New System.ComponentModel.BackgroundWorker
        Me.bgwSendDeviceData = New System.ComponentModel.BackgroundWorker
        Me.tlMainPanel.SuspendLayout()
        CType(Me.picPanelSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLeft.SuspendLayout()
        CType(Me.picSina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mMenu.SuspendLayout()
        CType(Me.picBBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTopSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlMainPanel
        '
        Me.tlMainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlMainPanel.BackColor = System.Drawing.Color.Transparent
        Me.tlMainPanel.ColumnCount = 3
        Me.tlMainPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlMainPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlMainPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlMainPanel.Controls.Add(Me.pnlFormContainer, 2, 0)
        Me.tlMainPanel.Controls.Add(Me.picPanelSplit, 1, 0)
        Me.tlMainPanel.Controls.Add(Me.pnlLeft, 0, 0)
        Me.tlMainPanel.Location = New System.Drawing.Point(1, 101)
        Me.tlMainPanel.Name = "tlMainPanel"
        Me.tlMainPanel.RowCount = 1
        Me.tlMainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlMainPanel.Size = New System.Drawing.Size(1022, 634)
        Me.tlMainPanel.TabIndex = 0
        '
        'pnlFormContainer
        '
        Me.pnlFormContainer.BackColor = System.Drawing.Color.White
        Me.pnlFormContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormContainer.Location = New System.Drawing.Point(201, 0)
        Me.pnlFormContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFormContainer.Name = "pnlFormContainer"
        Me.pnlFormContainer.Size = New System.Drawing.Size(821, 634)
        Me.pnlFormContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.ChildControl
        Me.pnlFormContainer.TabIndex = 0
        Me.pnlFormContainer.tbBackgroundImage = Nothing
        Me.pnlFormContainer.tbShowWatermark = False
        Me.pnlFormContainer.tbSplit = Nothing
        Me.pnlFormContainer.tbWatermark = Nothing
        Me.pnlFormContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlFormContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'picPanelSplit
        '
        Me.picPanelSplit.BackColor = System.Drawing.Color.White
        Me.picPanelSplit.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.picPanelSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPanelSplit.Location = New System.Drawing.Point(200, 0)
        Me.picPanelSplit.Margin = New System.Windows.Forms.Padding(0)
        Me.picPanelSplit.Name = "picPanelSplit"
        Me.picPanelSplit.Size = New System.Drawing.Size(1, 634)
        Me.picPanelSplit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPanelSplit.TabIndex = 2
        Me.picPanelSplit.TabStop = False
        Me.picPanelSplit.Visible = False
        Me.picPanelSplit.Image = Global.My.Resources.Resources.pnl_split
        Me.picPanelSplit.tbSplit = Nothing
        '
        'pnlLeft
        '
        Me.pnlLeft.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLeft.Controls.Add(Me.tvwMain)
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(200, 634)
        Me.pnlLeft.SizeMode = Welmero.Components.tbPanel.tbSizeMode.ChildControl
        Me.pnlLeft.TabIndex = 3
        Me.pnlLeft.tbBackgroundImage = Nothing
        Me.pnlLeft.tbShowWatermark = False
        Me.pnlLeft.tbSplit = Nothing
        Me.pnlLeft.tbWatermark = Nothing
        Me.pnlLeft.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlLeft.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'tvwMain
        '
        Me.tvwMain.AutoScroll = True
        Me.tvwMain.BackColor = System.Drawing.Color.Transparent
        Me.tvwMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwMain.ImageList = Nothing
        Me.tvwMain.Indent = 13
        Me.tvwMain.Location = New System.Drawing.Point(0, 0)
        Me.tvwMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tvwMain.Name = "tvwMain"
        Me.tvwMain.PathSeparator = ">"
        Me.tvwMain.SelectedNode = Nothing
        Me.tvwMain.Size = New System.Drawing.Size(200, 634)
        Me.tvwMain.TabIndex = 1
        Me.tvwMain.TabStop = True
        Me.tvwMain.tbImage = CType(resources.GetObject("tvwMain.tbImage"), System.Drawing.Image)
        Me.tvwMain.tbSplit = Nothing
        Me.tvwMain.Visible = False
        '
        'btn_close
        '
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(999, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 1
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeImage
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = Nothing
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'btn_normal
        '
        Me.btn_normal.AutoSize = True
        Me.btn_normal.BackColor = System.Drawing.Color.Transparent
        Me.btn_normal.BindingForm = Nothing
        Me.btn_normal.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_normal.Location = New System.Drawing.Point(975, 1)
        Me.btn_normal.Name = "btn_normal"
        Me.btn_normal.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_normal.Selectable = True
        Me.btn_normal.Size = New System.Drawing.Size(24, 24)
        Me.btn_normal.TabIndex = 2
        Me.btn_normal.TabStop = False
        Me.btn_normal.tbAdriftIconWhenHover = False
        Me.btn_normal.tbAutoSize = True
        Me.btn_normal.tbAutoSizeEx = False
        Me.btn_normal.tbBackgroundImage = Global.My.Resources.Resources.btn_max
        Me.btn_normal.tbBackgroundImageState = Welmero.Components.ImageState.ThreeImage
        Me.btn_normal.tbBadgeNumber = 0
        Me.btn_normal.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_normal.tbIconHoldPlace = True
        Me.btn_normal.tbIconImage = Nothing
        Me.btn_normal.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_normal.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btn_normal.tbIconMore = False
        Me.btn_normal.tbIconMouseDown = Nothing
        Me.btn_normal.tbIconMouseHover = Nothing
        Me.btn_normal.tbIconMouseLeave = Nothing
        Me.btn_normal.tbIconPlaceText = 2
        Me.btn_normal.tbImageDisabled = Nothing
        Me.btn_normal.tbImageMouseDown = Nothing
        Me.btn_normal.tbImageMouseHover = Nothing
        Me.btn_normal.tbImageMouseLeave = Nothing
        Me.btn_normal.tbShadow = False
        Me.btn_normal.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_normal.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_normal.tbShowToolTipOnButton = False
        Me.btn_normal.tbSplit = Nothing
        Me.btn_normal.tbText = ""
        Me.btn_normal.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_normal.tbTextColor = System.Drawing.Color.White
        Me.btn_normal.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_normal.tbTextColorDown = System.Drawing.Color.White
        Me.btn_normal.tbTextColorHover = System.Drawing.Color.White
        Me.btn_normal.tbTextEnable = False
        Me.btn_normal.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_normal.tbToolTip = ""
        Me.btn_normal.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_normal.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'btn_minimize
        '
        Me.btn_minimize.AutoSize = True
        Me.btn_minimize.BackColor = System.Drawing.Color.Transparent
        Me.btn_minimize.BindingForm = Nothing
        Me.btn_minimize.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_minimize.Location = New System.Drawing.Point(951, 1)
        Me.btn_minimize.Name = "btn_minimize"
        Me.btn_minimize.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_minimize.Selectable = True
        Me.btn_minimize.Size = New System.Drawing.Size(24, 24)
        Me.btn_minimize.TabIndex = 3
        Me.btn_minimize.TabStop = False
        Me.btn_minimize.tbAdriftIconWhenHover = False
        Me.btn_minimize.tbAutoSize = True
        Me.btn_minimize.tbAutoSizeEx = False
        Me.btn_minimize.tbBackgroundImage = Global.My.Resources.Resources.btn_min
        Me.btn_minimize.tbBackgroundImageState = Welmero.Components.ImageState.ThreeImage
        Me.btn_minimize.tbBadgeNumber = 0
        Me.btn_minimize.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_minimize.tbIconHoldPlace = True
        Me.btn_minimize.tbIconImage = Nothing
        Me.btn_minimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btn_minimize.tbIconMore = False
        Me.btn_minimize.tbIconMouseDown = Nothing
        Me.btn_minimize.tbIconMouseHover = Nothing
        Me.btn_minimize.tbIconMouseLeave = Nothing
        Me.btn_minimize.tbIconPlaceText = 2
        Me.btn_minimize.tbImageDisabled = Nothing
        Me.btn_minimize.tbImageMouseDown = Nothing
        Me.btn_minimize.tbImageMouseHover = Nothing
        Me.btn_minimize.tbImageMouseLeave = Nothing
        Me.btn_minimize.tbShadow = False
        Me.btn_minimize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_minimize.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_minimize.tbShowToolTipOnButton = False
        Me.btn_minimize.tbSplit = Nothing
        Me.btn_minimize.tbText = ""
        Me.btn_minimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbTextColor = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorDown = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorHover = System.Drawing.Color.White
        Me.btn_minimize.tbTextEnable = False
        Me.btn_minimize.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_minimize.tbToolTip = ""
        Me.btn_minimize.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_minimize.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(420, 743)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(597, 19)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.tbAdriftWhenHover = False
        Me.lblStatus.tbAutoEllipsis = False
        Me.lblStatus.tbAutoSize = False
        Me.lblStatus.tbAutoSizeEx = False
        Me.lblStatus.tbIconImage = Nothing
        Me.lblStatus.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.tbIconPlaceText = 5
        Me.lblStatus.tbShadow = True
        Me.lblStatus.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblStatus.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.lblStatus.tbShowScrolling = False
        Me.lblStatus.Text = ""
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHelp
        '
        Me.lblHelp.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHelp.AutoSize = True
        Me.lblHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp.ForeColor = System.Drawing.Color.White
        Me.lblHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblHelp.LinkColor = System.Drawing.Color.White
        Me.lblHelp.Location = New System.Drawing.Point(749, 8)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(29, 12)
        Me.lblHelp.TabIndex = 0
        Me.lblHelp.TabStop = True
        Me.lblHelp.Text = ""
        '
        'lblAboutUs
        '
        Me.lblAboutUs.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAboutUs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAboutUs.AutoSize = True
        Me.lblAboutUs.BackColor = System.Drawing.Color.Transparent
        Me.lblAboutUs.ForeColor = System.Drawing.Color.White
        Me.lblAboutUs.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblAboutUs.LinkColor = System.Drawing.Color.White
        Me.lblAboutUs.Location = New System.Drawing.Point(797, 8)
        Me.lblAboutUs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblAboutUs.Name = "lblAboutUs"
        Me.lblAboutUs.Size = New System.Drawing.Size(29, 12)
        Me.lblAboutUs.TabIndex = 16
        Me.lblAboutUs.TabStop = True
        Me.lblAboutUs.Text = ""
        '
        'lblWelmeRoBBS
        '
        Me.lblWelmeRoBBS.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblWelmeRoBBS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWelmeRoBBS.AutoSize = True
        Me.lblWelmeRoBBS.BackColor = System.Drawing.Color.Transparent
        Me.lblWelmeRoBBS.ForeColor = System.Drawing.Color.White
        Me.lblWelmeRoBBS.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblWelmeRoBBS.LinkColor = System.Drawing.Color.White
        Me.lblWelmeRoBBS.Location = New System.Drawing.Point(653, 8)
        Me.lblWelmeRoBBS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblWelmeRoBBS.Name = "lblWelmeRoBBS"
        Me.lblWelmeRoBBS.Size = New System.Drawing.Size(29, 12)
        Me.lblWelmeRoBBS.TabIndex = 21
        Me.lblWelmeRoBBS.TabStop = True
        Me.lblWelmeRoBBS.Text = ""
        '
        'lblWelmeRoWeiBo
        '
        Me.lblWelmeRoWeiBo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblWelmeRoWeiBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWelmeRoWeiBo.AutoSize = True
        Me.lblWelmeRoWeiBo.BackColor = System.Drawing.Color.Transparent
        Me.lblWelmeRoWeiBo.ForeColor = System.Drawing.Color.White
        Me.lblWelmeRoWeiBo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblWelmeRoWeiBo.LinkColor = System.Drawing.Color.White
        Me.lblWelmeRoWeiBo.Location = New System.Drawing.Point(701, 8)
        Me.lblWelmeRoWeiBo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblWelmeRoWeiBo.Name = "lblWelmeRoWeiBo"
        Me.lblWelmeRoWeiBo.Size = New System.Drawing.Size(29, 12)
        Me.lblWelmeRoWeiBo.TabIndex = 18
        Me.lblWelmeRoWeiBo.TabStop = True
        Me.lblWelmeRoWeiBo.Text = ""
        '
        'picSina
        '
        Me.picSina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSina.BackColor = System.Drawing.Color.Transparent
        Me.picSina.Image = Global.My.Resources.Resources.icon_weibo
        Me.picSina.Location = New System.Drawing.Point(845, 5)
        Me.picSina.Margin = New System.Windows.Forms.Padding(0)
        Me.picSina.Name = "picSina"
        Me.picSina.Size = New System.Drawing.Size(18, 18)
        Me.picSina.TabIndex = 20
        Me.picSina.TabStop = False
        '
        'llblWeiBo
        '
        Me.llblWeiBo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.llblWeiBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblWeiBo.AutoSize = True
        Me.llblWeiBo.BackColor = System.Drawing.Color.Transparent
        Me.llblWeiBo.ForeColor = System.Drawing.Color.White
        Me.llblWeiBo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.llblWeiBo.LinkColor = System.Drawing.Color.White
        Me.llblWeiBo.Location = New System.Drawing.Point(866, 8)
        Me.llblWeiBo.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.llblWeiBo.Name = "llblWeiBo"
        Me.llblWeiBo.Size = New System.Drawing.Size(29, 12)
        Me.llblWeiBo.TabIndex = 20
        Me.llblWeiBo.TabStop = True
        Me.llblWeiBo.Text = "微 博"
        '
        'tbLogin
        '
        Me.tbLogin.BackColor = System.Drawing.Color.Transparent
        Me.tbLogin.Location = New System.Drawing.Point(11, 27)
        Me.tbLogin.MinimumSize = New System.Drawing.Size(6, 6)
        Me.tbLogin.Name = "tbLogin"
        Me.tbLogin.Size = New System.Drawing.Size(189, 70)
        Me.tbLogin.TabIndex = 0
        Me.tbLogin.tbMsgDiamond = 0
        Me.tbLogin.tbFontButton = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.tbLogin.tbFontLogin = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.tbLogin.tbFontNoLogin = New System.Drawing.Font("Microsoft YaHei", 9.25!)
        Me.tbLogin.tbColor = System.Drawing.Color.White
        Me.tbLogin.tbColorUserBg = System.Drawing.Color.White
        Me.tbLogin.tbImageUser = Nothing
        Me.tbLogin.tbImageUserDefault = CType(resources.GetObject("tbLogin.tbImageUserDefault"), System.Drawing.Image)
        Me.tbLogin.tbIsLogin = False
        Me.tbLogin.tbNewMsgCount = 0
        Me.tbLogin.tbScore = 8370
        Me.tbLogin.tbShowMsgCount = 0
        Me.tbLogin.tbSizeLogin = New System.Drawing.Size(45, 23)
        Me.tbLogin.tbSizeMsg = New System.Drawing.Size(15, 13)
        Me.tbLogin.tbSizeNoLogin = New System.Drawing.Size(85, 20)
        Me.tbLogin.tbSizeRegister = New System.Drawing.Size(45, 23)
        Me.tbLogin.tbSizeUser = New System.Drawing.Size(48, 48)
        Me.tbLogin.tbSizeUserBg = New System.Drawing.Size(54, 54)
        Me.tbLogin.tbSplitLogin = Nothing
        Me.tbLogin.tbStatus = Nothing
        Me.tbLogin.tbTextGrade = Nothing
        Me.tbLogin.tbTextLogin = ""
        Me.tbLogin.tbTextLogout = ""
        Me.tbLogin.tbTextMessage = ""
        Me.tbLogin.tbTextMyCenter = ""
        Me.tbLogin.tbTextNoLogin = "用户注册/登录"
        Me.tbLogin.tbTextRank = ""
        Me.tbLogin.tbTextRegister = "注册"
        Me.tbLogin.tbTextScore = "积分"
        Me.tbLogin.tbTextScoreEx = "元宝"
        Me.tbLogin.tbTextScoreRules = Nothing
        Me.tbLogin.tbTitleLogin = Nothing
        '
        'mNotefyIcon
        '
        Me.mNotefyIcon.ContextMenuStrip = Me.mMenu
        Me.mNotefyIcon.Icon = CType(resources.GetObject("mNotefyIcon.Icon"), System.Drawing.Icon)
        Me.mNotefyIcon.Text = "示例软件(多功能示例助手)"
        Me.mNotefyIcon.Visible = True
        '
        'mMenu
        '
        Me.mMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpen, Me.tsmiCheckUpdate, Me.tss1, Me.tsmiSetting, Me.tss4, Me.tsmiSelectLang, Me.tss2, Me.tsmiPrev, Me.tsmiNext, Me.tss3, Me.tsmiExist})
        Me.mMenu.Name = "mMenu"
        Me.mMenu.Size = New System.Drawing.Size(150, 182)
        '
        'tsmiOpen
        '
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.Size = New System.Drawing.Size(149, 22)
        Me.tsmiOpen.Text = "打开(&O)"
        '
        'tsmiCheckUpdate
        '
        Me.tsmiCheckUpdate.Name = "tsmiCheckUpdate"
        Me.tsmiCheckUpdate.Size = New System.Drawing.Size(149, 22)
        Me.tsmiCheckUpdate.Text = "检查更新(&U)"
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(146, 6)
        '
        'tsmiSetting
        '
        Me.tsmiSetting.Name = "tsmiSetting"
        Me.tsmiSetting.Size = New System.Drawing.Size(149, 22)
        Me.tsmiSetting.Text = "系统设置(&S)"
        '
        'tss4
        '
        Me.tss4.Name = "tss4"
        Me.tss4.Size = New System.Drawing.Size(146, 6)
        '
        'tsmiSelectLang
        '
        Me.tsmiSelectLang.Name = "tsmiSelectLang"
        Me.tsmiSelectLang.Size = New System.Drawing.Size(149, 22)
        Me.tsmiSelectLang.Text = "选择语言(&L)"
        '
        'tss2
        '
        Me.tss2.Name = "tss2"
        Me.tss2.Size = New System.Drawing.Size(146, 6)
        '
        'tsmiPrev
        '
        Me.tsmiPrev.Name = "tsmiPrev"
        Me.tsmiPrev.Size = New System.Drawing.Size(149, 22)
        Me.tsmiPrev.Text = "上一曲"
        '
        'tsmiNext
        '
        Me.tsmiNext.Name = "tsmiNext"
        Me.tsmiNext.Size = New System.Drawing.Size(149, 22)
        Me.tsmiNext.Text = "下一曲"
        '
        'tss3
        '
        Me.tss3.Name = "tss3"
        Me.tss3.Size = New System.Drawing.Size(146, 6)
        '
        'tsmiExist
        '
        Me.tsmiExist.Name = "tsmiExist"
        Me.tsmiExist.Size = New System.Drawing.Size(149, 22)
        Me.tsmiExist.Text = "退出()"
        '
        'bgwCheckUpdate
        '
        Me.bgwCheckUpdate.WorkerSupportsCancellation = True
        '
        'bgwSendData
        '
        Me.bgwSendData.WorkerSupportsCancellation = True
        '
        'tmrTimer
        '
        Me.tmrTimer.Interval = 1000
        '
        'picBBS
        '
        Me.picBBS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBBS.BackColor = System.Drawing.Color.Transparent
        Me.picBBS.Image = Global.My.Resources.Resources.icon_bbs
        Me.picBBS.Location = New System.Drawing.Point(635, 5)
        Me.picBBS.Name = "picBBS"
        Me.picBBS.Size = New System.Drawing.Size(18, 18)
        Me.picBBS.TabIndex = 22
        Me.picBBS.TabStop = False
        '
        'picTopSplit
        '
        Me.picTopSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTopSplit.BackColor = System.Drawing.Color.Transparent
        Me.picTopSplit.Image = Global.My.Resources.Resources.top_split
        Me.picTopSplit.Location = New System.Drawing.Point(916, 5)
        Me.picTopSplit.Name = "picTopSplit"
        Me.picTopSplit.Size = New System.Drawing.Size(2, 22)
        Me.picTopSplit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTopSplit.TabIndex = 24
        Me.picTopSplit.TabStop = False
        '
        'tbPlayer
        '
        Me.tbPlayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPlayer.BackColor = System.Drawing.Color.Transparent
        Me.tbPlayer.ForeColor = System.Drawing.Color.White
        Me.tbPlayer.Location = New System.Drawing.Point(639, 34)
        Me.tbPlayer.Name = "tbPlayer"
        Me.tbPlayer.Size = New System.Drawing.Size(370, 61)
        Me.tbPlayer.TabIndex = 25
        Me.tbPlayer.tbArtist = "艺术家: "
        Me.tbPlayer.tbPlayStatus = Welmero.Components.PlayStatus.Pause
        Me.tbPlayer.tbCollectText = ""
        Me.tbPlayer.tbDownMax = 100
        Me.tbPlayer.tbDownMin = 0
        Me.tbPlayer.tbDownValue = 0
        Me.tbPlayer.tbGoogleMusicID = ""
        Me.tbPlayer.tbLoopPlayText = "循环播放"
        Me.tbPlayer.tbOrderPlayText = "顺序播放"
        Me.tbPlayer.tbPlayMax = 100
        Me.tbPlayer.tbPlayMin = 0
        Me.tbPlayer.tbUserPlayMode = Welmero.Components.UserPlayMode.OrderPlay
        Me.tbPlayer.tbPlaySource = Welmero.Components.PlaySource.Local
        Me.tbPlayer.tbPlayText = ""
        Me.tbPlayer.tbPlayValue = 0
        Me.tbPlayer.tbRandomPlayText = ""
        Me.tbPlayer.tbShowDownload = True
        Me.tbPlayer.tbShowLRC = False
        Me.tbPlayer.tbShowMINI = True
        Me.tbPlayer.tbSingleCycleText = "单曲循环"
        Me.tbPlayer.tbTitle = "歌曲名称: "
        Me.tbPlayer.tbVolume = 52
        '
        'weatherMain
        '
        Me.weatherMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.weatherMain.BackColor = System.Drawing.Color.Transparent
        Me.weatherMain.Location = New System.Drawing.Point(4, 740)
        Me.weatherMain.Margin = New System.Windows.Forms.Padding(0)
        Me.weatherMain.Name = "tbMiniWeather1"
        Me.weatherMain.Size = New System.Drawing.Size(401, 21)
        Me.weatherMain.TabIndex = 26
        Me.weatherMain.tbAddress = ""
        Me.weatherMain.Visible = False
        '
        'btn_NormalToMini
        '
        Me.btn_NormalToMini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_NormalToMini.AutoSize = True
        Me.btn_NormalToMini.BackColor = System.Drawing.Color.Transparent
        Me.btn_NormalToMini.BindingForm = Nothing
        Me.btn_NormalToMini.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_NormalToMini.Location = New System.Drawing.Point(925, 1)
        Me.btn_NormalToMini.Name = "btn_NormalToMini"
        Me.btn_NormalToMini.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_NormalToMini.Selectable = True
        Me.btn_NormalToMini.Size = New System.Drawing.Size(24, 24)
        Me.btn_NormalToMini.TabIndex = 27
        Me.btn_NormalToMini.TabStop = False
        Me.btn_NormalToMini.tbAdriftIconWhenHover = False
        Me.btn_NormalToMini.tbAutoSize = True
        Me.btn_NormalToMini.tbAutoSizeEx = False
        Me.btn_NormalToMini.tbBackgroundImage = Global.My.Resources.Resources.btn_normal2mini
        Me.btn_NormalToMini.tbBackgroundImageState = Welmero.Components.ImageState.ThreeImage
        Me.btn_NormalToMini.tbBadgeNumber = 0
        Me.btn_NormalToMini.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_NormalToMini.tbIconHoldPlace = True
        Me.btn_NormalToMini.tbIconImage = Nothing
        Me.btn_NormalToMini.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_NormalToMini.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btn_NormalToMini.tbIconMore = False
        Me.btn_NormalToMini.tbIconMouseDown = Nothing
        Me.btn_NormalToMini.tbIconMouseHover = Nothing
        Me.btn_NormalToMini.tbIconMouseLeave = Nothing
        Me.btn_NormalToMini.tbIconPlaceText = 2
        Me.btn_NormalToMini.tbImageDisabled = Nothing
        Me.btn_NormalToMini.tbImageMouseDown = Nothing
        Me.btn_NormalToMini.tbImageMouseHover = Nothing
        Me.btn_NormalToMini.tbImageMouseLeave = Nothing
        Me.btn_NormalToMini.tbShadow = False
        Me.btn_NormalToMini.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_NormalToMini.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_NormalToMini.tbShowToolTipOnButton = False
        Me.btn_NormalToMini.tbSplit = Nothing
        Me.btn_NormalToMini.tbText = ""
        Me.btn_NormalToMini.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_NormalToMini.tbTextColor = System.Drawing.Color.White
        Me.btn_NormalToMini.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_NormalToMini.tbTextColorDown = System.Drawing.Color.White
        Me.btn_NormalToMini.tbTextColorHover = System.Drawing.Color.White
        Me.btn_NormalToMini.tbTextEnable = False
        Me.btn_NormalToMini.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_NormalToMini.tbToolTip = ""
        Me.btn_NormalToMini.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_NormalToMini.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'tmrUpgrade
        '
        Me.tmrUpgrade.Interval = 500
        '
        'bgwAnalyseAppSite
        '
        Me.bgwAnalyseAppSite.WorkerSupportsCancellation = True
        '
        'bgwSendDeviceData
        '
        Me.bgwSendDeviceData.WorkerSupportsCancellation = True
        '
        'MainForm
        '
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.CanResize = True
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.btn_NormalToMini)
        Me.Controls.Add(Me.weatherMain)
        Me.Controls.Add(Me.tbPlayer)
        Me.Controls.Add(Me.picTopSplit)
        Me.Controls.Add(Me.picSina)
        Me.Controls.Add(Me.picBBS)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.lblWelmeRoBBS)
        Me.Controls.Add(Me.tbLogin)
        Me.Controls.Add(Me.lblWelmeRoWeiBo)
        Me.Controls.Add(Me.lblAboutUs)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btn_minimize)
        Me.Controls.Add(Me.btn_normal)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.tlMainPanel)
        Me.Controls.Add(Me.llblWeiBo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FrameWidth = 3
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(45, 148)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbGuiBackground = Global.My.Resources.Resources.form_resize
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.tbSplit = Nothing
        Me.Text = "示例软件(多功能示例助手)"
        Me.tlMainPanel.ResumeLayout(False)
        CType(Me.picPanelSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.picSina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mMenu.ResumeLayout(False)
        CType(Me.picBBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTopSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
