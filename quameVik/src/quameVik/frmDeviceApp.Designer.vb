Namespace quameVik
Partial Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents btnInstall As Welmero.Components.tbButton
    Private WithEvents menuDeviceApp As Welmero.Components.tbContextMenuStrip
    Private WithEvents btnBackup As Welmero.Components.tbButton
    Private WithEvents btnUninstall As Welmero.Components.tbButton
    Private WithEvents btnRefresh As Welmero.Components.tbButton
    Private WithEvents txtSearch As Welmero.Components.tbSearch
    Private WithEvents btnRepair As Welmero.Components.tbButton

    Private WithEvents tsmBackup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmUninstall As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents tooltip As System.Windows.Forms.ToolTip
    Private WithEvents tmrLoad As System.Windows.Forms.Timer

    Private WithEvents pbLoading As System.Windows.Forms.PictureBox
    Private WithEvents lblLoading As System.Windows.Forms.Label
    Private WithEvents btnViewList As Welmero.Components.tbRadioButton
    Private WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Private WithEvents pnlTop As Welmero.Components.tbPanel
    Private WithEvents tpnlContent As System.Windows.Forms.TableLayoutPanel
    Private WithEvents pnlContainer As Welmero.Components.tbPanel
    Private WithEvents pnlLoading As System.Windows.Forms.Panel
    Private WithEvents pnlState As Welmero.Components.tbPanel
    Private WithEvents lblState As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.btnRepair = New Welmero.Components.tbButton()
        Me.btnViewLargeIcon = New Welmero.Components.tbRadioButton()
        Me.btnViewList = New Welmero.Components.tbRadioButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.btnUninstall = New Welmero.Components.tbButton()
        Me.btnBackup = New Welmero.Components.tbButton()
        Me.btnInstall = New Welmero.Components.tbButton()
        Me.menuDeviceApp = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUninstall = New System.Windows.Forms.ToolStripMenuItem()
        Me.tooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tpnlContent = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlState = New Welmero.Components.tbPanel()
        Me.lblState = New System.Windows.Forms.Label()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.pnlContainer = New Welmero.Components.tbPanel()
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.menuDeviceApp.SuspendLayout()
        Me.tpnlContent.SuspendLayout()
        Me.pnlState.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(236, 239, 244)
        Me.pnlTop.Controls.Add(Me.btnRepair)
        Me.pnlTop.Controls.Add(Me.btnViewLargeIcon)
        Me.pnlTop.Controls.Add(Me.btnViewList)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.btnUninstall)
        Me.pnlTop.Controls.Add(Me.btnBackup)
        Me.pnlTop.Controls.Add(Me.btnInstall)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(800, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlTop.TabIndex = 0
        Me.pnlTop.tbBackgroundImage = My.Resources.pnl_bg_top
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = ""
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnRepair
        '
        Me.btnRepair.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRepair.BackColor = System.Drawing.Color.Transparent
        Me.btnRepair.BindingForm = Nothing
        Me.btnRepair.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRepair.Location = New System.Drawing.Point(452, 5)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRepair.Selectable = True
        Me.btnRepair.Size = New System.Drawing.Size(75, 23)
        Me.btnRepair.TabIndex = 24
        Me.btnRepair.tbAdriftIconWhenHover = False
        Me.btnRepair.tbAutoSize = True
        Me.btnRepair.tbAutoSizeEx = True
        Me.btnRepair.tbBackgroundImage = Nothing
        Me.btnRepair.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnRepair.tbBadgeNumber = 0
        Me.btnRepair.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRepair.tbEndEllipsis = False
        Me.btnRepair.tbIconHoldPlace = True
        Me.btnRepair.tbIconImage = My.Resources.btn_repair_4
        Me.btnRepair.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRepair.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnRepair.tbIconMore = False
        Me.btnRepair.tbIconMouseDown = Nothing
        Me.btnRepair.tbIconMouseHover = Nothing
        Me.btnRepair.tbIconMouseLeave = Nothing
        Me.btnRepair.tbIconPlaceText = 2
        Me.btnRepair.tbIconReadOnly = Nothing
        Me.btnRepair.tbImageMouseDown = Nothing
        Me.btnRepair.tbImageMouseHover = Nothing
        Me.btnRepair.tbImageMouseLeave = Nothing
        Me.btnRepair.tbReadOnly = False
        Me.btnRepair.tbShadow = False
        Me.btnRepair.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnRepair.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRepair.tbShowToolTipOnButton = False
        Me.btnRepair.tbSplit = ""
        Me.btnRepair.tbText = ""
        Me.btnRepair.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRepair.tbTextColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.btnRepair.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnRepair.tbTextColorDown = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnRepair.tbTextColorHover = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnRepair.tbTextMouseDownPlace = 2
        Me.btnRepair.tbToolTip = ""
        Me.btnRepair.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnRepair.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnRepair.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnViewLargeIcon
        '
        Me.btnViewLargeIcon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewLargeIcon.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnViewLargeIcon.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.btnViewLargeIcon.Location = New System.Drawing.Point(591, 6)
        Me.btnViewLargeIcon.Name = "btnViewLargeIcon"
        Me.btnViewLargeIcon.Size = New System.Drawing.Size(26, 21)
        Me.btnViewLargeIcon.TabIndex = 18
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
        Me.btnViewLargeIcon.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnViewLargeIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnViewLargeIcon.tbSplit = ""
        Me.btnViewLargeIcon.tbTag = Nothing
        Me.btnViewLargeIcon.tbToolTip = ""
        Me.btnViewLargeIcon.Text = ""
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
        Me.btnViewList.TabIndex = 17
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
        Me.btnViewList.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnViewList.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnViewList.tbSplit = ""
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
        Me.btnRefresh.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(538, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 16
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = My.Resources.btn_4_refresh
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
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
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
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("", 9.0!)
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
        Me.txtSearch.SearchTipText = ""
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowClearAlways = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(160, 23)
        Me.txtSearch.TabIndex = 15
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'btnUninstall
        '
        Me.btnUninstall.BackColor = System.Drawing.Color.Transparent
        Me.btnUninstall.BindingForm = Nothing
        Me.btnUninstall.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUninstall.Location = New System.Drawing.Point(209, 5)
        Me.btnUninstall.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUninstall.Name = "btnUninstall"
        Me.btnUninstall.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnUninstall.Selectable = True
        Me.btnUninstall.Size = New System.Drawing.Size(96, 23)
        Me.btnUninstall.TabIndex = 2
        Me.btnUninstall.tbAdriftIconWhenHover = False
        Me.btnUninstall.tbAutoSize = False
        Me.btnUninstall.tbAutoSizeEx = True
        Me.btnUninstall.tbBackgroundImage = Nothing
        Me.btnUninstall.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnUninstall.tbBadgeNumber = 0
        Me.btnUninstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUninstall.tbEndEllipsis = False
        Me.btnUninstall.tbIconHoldPlace = True
        Me.btnUninstall.tbIconImage = My.Resources.btn_delete_4
        Me.btnUninstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUninstall.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnUninstall.tbIconMore = False
        Me.btnUninstall.tbIconMouseDown = Nothing
        Me.btnUninstall.tbIconMouseHover = Nothing
        Me.btnUninstall.tbIconMouseLeave = Nothing
        Me.btnUninstall.tbIconPlaceText = 2
        Me.btnUninstall.tbIconReadOnly = Nothing
        Me.btnUninstall.tbImageMouseDown = Nothing
        Me.btnUninstall.tbImageMouseHover = Nothing
        Me.btnUninstall.tbImageMouseLeave = Nothing
        Me.btnUninstall.tbReadOnly = False
        Me.btnUninstall.tbShadow = False
        Me.btnUninstall.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnUninstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnUninstall.tbShowToolTipOnButton = False
        Me.btnUninstall.tbSplit = ""
        Me.btnUninstall.tbText = ""
        Me.btnUninstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUninstall.tbTextColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.btnUninstall.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnUninstall.tbTextColorDown = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnUninstall.tbTextColorHover = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnUninstall.tbTextMouseDownPlace = 2
        Me.btnUninstall.tbToolTip = ""
        Me.btnUninstall.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnUninstall.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnUninstall.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BindingForm = Nothing
        Me.btnBackup.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(123, 5)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBackup.Selectable = True
        Me.btnBackup.Size = New System.Drawing.Size(75, 23)
        Me.btnBackup.TabIndex = 1
        Me.btnBackup.tbAdriftIconWhenHover = False
        Me.btnBackup.tbAutoSize = False
        Me.btnBackup.tbAutoSizeEx = True
        Me.btnBackup.tbBackgroundImage = Nothing
        Me.btnBackup.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnBackup.tbBadgeNumber = 0
        Me.btnBackup.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackup.tbEndEllipsis = False
        Me.btnBackup.tbIconHoldPlace = True
        Me.btnBackup.tbIconImage = My.Resources.btn_backup_4
        Me.btnBackup.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnBackup.tbIconMore = False
        Me.btnBackup.tbIconMouseDown = Nothing
        Me.btnBackup.tbIconMouseHover = Nothing
        Me.btnBackup.tbIconMouseLeave = Nothing
        Me.btnBackup.tbIconPlaceText = 2
        Me.btnBackup.tbIconReadOnly = Nothing
        Me.btnBackup.tbImageMouseDown = Nothing
        Me.btnBackup.tbImageMouseHover = Nothing
        Me.btnBackup.tbImageMouseLeave = Nothing
        Me.btnBackup.tbReadOnly = False
        Me.btnBackup.tbShadow = False
        Me.btnBackup.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnBackup.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnBackup.tbShowToolTipOnButton = False
        Me.btnBackup.tbSplit = ""
        Me.btnBackup.tbText = ""
        Me.btnBackup.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackup.tbTextColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.btnBackup.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnBackup.tbTextColorDown = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnBackup.tbTextColorHover = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnBackup.tbTextMouseDownPlace = 2
        Me.btnBackup.tbToolTip = ""
        Me.btnBackup.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnBackup.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnBackup.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInstall
        '
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.BindingForm = Nothing
        Me.btnInstall.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.Location = New System.Drawing.Point(9, 5)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstall.Selectable = True
        Me.btnInstall.Size = New System.Drawing.Size(110, 23)
        Me.btnInstall.TabIndex = 0
        Me.btnInstall.tbAdriftIconWhenHover = False
        Me.btnInstall.tbAutoSize = False
        Me.btnInstall.tbAutoSizeEx = True
        Me.btnInstall.tbBackgroundImage = Nothing
        Me.btnInstall.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnInstall.tbBadgeNumber = 0
        Me.btnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstall.tbEndEllipsis = False
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = My.Resources.btn_install_4
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnInstall.tbIconMore = False
        Me.btnInstall.tbIconMouseDown = Nothing
        Me.btnInstall.tbIconMouseHover = Nothing
        Me.btnInstall.tbIconMouseLeave = Nothing
        Me.btnInstall.tbIconPlaceText = 2
        Me.btnInstall.tbIconReadOnly = Nothing
        Me.btnInstall.tbImageMouseDown = Nothing
        Me.btnInstall.tbImageMouseHover = Nothing
        Me.btnInstall.tbImageMouseLeave = Nothing
        Me.btnInstall.tbReadOnly = False
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnInstall.tbShowToolTipOnButton = False
        Me.btnInstall.tbSplit = ""
        Me.btnInstall.tbText = ""
        Me.btnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbTextColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.btnInstall.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnInstall.tbTextColorDown = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnInstall.tbTextColorHover = System.Drawing.Color.FromArgb(22, 22, 22)
        Me.btnInstall.tbTextMouseDownPlace = 2
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnInstall.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnInstall.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'menuDeviceApp
        '
        Me.menuDeviceApp.DropShadowEnabled = False
        Me.menuDeviceApp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmBackup, Me.tsmUninstall})
        Me.menuDeviceApp.Name = "menuDeviceApp"
        Me.menuDeviceApp.Size = New System.Drawing.Size(126, 48)
        Me.menuDeviceApp.tbBackColor = System.Drawing.Color.White
        Me.menuDeviceApp.tbBorderColor = System.Drawing.Color.FromArgb(182, 192, 201)
        Me.menuDeviceApp.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(31, 143, 219)
        Me.menuDeviceApp.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmBackup
        '
        Me.tsmBackup.Name = "tsmBackup"
        Me.tsmBackup.Size = New System.Drawing.Size(125, 22)
        Me.tsmBackup.Text = ""
        '
        'tsmUninstall
        '
        Me.tsmUninstall.Name = "tsmUninstall"
        Me.tsmUninstall.Size = New System.Drawing.Size(125, 22)
        Me.tsmUninstall.Text = ""
        '
        'tpnlContent
        '
        Me.tpnlContent.BackColor = System.Drawing.Color.FromArgb(242, 244, 247)
        Me.tpnlContent.ColumnCount = 2
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 800.0!))
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tpnlContent.Controls.Add(Me.pnlState, 0, 2)
        Me.tpnlContent.Controls.Add(Me.pnlLoading, 1, 0)
        Me.tpnlContent.Controls.Add(Me.pnlContainer, 0, 1)
        Me.tpnlContent.Controls.Add(Me.pnlTop, 0, 0)
        Me.tpnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpnlContent.Location = New System.Drawing.Point(0, 0)
        Me.tpnlContent.Name = "tpnlContent"
        Me.tpnlContent.RowCount = 3
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tpnlContent.Size = New System.Drawing.Size(1119, 600)
        Me.tpnlContent.TabIndex = 1
        '
        'pnlState
        '
        Me.pnlState.BackColor = System.Drawing.Color.FromArgb(205, 215, 230)
        Me.pnlState.Controls.Add(Me.lblState)
        Me.pnlState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlState.Location = New System.Drawing.Point(0, 570)
        Me.pnlState.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlState.Name = "pnlState"
        Me.pnlState.Size = New System.Drawing.Size(800, 30)
        Me.pnlState.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlState.TabIndex = 10
        Me.pnlState.tbBackgroundImage = Nothing
        Me.pnlState.tbShowWatermark = False
        Me.pnlState.tbSplit = ""
        Me.pnlState.tbWatermark = Nothing
        Me.pnlState.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlState.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblState
        '
        Me.lblState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblState.ForeColor = System.Drawing.Color.FromArgb(82, 82, 82)
        Me.lblState.Location = New System.Drawing.Point(13, 5)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(778, 21)
        Me.lblState.TabIndex = 0
        Me.lblState.Text = ""
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(242, 244, 247)
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(800, 0)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.tpnlContent.SetRowSpan(Me.pnlLoading, 3)
        Me.pnlLoading.Size = New System.Drawing.Size(319, 600)
        Me.pnlLoading.TabIndex = 7
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(106, 106, 106)
        Me.lblLoading.Location = New System.Drawing.Point(145, 278)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(120, 45)
        Me.lblLoading.TabIndex = 10
        Me.lblLoading.Text = ""
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = My.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(54, 253)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 0
        Me.pbLoading.TabStop = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 32)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(800, 538)
        Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlContainer.TabIndex = 2
        Me.pnlContainer.tbBackgroundImage = Nothing
        Me.pnlContainer.tbShowWatermark = False
        Me.pnlContainer.tbSplit = ""
        Me.pnlContainer.tbWatermark = Nothing
        Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 5000
        '
        'frmDeviceApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(1119, 600)
        Me.Controls.Add(Me.tpnlContent)
        Me.Name = "frmDeviceApp"
        Me.Text = ""
        Me.pnlTop.ResumeLayout(False)
        Me.menuDeviceApp.ResumeLayout(False)
        Me.tpnlContent.ResumeLayout(False)
        Me.pnlState.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
