Namespace Welmero.AppUnion

Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblInfo = New Welmero.Components.tbLabel()
        Me.pnlCategory = New System.Windows.Forms.Panel()
        Me.btnInstallSoftList = New Welmero.Components.tbButton()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.btnInstall = New Welmero.Components.tbButton()
        Me.tbSearch = New Welmero.Components.tbSearch()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.menuCategoryMore = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemShareApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemGetIdentifier = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInInstalGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectDeviceType = New Welmero.Components.tbButton()
        Me.btnSelectDownloadDate = New Welmero.Components.tbButton()
        Me.btnSelectAppleId = New Welmero.Components.tbButton()
        Me.btnSelectDirectory = New Welmero.Components.tbButton()
        Me.chkGame = New System.Windows.Forms.CheckBox()
        Me.menuQueryNativeApp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuInstall = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.menuDeviceType = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuDownloadDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuAppleId = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuDirectory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCracked = New Welmero.Components.tbButton()
        Me.menuCracked = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuCrackInfoAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuCrackInfoCraked = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCrackInfoUnCraked = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCategory.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuInInstalGrid.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.menuCracked.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(0, 583)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblInfo.Size = New System.Drawing.Size(647, 20)
        Me.lblInfo.TabIndex = 22
        Me.lblInfo.tbAdriftIconWhenHover = False
        Me.lblInfo.tbAutoEllipsis = False
        Me.lblInfo.tbAutoSize = False
        Me.lblInfo.tbAutoSizeEx = False
        Me.lblInfo.tbIconImage = My.Resources.Resources.icon_tips
        Me.lblInfo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfo.tbIconPlaceText = 5
        Me.lblInfo.tbShadow = True
        Me.lblInfo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.lblInfo.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.lblInfo.tbShowScrolling = False
        Me.lblInfo.Text = "  安装好软件之后，点击左侧的绿色【对号】按钮，软件即可立即生效，无需启动手机中的软件！"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCategory
        '
        Me.pnlCategory.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlCategory.Controls.Add(Me.btnInstallSoftList)
        Me.pnlCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCategory.Location = New System.Drawing.Point(648, 0)
        Me.pnlCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCategory.Name = "pnlCategory"
        Me.tlpMain.SetRowSpan(Me.pnlCategory, 3)
        Me.pnlCategory.Size = New System.Drawing.Size(162, 603)
        Me.pnlCategory.TabIndex = 6
        '
        'btnInstallSoftList
        '
        Me.btnInstallSoftList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstallSoftList.BackColor = System.Drawing.Color.Transparent
        Me.btnInstallSoftList.BindingForm = Nothing
        Me.btnInstallSoftList.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallSoftList.Location = New System.Drawing.Point(31, 16)
        Me.btnInstallSoftList.Name = "btnInstallSoftList"
        Me.btnInstallSoftList.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstallSoftList.Selectable = True
        Me.btnInstallSoftList.Size = New System.Drawing.Size(105, 25)
        Me.btnInstallSoftList.TabIndex = 29
        Me.btnInstallSoftList.tbAdriftIconWhenHover = False
        Me.btnInstallSoftList.tbAutoSize = False
        Me.btnInstallSoftList.tbAutoSizeEx = True
        Me.btnInstallSoftList.tbBackgroundImage = Nothing
        Me.btnInstallSoftList.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnInstallSoftList.tbBadgeNumber = 0
        Me.btnInstallSoftList.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstallSoftList.tbIconHoldPlace = True
        Me.btnInstallSoftList.tbIconImage = My.Resources.Resources.button_install
        Me.btnInstallSoftList.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstallSoftList.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnInstallSoftList.tbIconMore = False
        Me.btnInstallSoftList.tbIconMouseDown = Nothing
        Me.btnInstallSoftList.tbIconMouseHover = Nothing
        Me.btnInstallSoftList.tbIconMouseLeave = My.Resources.Resources.button_install
        Me.btnInstallSoftList.tbIconPlaceText = 2
        Me.btnInstallSoftList.tbImageDisabled = Nothing
        Me.btnInstallSoftList.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnInstallSoftList.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnInstallSoftList.tbImageMouseLeave = Nothing
        Me.btnInstallSoftList.tbShadow = False
        Me.btnInstallSoftList.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnInstallSoftList.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnInstallSoftList.tbShowToolTipOnButton = False
        Me.btnInstallSoftList.tbSplit = ""
        Me.btnInstallSoftList.tbText = "应用中心"
        Me.btnInstallSoftList.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstallSoftList.tbTextColor = System.Drawing.Color.Black
        Me.btnInstallSoftList.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallSoftList.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallSoftList.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallSoftList.tbTextEnable = True
        Me.btnInstallSoftList.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallSoftList.tbToolTip = ""
        Me.btnInstallSoftList.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallSoftList.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnInstallSoftList.Visible = False
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.pnlContainer.Controls.Add(Me.pnlLoading)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(647, 582)
        Me.pnlContainer.TabIndex = 4
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoading.BackColor = System.Drawing.Color.Transparent
        Me.pnlLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(227, 220)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(192, 142)
        Me.pnlLoading.TabIndex = 4
        Me.pnlLoading.Visible = False
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.ForeColor = System.Drawing.Color.Black
        Me.lblLoading.Location = New System.Drawing.Point(10, 87)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(171, 49)
        Me.lblLoading.TabIndex = 1
        Me.lblLoading.Text = "正在加载，请稍候..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLoading.Image = My.Resources.Resources.loading
        Me.picLoading.Location = New System.Drawing.Point(66, 21)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(60, 60)
        Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLoading.TabIndex = 0
        Me.picLoading.TabStop = False
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.BindingForm = Nothing
        Me.btnInstall.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.Location = New System.Drawing.Point(495, 2)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnInstall.Selectable = True
        Me.btnInstall.Size = New System.Drawing.Size(77, 23)
        Me.btnInstall.TabIndex = 29
        Me.btnInstall.tbAdriftIconWhenHover = False
        Me.btnInstall.tbAutoSize = False
        Me.btnInstall.tbAutoSizeEx = True
        Me.btnInstall.tbBackgroundImage = Nothing
        Me.btnInstall.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnInstall.tbBadgeNumber = 0
        Me.btnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = My.Resources.Resources.button_install
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnInstall.tbIconMore = False
        Me.btnInstall.tbIconMouseDown = Nothing
        Me.btnInstall.tbIconMouseHover = Nothing
        Me.btnInstall.tbIconMouseLeave = My.Resources.Resources.button_install
        Me.btnInstall.tbIconPlaceText = 2
        Me.btnInstall.tbImageDisabled = Nothing
        Me.btnInstall.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnInstall.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnInstall.tbImageMouseLeave = Nothing
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnInstall.tbShowToolTipOnButton = False
        Me.btnInstall.tbSplit = ""
        Me.btnInstall.tbText = "下载"
        Me.btnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbTextColorDown = System.Drawing.Color.Black
        Me.btnInstall.tbTextColorHover = System.Drawing.Color.Black
        Me.btnInstall.tbTextEnable = True
        Me.btnInstall.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'tbSearch
        '
        Me.tbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearch.BackColor = System.Drawing.Color.Transparent
        Me.tbSearch.Location = New System.Drawing.Point(639, 3)
        Me.tbSearch.MaxLength = 32767
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.ReadOnly = False
        Me.tbSearch.SearchText = ""
        Me.tbSearch.SearchTipText = "软件名称"
        Me.tbSearch.ShowClear = False
        Me.tbSearch.ShowMore = False
        Me.tbSearch.ShowSearch = True
        Me.tbSearch.Size = New System.Drawing.Size(170, 23)
        Me.tbSearch.TabIndex = 27
        Me.tbSearch.TimerEnabled = True
        Me.tbSearch.TimerInterval = 0.8R
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(600, 2)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(4, 2, 3, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(26, 23)
        Me.btnRefresh.TabIndex = 32
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconPlaceText = 0
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnRefresh.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = ""
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbTextEnable = True
        Me.btnRefresh.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'menuCategoryMore
        '
        Me.menuCategoryMore.Name = "menuCracked"
        Me.menuCategoryMore.Size = New System.Drawing.Size(61, 4)
        '
        'menuItemShareApp
        '
        Me.menuItemShareApp.Name = "menuItemShareApp"
        Me.menuItemShareApp.Size = New System.Drawing.Size(201, 22)
        Me.menuItemShareApp.Text = "微信分享"
        '
        'menuItemGetIdentifier
        '
        Me.menuItemGetIdentifier.Name = "menuItemGetIdentifier"
        Me.menuItemGetIdentifier.Size = New System.Drawing.Size(201, 22)
        Me.menuItemGetIdentifier.Text = "获取BundleId"
        '
        'menuInInstalGrid
        '
        Me.menuInInstalGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemOpenExplorer, Me.ToolStripSeparator2, Me.menuItemDelete, Me.ToolStripSeparator1, Me.menuItemGetIdentifier, Me.menuItemShareApp})
        Me.menuInInstalGrid.Name = "menuInInstalGrid"
        Me.menuInInstalGrid.Size = New System.Drawing.Size(202, 104)
        '
        'menuItemOpenExplorer
        '
        Me.menuItemOpenExplorer.Name = "menuItemOpenExplorer"
        Me.menuItemOpenExplorer.Size = New System.Drawing.Size(201, 22)
        Me.menuItemOpenExplorer.Text = "打开文件所在目录"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'menuItemDelete
        '
        Me.menuItemDelete.Name = "menuItemDelete"
        Me.menuItemDelete.Size = New System.Drawing.Size(201, 22)
        Me.menuItemDelete.Text = "删除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 162.0!))
        Me.tlpMain.Controls.Add(Me.pnlCategory, 2, 0)
        Me.tlpMain.Controls.Add(Me.lblInfo, 0, 2)
        Me.tlpMain.Controls.Add(Me.pnlContainer, 0, 0)
        Me.tlpMain.Location = New System.Drawing.Point(0, 27)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Size = New System.Drawing.Size(810, 603)
        Me.tlpMain.TabIndex = 34
        '
        'btnSelectDeviceType
        '
        Me.btnSelectDeviceType.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectDeviceType.BindingForm = Nothing
        Me.btnSelectDeviceType.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDeviceType.Location = New System.Drawing.Point(5, 2)
        Me.btnSelectDeviceType.Name = "btnSelectDeviceType"
        Me.btnSelectDeviceType.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnSelectDeviceType.Selectable = True
        Me.btnSelectDeviceType.Size = New System.Drawing.Size(75, 22)
        Me.btnSelectDeviceType.TabIndex = 35
        Me.btnSelectDeviceType.tbAdriftIconWhenHover = False
        Me.btnSelectDeviceType.tbAutoSize = False
        Me.btnSelectDeviceType.tbAutoSizeEx = False
        Me.btnSelectDeviceType.tbBackgroundImage = Nothing
        Me.btnSelectDeviceType.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDeviceType.tbBadgeNumber = 0
        Me.btnSelectDeviceType.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectDeviceType.tbIconHoldPlace = True
        Me.btnSelectDeviceType.tbIconImage = Nothing
        Me.btnSelectDeviceType.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDeviceType.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDeviceType.tbIconMore = True
        Me.btnSelectDeviceType.tbIconMouseDown = Nothing
        Me.btnSelectDeviceType.tbIconMouseHover = Nothing
        Me.btnSelectDeviceType.tbIconMouseLeave = Nothing
        Me.btnSelectDeviceType.tbIconPlaceText = 2
        Me.btnSelectDeviceType.tbImageDisabled = Nothing
        Me.btnSelectDeviceType.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSelectDeviceType.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnSelectDeviceType.tbImageMouseLeave = My.Resources.Resources.button_mousemove
        Me.btnSelectDeviceType.tbShadow = False
        Me.btnSelectDeviceType.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSelectDeviceType.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSelectDeviceType.tbShowToolTipOnButton = False
        Me.btnSelectDeviceType.tbSplit = ""
        Me.btnSelectDeviceType.tbText = "设备类型"
        Me.btnSelectDeviceType.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDeviceType.tbTextColor = System.Drawing.Color.Black
        Me.btnSelectDeviceType.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSelectDeviceType.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSelectDeviceType.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSelectDeviceType.tbTextEnable = False
        Me.btnSelectDeviceType.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDeviceType.tbToolTip = ""
        Me.btnSelectDeviceType.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectDeviceType.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnSelectDownloadDate
        '
        Me.btnSelectDownloadDate.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectDownloadDate.BindingForm = Nothing
        Me.btnSelectDownloadDate.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDownloadDate.Location = New System.Drawing.Point(85, 2)
        Me.btnSelectDownloadDate.Name = "btnSelectDownloadDate"
        Me.btnSelectDownloadDate.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnSelectDownloadDate.Selectable = True
        Me.btnSelectDownloadDate.Size = New System.Drawing.Size(75, 22)
        Me.btnSelectDownloadDate.TabIndex = 35
        Me.btnSelectDownloadDate.tbAdriftIconWhenHover = False
        Me.btnSelectDownloadDate.tbAutoSize = False
        Me.btnSelectDownloadDate.tbAutoSizeEx = False
        Me.btnSelectDownloadDate.tbBackgroundImage = Nothing
        Me.btnSelectDownloadDate.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDownloadDate.tbBadgeNumber = 0
        Me.btnSelectDownloadDate.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectDownloadDate.tbIconHoldPlace = True
        Me.btnSelectDownloadDate.tbIconImage = Nothing
        Me.btnSelectDownloadDate.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDownloadDate.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDownloadDate.tbIconMore = True
        Me.btnSelectDownloadDate.tbIconMouseDown = Nothing
        Me.btnSelectDownloadDate.tbIconMouseHover = Nothing
        Me.btnSelectDownloadDate.tbIconMouseLeave = Nothing
        Me.btnSelectDownloadDate.tbIconPlaceText = 2
        Me.btnSelectDownloadDate.tbImageDisabled = Nothing
        Me.btnSelectDownloadDate.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSelectDownloadDate.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnSelectDownloadDate.tbImageMouseLeave = My.Resources.Resources.button_mousemove
        Me.btnSelectDownloadDate.tbShadow = False
        Me.btnSelectDownloadDate.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSelectDownloadDate.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSelectDownloadDate.tbShowToolTipOnButton = False
        Me.btnSelectDownloadDate.tbSplit = ""
        Me.btnSelectDownloadDate.tbText = "下载日期"
        Me.btnSelectDownloadDate.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDownloadDate.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectDownloadDate.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSelectDownloadDate.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSelectDownloadDate.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectDownloadDate.tbTextEnable = False
        Me.btnSelectDownloadDate.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDownloadDate.tbToolTip = ""
        Me.btnSelectDownloadDate.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectDownloadDate.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnSelectAppleId
        '
        Me.btnSelectAppleId.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectAppleId.BindingForm = Nothing
        Me.btnSelectAppleId.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectAppleId.Location = New System.Drawing.Point(166, 2)
        Me.btnSelectAppleId.Name = "btnSelectAppleId"
        Me.btnSelectAppleId.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnSelectAppleId.Selectable = True
        Me.btnSelectAppleId.Size = New System.Drawing.Size(70, 22)
        Me.btnSelectAppleId.TabIndex = 36
        Me.btnSelectAppleId.tbAdriftIconWhenHover = False
        Me.btnSelectAppleId.tbAutoSize = False
        Me.btnSelectAppleId.tbAutoSizeEx = False
        Me.btnSelectAppleId.tbBackgroundImage = Nothing
        Me.btnSelectAppleId.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectAppleId.tbBadgeNumber = 0
        Me.btnSelectAppleId.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectAppleId.tbIconHoldPlace = True
        Me.btnSelectAppleId.tbIconImage = Nothing
        Me.btnSelectAppleId.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectAppleId.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectAppleId.tbIconMore = True
        Me.btnSelectAppleId.tbIconMouseDown = Nothing
        Me.btnSelectAppleId.tbIconMouseHover = Nothing
        Me.btnSelectAppleId.tbIconMouseLeave = Nothing
        Me.btnSelectAppleId.tbIconPlaceText = 2
        Me.btnSelectAppleId.tbImageDisabled = Nothing
        Me.btnSelectAppleId.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSelectAppleId.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnSelectAppleId.tbImageMouseLeave = My.Resources.Resources.button_mousemove
        Me.btnSelectAppleId.tbShadow = False
        Me.btnSelectAppleId.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSelectAppleId.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSelectAppleId.tbShowToolTipOnButton = False
        Me.btnSelectAppleId.tbSplit = ""
        Me.btnSelectAppleId.tbText = "分发编码"
        Me.btnSelectAppleId.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectAppleId.tbTextColor = System.Drawing.Color.Black
        Me.btnSelectAppleId.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSelectAppleId.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSelectAppleId.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSelectAppleId.tbTextEnable = False
        Me.btnSelectAppleId.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectAppleId.tbToolTip = ""
        Me.btnSelectAppleId.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectAppleId.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnSelectDirectory
        '
        Me.btnSelectDirectory.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectDirectory.BindingForm = Nothing
        Me.btnSelectDirectory.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDirectory.Location = New System.Drawing.Point(242, 2)
        Me.btnSelectDirectory.Name = "btnSelectDirectory"
        Me.btnSelectDirectory.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnSelectDirectory.Selectable = True
        Me.btnSelectDirectory.Size = New System.Drawing.Size(70, 22)
        Me.btnSelectDirectory.TabIndex = 37
        Me.btnSelectDirectory.tbAdriftIconWhenHover = False
        Me.btnSelectDirectory.tbAutoSize = False
        Me.btnSelectDirectory.tbAutoSizeEx = False
        Me.btnSelectDirectory.tbBackgroundImage = Nothing
        Me.btnSelectDirectory.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDirectory.tbBadgeNumber = 0
        Me.btnSelectDirectory.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectDirectory.tbIconHoldPlace = True
        Me.btnSelectDirectory.tbIconImage = Nothing
        Me.btnSelectDirectory.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDirectory.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnSelectDirectory.tbIconMore = True
        Me.btnSelectDirectory.tbIconMouseDown = Nothing
        Me.btnSelectDirectory.tbIconMouseHover = Nothing
        Me.btnSelectDirectory.tbIconMouseLeave = Nothing
        Me.btnSelectDirectory.tbIconPlaceText = 2
        Me.btnSelectDirectory.tbImageDisabled = Nothing
        Me.btnSelectDirectory.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSelectDirectory.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnSelectDirectory.tbImageMouseLeave = My.Resources.Resources.button_mousemove
        Me.btnSelectDirectory.tbShadow = False
        Me.btnSelectDirectory.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSelectDirectory.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSelectDirectory.tbShowToolTipOnButton = False
        Me.btnSelectDirectory.tbSplit = ""
        Me.btnSelectDirectory.tbText = "开发环境"
        Me.btnSelectDirectory.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectDirectory.tbTextColor = System.Drawing.Color.Black
        Me.btnSelectDirectory.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSelectDirectory.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSelectDirectory.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSelectDirectory.tbTextEnable = False
        Me.btnSelectDirectory.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectDirectory.tbToolTip = ""
        Me.btnSelectDirectory.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectDirectory.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'chkGame
        '
        Me.chkGame.AutoSize = True
        Me.chkGame.BackColor = System.Drawing.Color.Transparent
        Me.chkGame.Location = New System.Drawing.Point(396, 5)
        Me.chkGame.Name = "chkGame"
        Me.chkGame.Size = New System.Drawing.Size(48, 16)
        Me.chkGame.TabIndex = 38
        Me.chkGame.Text = ""
        Me.chkGame.UseVisualStyleBackColor = False
        '
        'menuQueryNativeApp
        '
        Me.menuQueryNativeApp.Name = "menuQueryNativeApp"
        Me.menuQueryNativeApp.Size = New System.Drawing.Size(61, 4)
        '
        'menuInstall
        '
        Me.menuInstall.Name = "menuInstall"
        Me.menuInstall.Size = New System.Drawing.Size(61, 4)
        '
        'TmrLoad
        '
        Me.TmrLoad.Interval = 500
        '
        'menuDeviceType
        '
        Me.menuDeviceType.Name = "menuAppleId"
        Me.menuDeviceType.Size = New System.Drawing.Size(61, 4)
        '
        'menuDownloadDate
        '
        Me.menuDownloadDate.Name = "menuQueryNativeApp"
        Me.menuDownloadDate.Size = New System.Drawing.Size(61, 4)
        '
        'menuAppleId
        '
        Me.menuAppleId.Name = "menuQueryNativeApp"
        Me.menuAppleId.Size = New System.Drawing.Size(61, 4)
        '
        'menuDirectory
        '
        Me.menuDirectory.Name = "menuQueryNativeApp"
        Me.menuDirectory.Size = New System.Drawing.Size(61, 4)
        '
        'btnCracked
        '
        Me.btnCracked.BackColor = System.Drawing.Color.Transparent
        Me.btnCracked.BindingForm = Nothing
        Me.btnCracked.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCracked.Location = New System.Drawing.Point(318, 2)
        Me.btnCracked.Name = "btnCracked"
        Me.btnCracked.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnCracked.Selectable = True
        Me.btnCracked.Size = New System.Drawing.Size(70, 22)
        Me.btnCracked.TabIndex = 40
        Me.btnCracked.tbAdriftIconWhenHover = False
        Me.btnCracked.tbAutoSize = False
        Me.btnCracked.tbAutoSizeEx = False
        Me.btnCracked.tbBackgroundImage = Nothing
        Me.btnCracked.tbBackgroundImageState = Welmero.Components.ImageState.Enable
        Me.btnCracked.tbBadgeNumber = 0
        Me.btnCracked.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCracked.tbIconHoldPlace = True
        Me.btnCracked.tbIconImage = Nothing
        Me.btnCracked.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCracked.tbIconImageState = Welmero.Components.ImageState.Enable
        Me.btnCracked.tbIconMore = True
        Me.btnCracked.tbIconMouseDown = Nothing
        Me.btnCracked.tbIconMouseHover = Nothing
        Me.btnCracked.tbIconMouseLeave = Nothing
        Me.btnCracked.tbIconPlaceText = 2
        Me.btnCracked.tbImageDisabled = Nothing
        Me.btnCracked.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnCracked.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnCracked.tbImageMouseLeave = My.Resources.Resources.button_mousemove
        Me.btnCracked.tbShadow = False
        Me.btnCracked.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCracked.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCracked.tbShowToolTipOnButton = False
        Me.btnCracked.tbSplit = ""
        Me.btnCracked.tbText = "已破解"
        Me.btnCracked.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCracked.tbTextColor = System.Drawing.Color.Black
        Me.btnCracked.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCracked.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCracked.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCracked.tbTextEnable = False
        Me.btnCracked.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCracked.tbToolTip = ""
        Me.btnCracked.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCracked.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'menuCracked
        '
        Me.menuCracked.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCrackInfoAll, Me.ToolStripSeparator3, Me.menuCrackInfoCraked, Me.menuCrackInfoUnCraked})
        Me.menuCracked.Name = "menuAppleId"
        Me.menuCracked.Size = New System.Drawing.Size(99, 76)
        '
        'menuCrackInfoAll
        '
        Me.menuCrackInfoAll.Checked = True
        Me.menuCrackInfoAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.menuCrackInfoAll.Name = "menuCrackInfoAll"
        Me.menuCrackInfoAll.Size = New System.Drawing.Size(98, 22)
        Me.menuCrackInfoAll.Text = "全部"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(95, 6)
        '
        'menuCrackInfoCraked
        '
        Me.menuCrackInfoCraked.Name = "menuCrackInfoCraked"
        Me.menuCrackInfoCraked.Size = New System.Drawing.Size(98, 22)
        Me.menuCrackInfoCraked.Text = "已破解"
        '
        'menuCrackInfoUnCraked
        '
        Me.menuCrackInfoUnCraked.Name = "menuCrackInfoUnCraked"
        Me.menuCrackInfoUnCraked.Size = New System.Drawing.Size(98, 22)
        Me.menuCrackInfoUnCraked.Text = "未破解"
        '
        'LocalSoftForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.btnCracked)
        Me.Controls.Add(Me.chkGame)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.btnSelectDeviceType)
        Me.Controls.Add(Me.btnSelectAppleId)
        Me.Controls.Add(Me.btnSelectDownloadDate)
        Me.Controls.Add(Me.tbSearch)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.btnSelectDirectory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "LocalSoftForm"
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbGuiWatermark = Nothing
        Me.tbSplit = ""
        Me.Text = "本地软件"
        Me.pnlCategory.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuInInstalGrid.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.menuCracked.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

End Namespace
