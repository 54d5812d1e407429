Imports System.Runtime.InteropServices
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmWallpaperLocal
    Inherits frmDeviceBase

#Region " Windows 窗体设计器生成的代码 "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWallpaperLocal))
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.btnSelectAll = New Welmero.Components.tbButton
        Me.btnRefresh = New Welmero.Components.tbButton
        Me.btnDelete = New Welmero.Components.tbButton
        Me.btnImportTo = New Welmero.Components.tbButton
        Me.pnl_Container = New System.Windows.Forms.Panel
        Me.menuWallpaper = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiLook = New System.Windows.Forms.ToolStripMenuItem
        Me.tssLook = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem
        Me.tssOpenExplorer = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tssDelete = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImportTo = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlDownloadWallpaper = New System.Windows.Forms.Panel
        Me.picImportRingtone = New System.Windows.Forms.PictureBox
        Me.TbButton1 = New Welmero.Components.tbButton
        Me.lblWallpaperDescription = New Welmero.Components.tbLabel
        Me.lblWallpaperTitle = New Welmero.Components.tbLabel
        Me.btnGotoSite = New Welmero.Components.tbButton
        Me.lblGetWallpaper = New System.Windows.Forms.Label
        Me.lblWallpaper = New System.Windows.Forms.Label
        Me.pnlTop.SuspendLayout()
        Me.menuWallpaper.SuspendLayout()
        Me.pnlDownloadWallpaper.SuspendLayout()
        CType(Me.picImportRingtone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(757, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(733, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(709, 0)
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnSelectAll)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnImportTo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(781, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoWidth
        Me.pnlTop.TabIndex = 23
        Me.pnlTop.tbBackgroundImage = My.Resources.Resources.pnl_bg_navigation
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = "0,0,0,0"
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectAll.BindingForm = Nothing
        Me.btnSelectAll.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(660, 6)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSelectAll.Selectable = True
        Me.btnSelectAll.Size = New System.Drawing.Size(103, 21)
        Me.btnSelectAll.TabIndex = 22
        Me.btnSelectAll.tbAdriftIconWhenHover = False
        Me.btnSelectAll.tbAutoSize = False
        Me.btnSelectAll.tbAutoSizeEx = True
        Me.btnSelectAll.tbBackgroundImage = Nothing
        Me.btnSelectAll.tbBackgroundImageState = Welmero.Components.ImageState.MouseDown
        Me.btnSelectAll.tbBadgeNumber = 0
        Me.btnSelectAll.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectAll.tbEndEllipsis = False
        Me.btnSelectAll.tbIconHoldPlace = True
        Me.btnSelectAll.tbIconImage = My.Resources.Resources.btn_selectall_4
        Me.btnSelectAll.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectAll.tbIconImageState = Welmero.Components.ImageState.MouseDown
        Me.btnSelectAll.tbIconMore = False
        Me.btnSelectAll.tbIconMouseDown = Nothing
        Me.btnSelectAll.tbIconMouseHover = Nothing
        Me.btnSelectAll.tbIconMouseLeave = Nothing
        Me.btnSelectAll.tbIconPlaceText = CType(2, Byte)
        Me.btnSelectAll.tbIconReadOnly = Nothing
        Me.btnSelectAll.tbImageMouseDown = Nothing
        Me.btnSelectAll.tbImageMouseHover = Nothing
        Me.btnSelectAll.tbImageMouseLeave = Nothing
        Me.btnSelectAll.tbReadOnly = False
        Me.btnSelectAll.tbShadow = False
        Me.btnSelectAll.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSelectAll.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSelectAll.tbShowToolTipOnButton = False
        Me.btnSelectAll.tbSplit = "*87*86"
        Me.btnSelectAll.tbText = "全选"
        Me.btnSelectAll.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectAll.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnSelectAll.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSelectAll.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSelectAll.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSelectAll.tbTextMouseDownPlace = CType(2, Byte)
        Me.btnSelectAll.tbToolTip = ""
        Me.btnSelectAll.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectAll.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnSelectAll.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(756, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 20
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = My.Resources.Resources.btn_4_refresh
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.MouseDown
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbEndEllipsis = False
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Nothing
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.MouseLeave
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Nothing
        Me.btnRefresh.tbIconPlaceText = CType(2, Byte)
        Me.btnRefresh.tbIconReadOnly = Nothing
        Me.btnRefresh.tbImageMouseDown = Nothing
        Me.btnRefresh.tbImageMouseHover = Nothing
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbReadOnly = False
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = "0,0,0,0"
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.White
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.White
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRefresh.tbTextMouseDownPlace = CType(0, Byte)
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(105, 5)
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
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.MouseLeave
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbEndEllipsis = False
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.btn_delete_4
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.MouseDown
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Nothing
        Me.btnDelete.tbIconPlaceText = CType(2, Byte)
        Me.btnDelete.tbIconReadOnly = Nothing
        Me.btnDelete.tbImageMouseDown = Nothing
        Me.btnDelete.tbImageMouseHover = Nothing
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbReadOnly = False
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = "2*75"
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextMouseDownPlace = CType(2, Byte)
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImportTo
        '
        Me.btnImportTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnImportTo.BackColor = System.Drawing.Color.Transparent
        Me.btnImportTo.BindingForm = Nothing
        Me.btnImportTo.Enabled = False
        Me.btnImportTo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportTo.Location = New System.Drawing.Point(10, 5)
        Me.btnImportTo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImportTo.Name = "btnImportTo"
        Me.btnImportTo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportTo.Selectable = True
        Me.btnImportTo.Size = New System.Drawing.Size(96, 23)
        Me.btnImportTo.TabIndex = 6
        Me.btnImportTo.tbAdriftIconWhenHover = False
        Me.btnImportTo.tbAutoSize = False
        Me.btnImportTo.tbAutoSizeEx = True
        Me.btnImportTo.tbBackgroundImage = Nothing
        Me.btnImportTo.tbBackgroundImageState = Welmero.Components.ImageState.MouseLeave
        Me.btnImportTo.tbBadgeNumber = 0
        Me.btnImportTo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportTo.tbEndEllipsis = False
        Me.btnImportTo.tbIconHoldPlace = True
        Me.btnImportTo.tbIconImage = My.Resources.Resources.btn_import_4
        Me.btnImportTo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportTo.tbIconImageState = Welmero.Components.ImageState.MouseDown
        Me.btnImportTo.tbIconMore = False
        Me.btnImportTo.tbIconMouseDown = Nothing
        Me.btnImportTo.tbIconMouseHover = Nothing
        Me.btnImportTo.tbIconMouseLeave = Nothing
        Me.btnImportTo.tbIconPlaceText = CType(2, Byte)
        Me.btnImportTo.tbIconReadOnly = Nothing
        Me.btnImportTo.tbImageMouseDown = Nothing
        Me.btnImportTo.tbImageMouseHover = Nothing
        Me.btnImportTo.tbImageMouseLeave = Nothing
        Me.btnImportTo.tbReadOnly = False
        Me.btnImportTo.tbShadow = False
        Me.btnImportTo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportTo.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportTo.tbShowToolTipOnButton = False
        Me.btnImportTo.tbSplit = "|"
        Me.btnImportTo.tbText = "导入"
        Me.btnImportTo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportTo.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnImportTo.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnImportTo.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImportTo.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImportTo.tbTextMouseDownPlace = CType(2, Byte)
        Me.btnImportTo.tbToolTip = ""
        Me.btnImportTo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportTo.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnImportTo.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl_Container
        '
        Me.pnl_Container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnl_Container.Location = New System.Drawing.Point(0, 32)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(781, 542)
        Me.pnl_Container.TabIndex = 37
        '
        'menuWallpaper
        '
        Me.menuWallpaper.DropShadowEnabled = False
        Me.menuWallpaper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLook, Me.tssLook, Me.tsmiRefresh, Me.tsmiOpenExplorer, Me.tssOpenExplorer, Me.tsmiDelete, Me.tssDelete, Me.tsmiImportTo})
        Me.menuWallpaper.Name = "menuWallpaper"
        Me.menuWallpaper.Size = New System.Drawing.Size(135, 132)
        Me.menuWallpaper.tbBackColor = System.Drawing.Color.White
        Me.menuWallpaper.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.menuWallpaper.tbSelectedBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.menuWallpaper.tbSelectedTextColor = System.Drawing.Color.White
        '
        'tsmiLook
        '
        Me.tsmiLook.Name = "tsmiLook"
        Me.tsmiLook.Size = New System.Drawing.Size(134, 22)
        Me.tsmiLook.Text = "查看"
        '
        'tssLook
        '
        Me.tssLook.Name = "tssLook"
        Me.tssLook.Size = New System.Drawing.Size(131, 6)
        '
        'tsmiRefresh
        '
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.tsmiRefresh.Size = New System.Drawing.Size(134, 22)
        Me.tsmiRefresh.Text = "刷新"
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(134, 22)
        Me.tsmiOpenExplorer.Text = "打开文件夹"
        '
        'tssOpenExplorer
        '
        Me.tssOpenExplorer.Name = "tssOpenExplorer"
        Me.tssOpenExplorer.Size = New System.Drawing.Size(131, 6)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(134, 22)
        Me.tsmiDelete.Text = "删除"
        '
        'tssDelete
        '
        Me.tssDelete.Name = "tssDelete"
        Me.tssDelete.Size = New System.Drawing.Size(131, 6)
        '
        'tsmiImportTo
        '
        Me.tsmiImportTo.Name = "tsmiImportTo"
        Me.tsmiImportTo.Size = New System.Drawing.Size(134, 22)
        Me.tsmiImportTo.Text = "导入"
        '
        'pnlDownloadWallpaper
        '
        Me.pnlDownloadWallpaper.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDownloadWallpaper.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.pnlDownloadWallpaper.Controls.Add(Me.picImportRingtone)
        Me.pnlDownloadWallpaper.Controls.Add(Me.TbButton1)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaperDescription)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaperTitle)
        Me.pnlDownloadWallpaper.Controls.Add(Me.btnGotoSite)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblGetWallpaper)
        Me.pnlDownloadWallpaper.Controls.Add(Me.lblWallpaper)
        Me.pnlDownloadWallpaper.Location = New System.Drawing.Point(136, 48)
        Me.pnlDownloadWallpaper.Name = "pnlDownloadWallpaper"
        Me.pnlDownloadWallpaper.Size = New System.Drawing.Size(484, 495)
        Me.pnlDownloadWallpaper.TabIndex = 38
        Me.pnlDownloadWallpaper.Visible = False
        '
        'picImportRingtone
        '
        Me.picImportRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picImportRingtone.Image = My.Resources.Resources.pic_wallpaper_nodata
        Me.picImportRingtone.Location = New System.Drawing.Point(91, 236)
        Me.picImportRingtone.Name = "picImportRingtone"
        Me.picImportRingtone.Size = New System.Drawing.Size(78, 80)
        Me.picImportRingtone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImportRingtone.TabIndex = 44
        Me.picImportRingtone.TabStop = False
        '
        'TbButton1
        '
        Me.TbButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbButton1.BackColor = System.Drawing.Color.Transparent
        Me.TbButton1.BindingForm = Nothing
        Me.TbButton1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TbButton1.Location = New System.Drawing.Point(10, 152)
        Me.TbButton1.Name = "TbButton1"
        Me.TbButton1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TbButton1.Selectable = True
        Me.TbButton1.Size = New System.Drawing.Size(465, 2)
        Me.TbButton1.TabIndex = 43
        Me.TbButton1.tbAdriftIconWhenHover = False
        Me.TbButton1.tbAutoSize = False
        Me.TbButton1.tbAutoSizeEx = False
        Me.TbButton1.tbBackgroundImage = My.Resources.Resources.welcome_btn_split
        Me.TbButton1.tbBackgroundImageState = Welmero.Components.ImageState.MouseLeave
        Me.TbButton1.tbBadgeNumber = 0
        Me.TbButton1.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.TbButton1.tbEndEllipsis = False
        Me.TbButton1.tbIconHoldPlace = True
        Me.TbButton1.tbIconImage = Nothing
        Me.TbButton1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbIconImageState = Welmero.Components.ImageState.MouseLeave
        Me.TbButton1.tbIconMore = False
        Me.TbButton1.tbIconMouseDown = Nothing
        Me.TbButton1.tbIconMouseHover = Nothing
        Me.TbButton1.tbIconMouseLeave = Nothing
        Me.TbButton1.tbIconPlaceText = CType(2, Byte)
        Me.TbButton1.tbIconReadOnly = Nothing
        Me.TbButton1.tbImageMouseDown = Nothing
        Me.TbButton1.tbImageMouseHover = Nothing
        Me.TbButton1.tbImageMouseLeave = Nothing
        Me.TbButton1.tbReadOnly = False
        Me.TbButton1.tbShadow = False
        Me.TbButton1.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.TbButton1.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.TbButton1.tbShowToolTipOnButton = False
        Me.TbButton1.tbSplit = "0,0,0,0"
        Me.TbButton1.tbText = ""
        Me.TbButton1.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbTextColor = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDisable = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDown = System.Drawing.Color.White
        Me.TbButton1.tbTextColorHover = System.Drawing.Color.White
        Me.TbButton1.tbTextMouseDownPlace = CType(0, Byte)
        Me.TbButton1.tbToolTip = ""
        Me.TbButton1.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TbButton1.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.TbButton1.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWallpaperDescription
        '
        Me.lblWallpaperDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWallpaperDescription.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblWallpaperDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblWallpaperDescription.Location = New System.Drawing.Point(45, 107)
        Me.lblWallpaperDescription.Name = "lblWallpaperDescription"
        Me.lblWallpaperDescription.Size = New System.Drawing.Size(406, 23)
        Me.lblWallpaperDescription.TabIndex = 42
        Me.lblWallpaperDescription.tbAdriftWhenHover = False
        Me.lblWallpaperDescription.tbAutoEllipsis = False
        Me.lblWallpaperDescription.tbAutoSize = False
        Me.lblWallpaperDescription.tbHideImage = False
        Me.lblWallpaperDescription.tbIconImage = Nothing
        Me.lblWallpaperDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWallpaperDescription.tbIconPlaceText = CType(5, Byte)
        Me.lblWallpaperDescription.tbShadow = False
        Me.lblWallpaperDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblWallpaperDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblWallpaperDescription.tbShowScrolling = False
        Me.lblWallpaperDescription.Text = "代码本地壁纸浏览列表"
        '
        'lblWallpaperTitle
        '
        Me.lblWallpaperTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWallpaperTitle.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblWallpaperTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblWallpaperTitle.Location = New System.Drawing.Point(45, 46)
        Me.lblWallpaperTitle.Name = "lblWallpaperTitle"
        Me.lblWallpaperTitle.Size = New System.Drawing.Size(381, 46)
        Me.lblWallpaperTitle.TabIndex = 41
        Me.lblWallpaperTitle.tbAdriftWhenHover = False
        Me.lblWallpaperTitle.tbAutoEllipsis = False
        Me.lblWallpaperTitle.tbAutoSize = False
        Me.lblWallpaperTitle.tbHideImage = False
        Me.lblWallpaperTitle.tbIconImage = Nothing
        Me.lblWallpaperTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWallpaperTitle.tbIconPlaceText = CType(5, Byte)
        Me.lblWallpaperTitle.tbShadow = False
        Me.lblWallpaperTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblWallpaperTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblWallpaperTitle.tbShowScrolling = False
        Me.lblWallpaperTitle.Text = "本地壁纸"
        '
        'btnGotoSite
        '
        Me.btnGotoSite.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGotoSite.BackColor = System.Drawing.Color.Transparent
        Me.btnGotoSite.BindingForm = Nothing
        Me.btnGotoSite.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGotoSite.Location = New System.Drawing.Point(366, 293)
        Me.btnGotoSite.Name = "btnGotoSite"
        Me.btnGotoSite.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGotoSite.Selectable = True
        Me.btnGotoSite.Size = New System.Drawing.Size(12, 12)
        Me.btnGotoSite.TabIndex = 36
        Me.btnGotoSite.tbAdriftIconWhenHover = False
        Me.btnGotoSite.tbAutoSize = False
        Me.btnGotoSite.tbAutoSizeEx = True
        Me.btnGotoSite.tbBackgroundImage = My.Resources.Resources.btn_3_goto
        Me.btnGotoSite.tbBackgroundImageState = Welmero.Components.ImageState.MouseHover
        Me.btnGotoSite.tbBadgeNumber = 0
        Me.btnGotoSite.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGotoSite.tbEndEllipsis = False
        Me.btnGotoSite.tbIconHoldPlace = True
        Me.btnGotoSite.tbIconImage = Nothing
        Me.btnGotoSite.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGotoSite.tbIconImageState = Welmero.Components.ImageState.MouseLeave
        Me.btnGotoSite.tbIconMore = False
        Me.btnGotoSite.tbIconMouseDown = Nothing
        Me.btnGotoSite.tbIconMouseHover = Nothing
        Me.btnGotoSite.tbIconMouseLeave = Nothing
        Me.btnGotoSite.tbIconPlaceText = CType(2, Byte)
        Me.btnGotoSite.tbIconReadOnly = Nothing
        Me.btnGotoSite.tbImageMouseDown = Nothing
        Me.btnGotoSite.tbImageMouseHover = Nothing
        Me.btnGotoSite.tbImageMouseLeave = Nothing
        Me.btnGotoSite.tbReadOnly = False
        Me.btnGotoSite.tbShadow = False
        Me.btnGotoSite.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnGotoSite.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnGotoSite.tbShowToolTipOnButton = False
        Me.btnGotoSite.tbSplit = "0,0,0,0"
        Me.btnGotoSite.tbText = ""
        Me.btnGotoSite.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGotoSite.tbTextColor = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorDisable = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorDown = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorHover = System.Drawing.Color.White
        Me.btnGotoSite.tbTextMouseDownPlace = CType(0, Byte)
        Me.btnGotoSite.tbToolTip = ""
        Me.btnGotoSite.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGotoSite.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnGotoSite.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetWallpaper
        '
        Me.lblGetWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblGetWallpaper.AutoSize = True
        Me.lblGetWallpaper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetWallpaper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetWallpaper.Location = New System.Drawing.Point(187, 293)
        Me.lblGetWallpaper.Name = "lblGetWallpaper"
        Me.lblGetWallpaper.Size = New System.Drawing.Size(173, 12)
        Me.lblGetWallpaper.TabIndex = 34
        Me.lblGetWallpaper.Text = "获取更多壁纸"
        '
        'lblWallpaper
        '
        Me.lblWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblWallpaper.AutoSize = True
        Me.lblWallpaper.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblWallpaper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblWallpaper.Location = New System.Drawing.Point(184, 249)
        Me.lblWallpaper.Name = "lblWallpaper"
        Me.lblWallpaper.Size = New System.Drawing.Size(76, 16)
        Me.lblWallpaper.TabIndex = 32
        Me.lblWallpaper.Text = "用户空间可用"
        '
        'frmWallpaperLocal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanResize = False
        Me.ClientSize = New System.Drawing.Size(781, 574)
        Me.Controls.Add(Me.pnlDownloadWallpaper)
        Me.Controls.Add(Me.pnl_Container)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmWallpaperLocal"
        Me.Text = "本地壁纸"
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.pnlTop, 0)
        Me.Controls.SetChildIndex(Me.pnl_Container, 0)
        Me.Controls.SetChildIndex(Me.pnlDownloadWallpaper, 0)
        Me.pnlTop.ResumeLayout(False)
        Me.menuWallpaper.ResumeLayout(False)
        Me.pnlDownloadWallpaper.ResumeLayout(False)
        Me.pnlDownloadWallpaper.PerformLayout()
        CType(Me.picImportRingtone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region


End Class
End Namespace
