Namespace Welmero.AppUnion
Partial Public Class LocalWallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSyncToDevice = New Welmero.Components.tbButton()
        Me.pnl_Container = New Welmero.Components.tbPanel()
        Me.menuWallpaper = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiLook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssLook = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssOpenExplorer = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDelete = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiShareToWeiBo = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDownloadWallpaper = New Welmero.Components.tbPanel()
        Me.lblGetWallpaper = New System.Windows.Forms.Label()
        Me.btnGetIWallpaper = New Welmero.Components.tbButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblWallpaper = New System.Windows.Forms.Label()
        Me.lblWallpaperDescription = New System.Windows.Forms.Label()
        Me.lblWallpaperTitle = New System.Windows.Forms.Label()
        Me.picWallpaper = New System.Windows.Forms.PictureBox()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnAllSelect = New Welmero.Components.tbButton()
        Me.btnSelectRev = New Welmero.Components.tbButton()
        Me.btniPhone4 = New Welmero.Components.tbRadioButton()
        Me.btniPhone = New Welmero.Components.tbRadioButton()
        Me.btniPad = New Welmero.Components.tbRadioButton()
        Me.menuSyncToDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.pnl_Container.SuspendLayout()
        Me.menuWallpaper.SuspendLayout()
        Me.pnlDownloadWallpaper.SuspendLayout()
        CType(Me.picWallpaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSyncToDevice
        '
        Me.btnSyncToDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnSyncToDevice.BindingForm = Nothing
        Me.btnSyncToDevice.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.Location = New System.Drawing.Point(242, 2)
        Me.btnSyncToDevice.Name = "btnSyncToDevice"
        Me.btnSyncToDevice.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.btnSyncToDevice.Selectable = True
        Me.btnSyncToDevice.Size = New System.Drawing.Size(98, 23)
        Me.btnSyncToDevice.TabIndex = 33
        Me.btnSyncToDevice.tbAdriftIconWhenHover = False
        Me.btnSyncToDevice.tbAutoSize = False
        Me.btnSyncToDevice.tbAutoSizeEx = True
        Me.btnSyncToDevice.tbBackgroundImage = Nothing
        Me.btnSyncToDevice.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnSyncToDevice.tbBadgeNumber = 0
        Me.btnSyncToDevice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSyncToDevice.tbIconHoldPlace = True
        Me.btnSyncToDevice.tbIconImage = Global.My.Resources.Resources.icon_sync_small
        Me.btnSyncToDevice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncToDevice.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSyncToDevice.tbIconMore = True
        Me.btnSyncToDevice.tbIconMouseDown = Nothing
        Me.btnSyncToDevice.tbIconMouseHover = Nothing
        Me.btnSyncToDevice.tbIconMouseLeave = Global.My.Resources.Resources.icon_sync_small
        Me.btnSyncToDevice.tbIconPlaceText = 2
        Me.btnSyncToDevice.tbImageDisabled = Nothing
        Me.btnSyncToDevice.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnSyncToDevice.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnSyncToDevice.tbImageMouseLeave = Nothing
        Me.btnSyncToDevice.tbShadow = False
        Me.btnSyncToDevice.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSyncToDevice.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSyncToDevice.tbShowToolTipOnButton = False
        Me.btnSyncToDevice.tbSplit = ""
        Me.btnSyncToDevice.tbText = ""
        Me.btnSyncToDevice.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncToDevice.tbTextColor = System.Drawing.Color.Black
        Me.btnSyncToDevice.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSyncToDevice.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSyncToDevice.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSyncToDevice.tbTextEnable = False
        Me.btnSyncToDevice.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.tbToolTip = ""
        Me.btnSyncToDevice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSyncToDevice.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnl_Container
        '
        Me.pnl_Container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Container.BackColor = System.Drawing.Color.White
        Me.pnl_Container.ContextMenuStrip = Me.menuWallpaper
        Me.pnl_Container.Controls.Add(Me.pnlDownloadWallpaper)
        Me.pnl_Container.Location = New System.Drawing.Point(0, 27)
        Me.pnl_Container.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(838, 664)
        Me.pnl_Container.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnl_Container.TabIndex = 36
        Me.pnl_Container.tbBackgroundImage = Nothing
        Me.pnl_Container.tbShowWatermark = False
        Me.pnl_Container.tbSplit = ""
        Me.pnl_Container.tbWatermark = Nothing
        Me.pnl_Container.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnl_Container.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'menuWallpaper
        '
        Me.menuWallpaper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLook, Me.tssLook, Me.tsmiRefresh, Me.tsmiOpenExplorer, Me.tssOpenExplorer, Me.tsmiDelete, Me.tssDelete, Me.tsmiShareToWeiBo})
        Me.menuWallpaper.Name = "menuWallpaper"
        Me.menuWallpaper.Size = New System.Drawing.Size(159, 132)
        '
        'tsmiLook
        '
        Me.tsmiLook.Name = "tsmiLook"
        Me.tsmiLook.Size = New System.Drawing.Size(158, 22)
        Me.tsmiLook.Text = "预览((不能用十分重要)"
        '
        'tssLook
        '
        Me.tssLook.Name = "tssLook"
        Me.tssLook.Size = New System.Drawing.Size(155, 6)
        '
        'tsmiRefresh
        '
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.tsmiRefresh.Size = New System.Drawing.Size(158, 22)
        Me.tsmiRefresh.Text = ""
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(158, 22)
        Me.tsmiOpenExplorer.Text = ""
        '
        'tssOpenExplorer
        '
        Me.tssOpenExplorer.Name = "tssOpenExplorer"
        Me.tssOpenExplorer.Size = New System.Drawing.Size(155, 6)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(158, 22)
        Me.tsmiDelete.Text = ""
        '
        'tssDelete
        '
        Me.tssDelete.Name = "tssDelete"
        Me.tssDelete.Size = New System.Drawing.Size(155, 6)
        '
        'tsmiShareToWeiBo
        '
        Me.tsmiShareToWeiBo.Image = Global.My.Resources.Resources.sinaTLog1
        Me.tsmiShareToWeiBo.Name = "tsmiShareToWeiBo"
        Me.tsmiShareToWeiBo.Size = New System.Drawing.Size(158, 22)
        Me.tsmiShareToWeiBo.Text = "分享到新浪微薄"
        '
        'pnlDownloadWallpaper
        '
        Me.pnlDownloadWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlDownloadWallpaper.BackColor = System.Drawing.Color.White
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblGetWallpaper)
        Me.pnlDownloadWallpaper.Controls.Add(Me.btnGetIWallpaper)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblDescription)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaper)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaperDescription)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaperTitle)
        Me.pnlDownloadWallpaper.Controls.Add(Me.picWallpaper)
        Me.pnlDownloadWallpaper.Location = New System.Drawing.Point(110, 120)
        Me.pnlDownloadWallpaper.Name = "pnlDownloadWallpaper"
        Me.pnlDownloadWallpaper.Size = New System.Drawing.Size(618, 357)
        Me.pnlDownloadWallpaper.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlDownloadWallpaper.TabIndex = 19
        Me.pnlDownloadWallpaper.tbBackgroundImage = Global.My.Resources.Resources.panel_iBooks_bg
        Me.pnlDownloadWallpaper.tbShowWatermark = False
        Me.pnlDownloadWallpaper.tbSplit = ""
        Me.pnlDownloadWallpaper.tbWatermark = Nothing
        Me.pnlDownloadWallpaper.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDownloadWallpaper.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlDownloadWallpaper.Visible = False
        '
        'lblGetWallpaper
        '
        Me.lblGetWallpaper.AutoSize = True
        Me.lblGetWallpaper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetWallpaper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetWallpaper.Location = New System.Drawing.Point(146, 255)
        Me.lblGetWallpaper.Name = "lblGetWallpaper"
        Me.lblGetWallpaper.Size = New System.Drawing.Size(173, 12)
        Me.lblGetWallpaper.TabIndex = 30
        Me.lblGetWallpaper.Text = ""
        '
        'btnGetIWallpaper
        '
        Me.btnGetIWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetIWallpaper.BackColor = System.Drawing.Color.Transparent
        Me.btnGetIWallpaper.BindingForm = Nothing
        Me.btnGetIWallpaper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetIWallpaper.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIWallpaper.Location = New System.Drawing.Point(342, 255)
        Me.btnGetIWallpaper.Name = "btnGetIWallpaper"
        Me.btnGetIWallpaper.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGetIWallpaper.Selectable = True
        Me.btnGetIWallpaper.Size = New System.Drawing.Size(12, 12)
        Me.btnGetIWallpaper.TabIndex = 29
        Me.btnGetIWallpaper.TabStop = False
        Me.btnGetIWallpaper.tbAdriftIconWhenHover = False
        Me.btnGetIWallpaper.tbAutoSize = False
        Me.btnGetIWallpaper.tbAutoSizeEx = False
        Me.btnGetIWallpaper.tbBackgroundImage = Global.My.Resources.Resources.icon_arrow
        Me.btnGetIWallpaper.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnGetIWallpaper.tbBadgeNumber = 0
        Me.btnGetIWallpaper.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGetIWallpaper.tbIconHoldPlace = True
        Me.btnGetIWallpaper.tbIconImage = Nothing
        Me.btnGetIWallpaper.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetIWallpaper.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnGetIWallpaper.tbIconMore = False
        Me.btnGetIWallpaper.tbIconMouseDown = Nothing
        Me.btnGetIWallpaper.tbIconMouseHover = Nothing
        Me.btnGetIWallpaper.tbIconMouseLeave = Nothing
        Me.btnGetIWallpaper.tbIconPlaceText = 2
        Me.btnGetIWallpaper.tbImageDisabled = Nothing
        Me.btnGetIWallpaper.tbImageMouseDown = Nothing
        Me.btnGetIWallpaper.tbImageMouseHover = Nothing
        Me.btnGetIWallpaper.tbImageMouseLeave = Nothing
        Me.btnGetIWallpaper.tbShadow = False
        Me.btnGetIWallpaper.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnGetIWallpaper.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGetIWallpaper.tbShowToolTipOnButton = False
        Me.btnGetIWallpaper.tbSplit = ""
        Me.btnGetIWallpaper.tbText = ""
        Me.btnGetIWallpaper.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGetIWallpaper.tbTextColor = Global.System.Drawing.Color.Black
        Me.btnGetIWallpaper.tbTextColorDisable = Me.GrayTextColor
        Me.btnGetIWallpaper.tbTextColorDown = System.Drawing.Color.Black
        Me.btnGetIWallpaper.tbTextColorHover = Me.GrayTextColor
        Me.btnGetIWallpaper.tbTextEnable = False
        Me.btnGetIWallpaper.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIWallpaper.tbToolTip = ""
        Me.btnGetIWallpaper.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGetIWallpaper.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(146, 206)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(342, 43)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Text = ""
        '
        'lblWallpaper
        '
        Me.lblWallpaper.AutoSize = True
        Me.lblWallpaper.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblWallpaper.Location = New System.Drawing.Point(145, 170)
        Me.lblWallpaper.Name = "lblWallpaper"
        Me.lblWallpaper.Size = New System.Drawing.Size(76, 16)
        Me.lblWallpaper.TabIndex = 27
        Me.lblWallpaper.Text = ""
        '
        'lblWallpaperDescription
        '
        Me.lblWallpaperDescription.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblWallpaperDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblWallpaperDescription.Location = New System.Drawing.Point(39, 88)
        Me.lblWallpaperDescription.Name = "lblWallpaperDescription"
        Me.lblWallpaperDescription.Size = New System.Drawing.Size(515, 52)
        Me.lblWallpaperDescription.TabIndex = 26
        Me.lblWallpaperDescription.Text = ""
        '
        'lblWallpaperTitle
        '
        Me.lblWallpaperTitle.AutoSize = True
        Me.lblWallpaperTitle.Location = New System.Drawing.Point(32, 32)
        Me.lblWallpaperTitle.Name = "lblWallpaperTitle"
        Me.lblWallpaperTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblWallpaperTitle.TabIndex = 25
        Me.lblWallpaperTitle.Text = ""
        '
        'picWallpaper
        '
        Me.picWallpaper.BackColor = System.Drawing.Color.Transparent
        Me.picWallpaper.Image = Global.My.Resources.Resources.localwallpaper_icon_big
        Me.picWallpaper.Location = New System.Drawing.Point(50, 166)
        Me.picWallpaper.Name = "picWallpaper"
        Me.picWallpaper.Size = New System.Drawing.Size(82, 70)
        Me.picWallpaper.TabIndex = 17
        Me.picWallpaper.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(518, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(57, 23)
        Me.btnDelete.TabIndex = 38
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = Global.My.Resources.Resources.icon_add
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Global.My.Resources.Resources.icon_add
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnDelete.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = ""
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = Me.GrayTextColor
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDown = Me.GrayTextColor
        Me.btnDelete.tbTextColorHover = Me.GrayTextColor
        Me.btnDelete.tbTextEnable = False
        Me.btnDelete.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnAllSelect
        '
        Me.btnAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnAllSelect.BindingForm = Nothing
        Me.btnAllSelect.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.Location = New System.Drawing.Point(600, 2)
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAllSelect.Selectable = True
        Me.btnAllSelect.Size = New System.Drawing.Size(59, 23)
        Me.btnAllSelect.TabIndex = 37
        Me.btnAllSelect.tbAdriftIconWhenHover = False
        Me.btnAllSelect.tbAutoSize = False
        Me.btnAllSelect.tbAutoSizeEx = True
        Me.btnAllSelect.tbBackgroundImage = Nothing
        Me.btnAllSelect.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnAllSelect.tbBadgeNumber = 0
        Me.btnAllSelect.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAllSelect.tbIconHoldPlace = True
        Me.btnAllSelect.tbIconImage = Global.My.Resources.Resources.button_selectall
        Me.btnAllSelect.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAllSelect.tbIconMore = False
        Me.btnAllSelect.tbIconMouseDown = Nothing
        Me.btnAllSelect.tbIconMouseHover = Nothing
        Me.btnAllSelect.tbIconMouseLeave = Global.My.Resources.Resources.button_selectall
        Me.btnAllSelect.tbIconPlaceText = 2
        Me.btnAllSelect.tbImageDisabled = Nothing
        Me.btnAllSelect.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnAllSelect.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnAllSelect.tbImageMouseLeave = Nothing
        Me.btnAllSelect.tbShadow = False
        Me.btnAllSelect.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAllSelect.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAllSelect.tbShowToolTipOnButton = False
        Me.btnAllSelect.tbSplit = ""
        Me.btnAllSelect.tbText = ""
        Me.btnAllSelect.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbTextColor = Me.GrayTextColor
        Me.btnAllSelect.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextColorDown = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextColorHover = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextEnable = False
        Me.btnAllSelect.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.tbToolTip = ""
        Me.btnAllSelect.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAllSelect.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnSelectRev
        '
        Me.btnSelectRev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectRev.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectRev.BindingForm = Nothing
        Me.btnSelectRev.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.Location = New System.Drawing.Point(668, 2)
        Me.btnSelectRev.Name = "btnSelectRev"
        Me.btnSelectRev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSelectRev.Selectable = True
        Me.btnSelectRev.Size = New System.Drawing.Size(59, 23)
        Me.btnSelectRev.TabIndex = 39
        Me.btnSelectRev.tbAdriftIconWhenHover = False
        Me.btnSelectRev.tbAutoSize = False
        Me.btnSelectRev.tbAutoSizeEx = True
        Me.btnSelectRev.tbBackgroundImage = Nothing
        Me.btnSelectRev.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnSelectRev.tbBadgeNumber = 0
        Me.btnSelectRev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectRev.tbIconHoldPlace = True
        Me.btnSelectRev.tbIconImage = Global.My.Resources.Resources.button_reselect
        Me.btnSelectRev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectRev.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSelectRev.tbIconMore = False
        Me.btnSelectRev.tbIconMouseDown = Nothing
        Me.btnSelectRev.tbIconMouseHover = Nothing
        Me.btnSelectRev.tbIconMouseLeave = Global.My.Resources.Resources.button_reselect
        Me.btnSelectRev.tbIconPlaceText = 2
        Me.btnSelectRev.tbImageDisabled = Nothing
        Me.btnSelectRev.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnSelectRev.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnSelectRev.tbImageMouseLeave = Nothing
        Me.btnSelectRev.tbShadow = False
        Me.btnSelectRev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnSelectRev.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSelectRev.tbShowToolTipOnButton = False
        Me.btnSelectRev.tbSplit = ""
        Me.btnSelectRev.tbText = ""
        Me.btnSelectRev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectRev.tbTextColor = System.Drawing.Color.Black
        Me.btnSelectRev.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSelectRev.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSelectRev.tbTextColorHover = Me.GrayTextColor
        Me.btnSelectRev.tbTextEnable = False
        Me.btnSelectRev.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.tbToolTip = ""
        Me.btnSelectRev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectRev.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btniPhone4
        '
        Me.btniPhone4.Appearance = System.Windows.Forms.Appearance.Button
        Me.btniPhone4.BackColor = System.Drawing.Color.Transparent
        Me.btniPhone4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btniPhone4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btniPhone4.ForeColor_Checked = System.Drawing.Color.White
        Me.btniPhone4.Location = New System.Drawing.Point(1, 2)
        Me.btniPhone4.Name = "btniPhone4"
        Me.btniPhone4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btniPhone4.Size = New System.Drawing.Size(68, 23)
        Me.btniPhone4.TabIndex = 40
        Me.btniPhone4.TabStop = True
        Me.btniPhone4.tbAdriftIconWhenHover = False
        Me.btniPhone4.tbAutoSize = False
        Me.btniPhone4.tbBadgeNumber = 0
        Me.btniPhone4.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btniPhone4.tbIconCheckedMouseDown = Nothing
        Me.btniPhone4.tbIconCheckedMouseHover = Nothing
        Me.btniPhone4.tbIconCheckedMouseLeave = Nothing
        Me.btniPhone4.tbIconHoldPlace = True
        Me.btniPhone4.tbIconImage = Nothing
        Me.btniPhone4.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btniPhone4.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btniPhone4.tbIconPlaceText = 5
        Me.btniPhone4.tbIconUnCheckedMouseDown = Nothing
        Me.btniPhone4.tbIconUnCheckedMouseHover = Nothing
        Me.btniPhone4.tbIconUnCheckedMouseLeave = Nothing
        Me.btniPhone4.tbImageBackground = Nothing
        Me.btniPhone4.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btniPhone4.tbImageCheckedMouseDown = Nothing
        Me.btniPhone4.tbImageCheckedMouseHover = Nothing
        Me.btniPhone4.tbImageCheckedMouseLeave = Global.My.Resources.Resources.button_mousedown
        Me.btniPhone4.tbImageUnCheckedMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btniPhone4.tbImageUnCheckedMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btniPhone4.tbImageUnCheckedMouseLeave = Nothing
        Me.btniPhone4.tbShadow = False
        Me.btniPhone4.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btniPhone4.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btniPhone4.tbSpace = 5
        Me.btniPhone4.tbSplit = ""
        Me.btniPhone4.tbToolTip = ""
        Me.btniPhone4.Text = ""
        Me.btniPhone4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btniPhone4.UseVisualStyleBackColor = False
        '
        'btniPhone
        '
        Me.btniPhone.Appearance = System.Windows.Forms.Appearance.Button
        Me.btniPhone.BackColor = System.Drawing.Color.Transparent
        Me.btniPhone.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btniPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btniPhone.ForeColor_Checked = System.Drawing.Color.White
        Me.btniPhone.Location = New System.Drawing.Point(71, 2)
        Me.btniPhone.Name = "btniPhone"
        Me.btniPhone.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btniPhone.Size = New System.Drawing.Size(68, 23)
        Me.btniPhone.TabIndex = 42
        Me.btniPhone.TabStop = True
        Me.btniPhone.tbAdriftIconWhenHover = False
        Me.btniPhone.tbAutoSize = False
        Me.btniPhone.tbBadgeNumber = 0
        Me.btniPhone.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btniPhone.tbIconCheckedMouseDown = Nothing
        Me.btniPhone.tbIconCheckedMouseHover = Nothing
        Me.btniPhone.tbIconCheckedMouseLeave = Nothing
        Me.btniPhone.tbIconHoldPlace = True
        Me.btniPhone.tbIconImage = Nothing
        Me.btniPhone.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btniPhone.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btniPhone.tbIconPlaceText = 5
        Me.btniPhone.tbIconUnCheckedMouseDown = Nothing
        Me.btniPhone.tbIconUnCheckedMouseHover = Nothing
        Me.btniPhone.tbIconUnCheckedMouseLeave = Nothing
        Me.btniPhone.tbImageBackground = Nothing
        Me.btniPhone.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btniPhone.tbImageCheckedMouseDown = Nothing
        Me.btniPhone.tbImageCheckedMouseHover = Nothing
        Me.btniPhone.tbImageCheckedMouseLeave = Global.My.Resources.Resources.button_mousedown
        Me.btniPhone.tbImageUnCheckedMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btniPhone.tbImageUnCheckedMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btniPhone.tbImageUnCheckedMouseLeave = Nothing
        Me.btniPhone.tbShadow = False
        Me.btniPhone.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btniPhone.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btniPhone.tbSpace = 5
        Me.btniPhone.tbSplit = ""
        Me.btniPhone.tbToolTip = ""
        Me.btniPhone.Text = ""
        Me.btniPhone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btniPhone.UseVisualStyleBackColor = False
        '
        'btniPad
        '
        Me.btniPad.Appearance = System.Windows.Forms.Appearance.Button
        Me.btniPad.BackColor = System.Drawing.Color.Transparent
        Me.btniPad.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btniPad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btniPad.ForeColor_Checked = System.Drawing.Color.White
        Me.btniPad.Location = New System.Drawing.Point(141, 2)
        Me.btniPad.Name = "btniPad"
        Me.btniPad.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btniPad.Size = New System.Drawing.Size(68, 23)
        Me.btniPad.TabIndex = 41
        Me.btniPad.TabStop = True
        Me.btniPad.tbAdriftIconWhenHover = False
        Me.btniPad.tbAutoSize = False
        Me.btniPad.tbBadgeNumber = 0
        Me.btniPad.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btniPad.tbIconCheckedMouseDown = Nothing
        Me.btniPad.tbIconCheckedMouseHover = Nothing
        Me.btniPad.tbIconCheckedMouseLeave = Nothing
        Me.btniPad.tbIconHoldPlace = True
        Me.btniPad.tbIconImage = Nothing
        Me.btniPad.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btniPad.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btniPad.tbIconPlaceText = 5
        Me.btniPad.tbIconUnCheckedMouseDown = Nothing
        Me.btniPad.tbIconUnCheckedMouseHover = Nothing
        Me.btniPad.tbIconUnCheckedMouseLeave = Nothing
        Me.btniPad.tbImageBackground = Nothing
        Me.btniPad.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btniPad.tbImageCheckedMouseDown = Nothing
        Me.btniPad.tbImageCheckedMouseHover = Nothing
        Me.btniPad.tbImageCheckedMouseLeave = Global.My.Resources.Resources.button_mousedown
        Me.btniPad.tbImageUnCheckedMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btniPad.tbImageUnCheckedMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btniPad.tbImageUnCheckedMouseLeave = Nothing
        Me.btniPad.tbShadow = False
        Me.btniPad.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btniPad.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btniPad.tbSpace = 5
        Me.btniPad.tbSplit = ""
        Me.btniPad.tbToolTip = ""
        Me.btniPad.Text = ""
        Me.btniPad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btniPad.UseVisualStyleBackColor = False
        '
        'menuSyncToDevice
        '
        Me.menuSyncToDevice.Name = "menuSyncToDevice"
        Me.menuSyncToDevice.Size = New System.Drawing.Size(61, 4)
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(759, 2)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(59, 23)
        Me.btnRefresh.TabIndex = 43
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Global.My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Global.My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnRefresh.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = ""
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = Me.GrayTextColor
        Me.btnRefresh.tbTextColorDisable = Me.GrayTextColor
        Me.btnRefresh.tbTextColorDown = Me.GrayTextColor
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRefresh.tbTextEnable = False
        Me.btnRefresh.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'LocalWallpaperForm
        '
        Me.CanResize = False
        Me.ClientSize = New System.Drawing.Size(838, 691)
        Me.Controls.Add(Me.btniPhone4)
        Me.Controls.Add(Me.btniPhone)
        Me.Controls.Add(Me.btnSyncToDevice)
        Me.Controls.Add(Me.btniPad)
        Me.Controls.Add(Me.pnl_Container)
        Me.Controls.Add(Me.btnSelectRev)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAllSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "LocalWallpaperForm"
        Me.tbGuiBackground = Global.My.Resources.Resources.frm_bg_sub
        Me.Text = "iWallpapers"
        Me.pnl_Container.ResumeLayout(False)
        Me.menuWallpaper.ResumeLayout(False)
        Me.pnlDownloadWallpaper.ResumeLayout(False)
        Me.pnlDownloadWallpaper.PerformLayout()
        CType(Me.picWallpaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
