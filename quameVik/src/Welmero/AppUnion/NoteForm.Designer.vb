Namespace Welmero.AppUnion
Partial Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.btnImport = New Welmero.Components.tbButton()
        Me.btnAdd = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnReload = New Welmero.Components.tbButton()
        Me.btnExport = New Welmero.Components.tbButton()
        Me.munOperate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssl5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ttss4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.munExport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiExportSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsImport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiImportFromTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlLoading = New Welmero.Components.tbPanel()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.bgwSave = New System.ComponentModel.BackgroundWorker()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.Spliter2 = New System.Windows.Forms.Panel()
        Me.Spliter1 = New System.Windows.Forms.Panel()
        Me.pnlBaseBottom = New Welmero.Components.tbPanel()
        Me.pnlProgress = New Welmero.Components.tbPanel()
        Me.pgbProgress = New Welmero.Components.tbProgressBar()
        Me.lblCurrentFile = New Welmero.Components.tbLabel()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnSave = New Welmero.Components.tbButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.lblTitle = New Welmero.Components.tbLabel()
        Me.lblDateModified = New Welmero.Components.tbLabel()
        Me.pnlBolder = New Welmero.Components.tbPanel()
        Me.rtbContent = New Welmero.Components.tbRichTextBox()
        Me.lblDateCreated = New Welmero.Components.tbLabel()
        Me.pnliCloudNotify = New Welmero.Components.tbPanel()
        Me.btnHowToUseNote = New Welmero.Components.tbButton()
        Me.btnHide = New Welmero.Components.tbButton()
        Me.lbliCloudNotify = New System.Windows.Forms.Label()
        Me.piciCloud = New System.Windows.Forms.PictureBox()
        Me.tsmiExportAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop.SuspendLayout()
        Me.munOperate.SuspendLayout()
        Me.munExport.SuspendLayout()
        Me.cmsImport.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMain.SuspendLayout()
        Me.Spliter2.SuspendLayout()
        Me.pnlBaseBottom.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.pnlBolder.SuspendLayout()
        Me.pnliCloudNotify.SuspendLayout()
        CType(Me.piciCloud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.btnImport)
        Me.pnlTop.Controls.Add(Me.btnAdd)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnReload)
        Me.pnlTop.Controls.Add(Me.btnExport)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(810, 27)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlTop.TabIndex = 0
        Me.pnlTop.tbBackgroundImage = Nothing
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = ""
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.Location = New System.Drawing.Point(1, 2)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = "查找"
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(170, 23)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerThreshold = 0.5R
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.Transparent
        Me.btnImport.BindingForm = Nothing
        Me.btnImport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImport.Location = New System.Drawing.Point(513, 2)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImport.Selectable = True
        Me.btnImport.Size = New System.Drawing.Size(59, 23)
        Me.btnImport.TabIndex = 3
        Me.btnImport.tbAdriftIconWhenHover = False
        Me.btnImport.tbAutoSize = False
        Me.btnImport.tbAutoSizeEx = True
        Me.btnImport.tbBackgroundImage = Nothing
        Me.btnImport.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnImport.tbBadgeNumber = 0
        Me.btnImport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImport.tbIconHoldPlace = True
        Me.btnImport.tbIconImage = My.Resources.Resources.FileManage_Upload
        Me.btnImport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImport.tbIconMore = False
        Me.btnImport.tbIconMouseDown = Nothing
        Me.btnImport.tbIconMouseHover = Nothing
        Me.btnImport.tbIconMouseLeave = My.Resources.Resources.FileManage_Upload
        Me.btnImport.tbIconPlaceText = 2
        Me.btnImport.tbImageDisabled = Nothing
        Me.btnImport.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnImport.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnImport.tbImageMouseLeave = Nothing
        Me.btnImport.tbShadow = False
        Me.btnImport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnImport.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnImport.tbShowToolTipOnButton = False
        Me.btnImport.tbSplit = ""
        Me.btnImport.tbText = ""
        Me.btnImport.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.tbTextColor = System.Drawing.Color.Black
        Me.btnImport.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnImport.tbTextColorDown = System.Drawing.Color.Black
        Me.btnImport.tbTextColorHover = System.Drawing.Color.Black
        Me.btnImport.tbTextEnable = False
        Me.btnImport.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImport.tbToolTip = ""
        Me.btnImport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImport.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.BindingForm = Nothing
        Me.btnAdd.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(197, 2)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAdd.Selectable = True
        Me.btnAdd.Size = New System.Drawing.Size(95, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.tbAdriftIconWhenHover = False
        Me.btnAdd.tbAutoSize = False
        Me.btnAdd.tbAutoSizeEx = True
        Me.btnAdd.tbBackgroundImage = Nothing
        Me.btnAdd.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnAdd.tbBadgeNumber = 0
        Me.btnAdd.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAdd.tbIconHoldPlace = True
        Me.btnAdd.tbIconImage = My.Resources.Resources.button_add
        Me.btnAdd.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAdd.tbIconMore = False
        Me.btnAdd.tbIconMouseDown = Nothing
        Me.btnAdd.tbIconMouseHover = Nothing
        Me.btnAdd.tbIconMouseLeave = My.Resources.Resources.button_add
        Me.btnAdd.tbIconPlaceText = 2
        Me.btnAdd.tbImageDisabled = Nothing
        Me.btnAdd.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnAdd.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnAdd.tbImageMouseLeave = Nothing
        Me.btnAdd.tbShadow = False
        Me.btnAdd.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAdd.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAdd.tbShowToolTipOnButton = False
        Me.btnAdd.tbSplit = ""
        Me.btnAdd.tbText = ""
        Me.btnAdd.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbTextColor = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorDown = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorHover = System.Drawing.Color.Black
        Me.btnAdd.tbTextEnable = False
        Me.btnAdd.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.tbToolTip = ""
        Me.btnAdd.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAdd.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(320, 2)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(95, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.button_clear
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = My.Resources.Resources.button_clear
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnDelete.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = ""
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.Black
        Me.btnDelete.tbTextEnable = False
        Me.btnDelete.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BindingForm = Nothing
        Me.btnReload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.Location = New System.Drawing.Point(712, 2)
        Me.btnReload.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnReload.Selectable = True
        Me.btnReload.Size = New System.Drawing.Size(83, 23)
        Me.btnReload.TabIndex = 5
        Me.btnReload.tbAdriftIconWhenHover = False
        Me.btnReload.tbAutoSize = False
        Me.btnReload.tbAutoSizeEx = True
        Me.btnReload.tbBackgroundImage = Nothing
        Me.btnReload.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnReload.tbBadgeNumber = 0
        Me.btnReload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnReload.tbIconHoldPlace = True
        Me.btnReload.tbIconImage = My.Resources.Resources.button_refresh
        Me.btnReload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnReload.tbIconMore = False
        Me.btnReload.tbIconMouseDown = Nothing
        Me.btnReload.tbIconMouseHover = Nothing
        Me.btnReload.tbIconMouseLeave = My.Resources.Resources.button_refresh
        Me.btnReload.tbIconPlaceText = 2
        Me.btnReload.tbImageDisabled = Nothing
        Me.btnReload.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnReload.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnReload.tbImageMouseLeave = Nothing
        Me.btnReload.tbShadow = False
        Me.btnReload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnReload.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnReload.tbShowToolTipOnButton = False
        Me.btnReload.tbSplit = ""
        Me.btnReload.tbText = ""
        Me.btnReload.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbTextColor = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDown = System.Drawing.Color.Black
        Me.btnReload.tbTextColorHover = System.Drawing.Color.Black
        Me.btnReload.tbTextEnable = False
        Me.btnReload.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.tbToolTip = ""
        Me.btnReload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnReload.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BindingForm = Nothing
        Me.btnExport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExport.Location = New System.Drawing.Point(601, 2)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnExport.Selectable = True
        Me.btnExport.Size = New System.Drawing.Size(59, 23)
        Me.btnExport.TabIndex = 4
        Me.btnExport.tbAdriftIconWhenHover = False
        Me.btnExport.tbAutoSize = False
        Me.btnExport.tbAutoSizeEx = True
        Me.btnExport.tbBackgroundImage = Nothing
        Me.btnExport.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnExport.tbBadgeNumber = 0
        Me.btnExport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnExport.tbIconHoldPlace = True
        Me.btnExport.tbIconImage = My.Resources.Resources.FileManage_Download
        Me.btnExport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnExport.tbIconMore = True
        Me.btnExport.tbIconMouseDown = Nothing
        Me.btnExport.tbIconMouseHover = Nothing
        Me.btnExport.tbIconMouseLeave = My.Resources.Resources.FileManage_Download
        Me.btnExport.tbIconPlaceText = 2
        Me.btnExport.tbImageDisabled = Nothing
        Me.btnExport.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnExport.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnExport.tbImageMouseLeave = Nothing
        Me.btnExport.tbShadow = False
        Me.btnExport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnExport.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnExport.tbShowToolTipOnButton = False
        Me.btnExport.tbSplit = ""
        Me.btnExport.tbText = ""
        Me.btnExport.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.tbTextColor = System.Drawing.Color.Black
        Me.btnExport.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnExport.tbTextColorDown = System.Drawing.Color.Black
        Me.btnExport.tbTextColorHover = System.Drawing.Color.Black
        Me.btnExport.tbTextEnable = False
        Me.btnExport.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExport.tbToolTip = ""
        Me.btnExport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnExport.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'munOperate
        '
        Me.munOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAdd, Me.tsmiDelete, Me.tssl5, Me.tsmiExport, Me.tsmiImport, Me.ttss4, Me.tsmiSelectAll, Me.tsmiSelectInv, Me.tsmiSelectNone})
        Me.munOperate.Name = "munOperate"
        Me.munOperate.Size = New System.Drawing.Size(173, 170)
        '
        'tsmiAdd
        '
        Me.tsmiAdd.Image = My.Resources.Resources.button_add
        Me.tsmiAdd.Name = "tsmiAdd"
        Me.tsmiAdd.Size = New System.Drawing.Size(172, 22)
        Me.tsmiAdd.Text = "添加笔记"
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Image = My.Resources.Resources.button_clear
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmiDelete.Size = New System.Drawing.Size(172, 22)
        Me.tsmiDelete.Text = "删除笔记"
        '
        'tssl5
        '
        Me.tssl5.Name = "tssl5"
        Me.tssl5.Size = New System.Drawing.Size(169, 6)
        '
        'tsmiExport
        '
        Me.tsmiExport.Image = My.Resources.Resources.FileManage_Download
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(172, 22)
        Me.tsmiExport.Text = ""
        '
        'tsmiImport
        '
        Me.tsmiImport.Image = My.Resources.Resources.FileManage_Upload
        Me.tsmiImport.Name = "tsmiImport"
        Me.tsmiImport.Size = New System.Drawing.Size(172, 22)
        Me.tsmiImport.Text = ""
        '
        'ttss4
        '
        Me.ttss4.Name = "ttss4"
        Me.ttss4.Size = New System.Drawing.Size(169, 6)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Image = My.Resources.Resources.button_selectall
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(172, 22)
        Me.tsmiSelectAll.Text = "全选所有笔记"
        '
        'tsmiSelectInv
        '
        Me.tsmiSelectInv.Image = My.Resources.Resources.button_selectinvert
        Me.tsmiSelectInv.Name = "tsmiSelectInv"
        Me.tsmiSelectInv.Size = New System.Drawing.Size(172, 22)
        Me.tsmiSelectInv.Text = "反向选择"
        '
        'tsmiSelectNone
        '
        Me.tsmiSelectNone.Image = My.Resources.Resources.button_selectnone
        Me.tsmiSelectNone.Name = "tsmiSelectNone"
        Me.tsmiSelectNone.Size = New System.Drawing.Size(172, 22)
        Me.tsmiSelectNone.Text = "取消选择"
        '
        'munExport
        '
        Me.munExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExportSelected, Me.tsmiExportAll})
        Me.munExport.Name = "munExport"
        Me.munExport.Size = New System.Drawing.Size(160, 48)
        '
        'tsmiExportSelected
        '
        Me.tsmiExportSelected.Name = "tsmiExportSelected"
        Me.tsmiExportSelected.Size = New System.Drawing.Size(159, 22)
        Me.tsmiExportSelected.Text = "导出已选笔记"
        '
        'cmsImport
        '
        Me.cmsImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportFromTxt})
        Me.cmsImport.Name = "cmsImport"
        Me.cmsImport.Size = New System.Drawing.Size(151, 26)
        '
        'tsmiImportFromTxt
        '
        Me.tsmiImportFromTxt.Name = "tsmiImportFromTxt"
        Me.tsmiImportFromTxt.Size = New System.Drawing.Size(150, 22)
        Me.tsmiImportFromTxt.Text = "从文本文件中导入"
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(244, 164)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(414, 238)
        Me.pnlLoading.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlLoading.TabIndex = 17
        Me.pnlLoading.tbBackgroundImage = My.Resources.Resources.panel_iBooks_bg
        Me.pnlLoading.tbShowWatermark = False
        Me.pnlLoading.tbSplit = "页面加载中，请稍候。。"
        Me.pnlLoading.tbWatermark = Nothing
        Me.pnlLoading.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlLoading.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlLoading.Visible = False
        '
        'picLoading
        '
        Me.picLoading.Image = My.Resources.Resources.downloadAddress_searching
        Me.picLoading.Location = New System.Drawing.Point(81, 100)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(32, 32)
        Me.picLoading.TabIndex = 14
        Me.picLoading.TabStop = False
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Location = New System.Drawing.Point(117, 110)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(125, 12)
        Me.lblLoading.TabIndex = 13
        Me.lblLoading.Text = "页面加载中，请稍候。。"
        '
        'bgwSave
        '
        Me.bgwSave.WorkerReportsProgress = True
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 192.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnlLeft, 0, 0)
        Me.tlpMain.Controls.Add(Me.Spliter2, 1, 0)
        Me.tlpMain.Controls.Add(Me.pnlBaseBottom, 2, 1)
        Me.tlpMain.Controls.Add(Me.pnlMain, 2, 0)
        Me.tlpMain.Location = New System.Drawing.Point(0, 27)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Size = New System.Drawing.Size(810, 603)
        Me.tlpMain.TabIndex = 18
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.White
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.tlpMain.SetRowSpan(Me.pnlLeft, 2)
        Me.pnlLeft.Size = New System.Drawing.Size(192, 603)
        Me.pnlLeft.TabIndex = 4
        '
        'Spliter2
        '
        Me.Spliter2.Controls.Add(Me.Spliter1)
        Me.Spliter2.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Spliter2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Spliter2.Location = New System.Drawing.Point(192, 0)
        Me.Spliter2.Margin = New System.Windows.Forms.Padding(0)
        Me.Spliter2.Name = "Spliter2"
        Me.tlpMain.SetRowSpan(Me.Spliter2, 2)
        Me.Spliter2.Size = New System.Drawing.Size(1, 603)
        Me.Spliter2.TabIndex = 2
        '
        'Spliter1
        '
        Me.Spliter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Spliter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Spliter1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Spliter1.Location = New System.Drawing.Point(0, 0)
        Me.Spliter1.Margin = New System.Windows.Forms.Padding(0)
        Me.Spliter1.Name = "Spliter1"
        Me.Spliter1.Size = New System.Drawing.Size(6, 603)
        Me.Spliter1.TabIndex = 0
        '
        'pnlBaseBottom
        '
        Me.pnlBaseBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBaseBottom.Controls.Add(Me.pnlProgress)
        Me.pnlBaseBottom.Controls.Add(Me.btnCancel)
        Me.pnlBaseBottom.Controls.Add(Me.btnSave)
        Me.pnlBaseBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBaseBottom.Location = New System.Drawing.Point(193, 553)
        Me.pnlBaseBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBaseBottom.Name = "pnlBaseBottom"
        Me.pnlBaseBottom.Size = New System.Drawing.Size(617, 50)
        Me.pnlBaseBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlBaseBottom.TabIndex = 0
        Me.pnlBaseBottom.tbBackgroundImage = Nothing
        Me.pnlBaseBottom.tbShowWatermark = False
        Me.pnlBaseBottom.tbSplit = ""
        Me.pnlBaseBottom.tbWatermark = Nothing
        Me.pnlBaseBottom.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlBaseBottom.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlProgress
        '
        Me.pnlProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlProgress.BackColor = System.Drawing.Color.Transparent
        Me.pnlProgress.Controls.Add(Me.pgbProgress)
        Me.pnlProgress.Controls.Add(Me.lblCurrentFile)
        Me.pnlProgress.Location = New System.Drawing.Point(219, 0)
        Me.pnlProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(201, 50)
        Me.pnlProgress.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlProgress.TabIndex = 16
        Me.pnlProgress.tbBackgroundImage = Nothing
        Me.pnlProgress.tbShowWatermark = False
        Me.pnlProgress.tbSplit = ""
        Me.pnlProgress.tbWatermark = Nothing
        Me.pnlProgress.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlProgress.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlProgress.Visible = False
        '
        'pgbProgress
        '
        Me.pgbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbProgress.BackColor = System.Drawing.Color.Transparent
        Me.pgbProgress.HighlightColor = System.Drawing.Color.Silver
        Me.pgbProgress.Location = New System.Drawing.Point(12, 27)
        Me.pgbProgress.Maximum = 100L
        Me.pgbProgress.Minimum = 0L
        Me.pgbProgress.Name = "pgbProgress"
        Me.pgbProgress.ProgressColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.pgbProgress.Size = New System.Drawing.Size(176, 16)
        Me.pgbProgress.StateText = ""
        Me.pgbProgress.StateTextTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.pgbProgress.TabIndex = 15
        Me.pgbProgress.Text = ""
        Me.pgbProgress.Value = 60L
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentFile.AutoEllipsis = True
        Me.lblCurrentFile.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentFile.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblCurrentFile.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentFile.Location = New System.Drawing.Point(12, 9)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(176, 14)
        Me.lblCurrentFile.TabIndex = 16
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
        Me.lblCurrentFile.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(422, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbImageDisabled = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "取消"
        Me.btnCancel.tbText = "取消"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BindingForm = Nothing
        Me.btnSave.Enabled = False
        Me.btnSave.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.Location = New System.Drawing.Point(518, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSave.Selectable = True
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.TabIndex = 2
        Me.btnSave.tbAdriftIconWhenHover = False
        Me.btnSave.tbAutoSize = False
        Me.btnSave.tbAutoSizeEx = False
        Me.btnSave.tbBackgroundImage = My.Resources.Resources.ButtonStyle_Blue
        Me.btnSave.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSave.tbBadgeNumber = 0
        Me.btnSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSave.tbIconHoldPlace = True
        Me.btnSave.tbIconImage = Nothing
        Me.btnSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSave.tbIconMore = False
        Me.btnSave.tbIconMouseDown = Nothing
        Me.btnSave.tbIconMouseHover = Nothing
        Me.btnSave.tbIconMouseLeave = Nothing
        Me.btnSave.tbIconPlaceText = 2
        Me.btnSave.tbImageDisabled = Nothing
        Me.btnSave.tbImageMouseDown = Nothing
        Me.btnSave.tbImageMouseHover = Nothing
        Me.btnSave.tbImageMouseLeave = Nothing
        Me.btnSave.tbShadow = False
        Me.btnSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnSave.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSave.tbShowToolTipOnButton = False
        Me.btnSave.tbSplit = ""
        Me.btnSave.tbText = ""
        Me.btnSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbTextColor = System.Drawing.Color.White
        Me.btnSave.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSave.tbTextColorDown = System.Drawing.Color.White
        Me.btnSave.tbTextColorHover = System.Drawing.Color.White
        Me.btnSave.tbTextEnable = False
        Me.btnSave.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.tbToolTip = ""
        Me.btnSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSave.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Silver
        Me.pnlMain.Controls.Add(Me.pnlContent)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(193, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(617, 553)
        Me.pnlMain.TabIndex = 3
        '
        'pnlContent
        '
        Me.pnlContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.pnlContent.Controls.Add(Me.lblTitle)
        Me.pnlContent.Controls.Add(Me.lblDateModified)
        Me.pnlContent.Controls.Add(Me.pnlBolder)
        Me.pnlContent.Controls.Add(Me.lblDateCreated)
        Me.pnlContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlContent.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(617, 553)
        Me.pnlContent.TabIndex = 5
        '
        'lblTitle
        '
        Me.lblTitle.AutoEllipsis = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(14, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(338, 18)
        Me.lblTitle.TabIndex = 18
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
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateModified
        '
        Me.lblDateModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateModified.AutoEllipsis = True
        Me.lblDateModified.BackColor = System.Drawing.Color.Transparent
        Me.lblDateModified.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblDateModified.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblDateModified.Location = New System.Drawing.Point(377, 19)
        Me.lblDateModified.Name = "lblDateModified"
        Me.lblDateModified.Size = New System.Drawing.Size(226, 14)
        Me.lblDateModified.TabIndex = 17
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
        Me.lblDateModified.Text = ""
        Me.lblDateModified.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlBolder
        '
        Me.pnlBolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlBolder.Controls.Add(Me.rtbContent)
        Me.pnlBolder.Location = New System.Drawing.Point(9, 48)
        Me.pnlBolder.Name = "pnlBolder"
        Me.pnlBolder.Size = New System.Drawing.Size(600, 493)
        Me.pnlBolder.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlBolder.TabIndex = 4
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
        Me.rtbContent.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rtbContent.Location = New System.Drawing.Point(1, 1)
        Me.rtbContent.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.rtbContent.Name = "rtbContent"
        Me.rtbContent.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rtbContent.Size = New System.Drawing.Size(598, 491)
        Me.rtbContent.TabIndex = 3
        Me.rtbContent.Text = ""
        '
        'lblDateCreated
        '
        Me.lblDateCreated.AutoEllipsis = True
        Me.lblDateCreated.BackColor = System.Drawing.Color.Transparent
        Me.lblDateCreated.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDateCreated.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblDateCreated.Location = New System.Drawing.Point(12, 19)
        Me.lblDateCreated.Name = "lblDateCreated"
        Me.lblDateCreated.Size = New System.Drawing.Size(219, 14)
        Me.lblDateCreated.TabIndex = 17
        Me.lblDateCreated.tbAdriftWhenHover = False
        Me.lblDateCreated.tbAutoEllipsis = True
        Me.lblDateCreated.tbAutoSize = False
        Me.lblDateCreated.tbHideImage = False
        Me.lblDateCreated.tbIconImage = Nothing
        Me.lblDateCreated.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDateCreated.tbIconPlaceText = 5
        Me.lblDateCreated.tbShadow = False
        Me.lblDateCreated.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblDateCreated.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblDateCreated.tbShowScrolling = False
        Me.lblDateCreated.Text = ""
        Me.lblDateCreated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnliCloudNotify
        '
        Me.pnliCloudNotify.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnliCloudNotify.BackColor = System.Drawing.Color.White
        Me.pnliCloudNotify.Controls.Add(Me.btnHowToUseNote)
        Me.pnliCloudNotify.Controls.Add(Me.btnHide)
        Me.pnliCloudNotify.Controls.Add(Me.lbliCloudNotify)
        Me.pnliCloudNotify.Controls.Add(Me.piciCloud)
        Me.pnliCloudNotify.Location = New System.Drawing.Point(0, 568)
        Me.pnliCloudNotify.Name = "pnliCloudNotify"
        Me.pnliCloudNotify.Size = New System.Drawing.Size(810, 62)
        Me.pnliCloudNotify.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnliCloudNotify.TabIndex = 31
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
        Me.btnHowToUseNote.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHowToUseNote.Location = New System.Drawing.Point(512, 26)
        Me.btnHowToUseNote.Name = "btnHowToUseNote"
        Me.btnHowToUseNote.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnHowToUseNote.Selectable = True
        Me.btnHowToUseNote.Size = New System.Drawing.Size(12, 12)
        Me.btnHowToUseNote.TabIndex = 30
        Me.btnHowToUseNote.TabStop = False
        Me.btnHowToUseNote.tbAdriftIconWhenHover = False
        Me.btnHowToUseNote.tbAutoSize = False
        Me.btnHowToUseNote.tbAutoSizeEx = False
        Me.btnHowToUseNote.tbBackgroundImage = My.Resources.Resources.icon_arrow2
        Me.btnHowToUseNote.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnHowToUseNote.tbBadgeNumber = 0
        Me.btnHowToUseNote.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnHowToUseNote.tbIconHoldPlace = True
        Me.btnHowToUseNote.tbIconImage = Nothing
        Me.btnHowToUseNote.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHowToUseNote.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnHowToUseNote.tbIconMore = False
        Me.btnHowToUseNote.tbIconMouseDown = Nothing
        Me.btnHowToUseNote.tbIconMouseHover = Nothing
        Me.btnHowToUseNote.tbIconMouseLeave = Nothing
        Me.btnHowToUseNote.tbIconPlaceText = 2
        Me.btnHowToUseNote.tbImageDisabled = Nothing
        Me.btnHowToUseNote.tbImageMouseDown = Nothing
        Me.btnHowToUseNote.tbImageMouseHover = Nothing
        Me.btnHowToUseNote.tbImageMouseLeave = Nothing
        Me.btnHowToUseNote.tbShadow = False
        Me.btnHowToUseNote.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnHowToUseNote.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnHowToUseNote.tbShowToolTipOnButton = False
        Me.btnHowToUseNote.tbSplit = ""
        Me.btnHowToUseNote.tbText = ""
        Me.btnHowToUseNote.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHowToUseNote.tbTextColor = System.Drawing.Color.Black
        Me.btnHowToUseNote.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnHowToUseNote.tbTextColorDown = System.Drawing.Color.Black
        Me.btnHowToUseNote.tbTextColorHover = System.Drawing.Color.Black
        Me.btnHowToUseNote.tbTextEnable = False
        Me.btnHowToUseNote.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHowToUseNote.tbToolTip = ""
        Me.btnHowToUseNote.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnHowToUseNote.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnHide
        '
        Me.btnHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHide.BackColor = System.Drawing.Color.Transparent
        Me.btnHide.BindingForm = Nothing
        Me.btnHide.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHide.Location = New System.Drawing.Point(726, 17)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnHide.Selectable = True
        Me.btnHide.Size = New System.Drawing.Size(68, 29)
        Me.btnHide.TabIndex = 29
        Me.btnHide.tbAdriftIconWhenHover = False
        Me.btnHide.tbAutoSize = False
        Me.btnHide.tbAutoSizeEx = False
        Me.btnHide.tbBackgroundImage = My.Resources.Resources.btn_hide
        Me.btnHide.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnHide.tbBadgeNumber = 0
        Me.btnHide.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnHide.tbIconHoldPlace = True
        Me.btnHide.tbIconImage = Nothing
        Me.btnHide.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHide.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnHide.tbIconMore = False
        Me.btnHide.tbIconMouseDown = Nothing
        Me.btnHide.tbIconMouseHover = Nothing
        Me.btnHide.tbIconMouseLeave = Nothing
        Me.btnHide.tbIconPlaceText = 2
        Me.btnHide.tbImageDisabled = Nothing
        Me.btnHide.tbImageMouseDown = Nothing
        Me.btnHide.tbImageMouseHover = Nothing
        Me.btnHide.tbImageMouseLeave = Nothing
        Me.btnHide.tbShadow = False
        Me.btnHide.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnHide.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnHide.tbShowToolTipOnButton = False
        Me.btnHide.tbSplit = ""
        Me.btnHide.tbText = ""
        Me.btnHide.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHide.tbTextColor = System.Drawing.Color.White
        Me.btnHide.tbTextColorDisable = System.Drawing.Color.White
        Me.btnHide.tbTextColorDown = System.Drawing.Color.White
        Me.btnHide.tbTextColorHover = System.Drawing.Color.White
        Me.btnHide.tbTextEnable = False
        Me.btnHide.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHide.tbToolTip = ""
        Me.btnHide.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnHide.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'lbliCloudNotify
        '
        Me.lbliCloudNotify.AutoSize = True
        Me.lbliCloudNotify.BackColor = System.Drawing.Color.Transparent
        Me.lbliCloudNotify.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbliCloudNotify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.lbliCloudNotify.Location = New System.Drawing.Point(82, 25)
        Me.lbliCloudNotify.Name = "lbliCloudNotify"
        Me.lbliCloudNotify.Size = New System.Drawing.Size(412, 13)
        Me.lbliCloudNotify.TabIndex = 18
        Me.lbliCloudNotify.Text = "换了电脑时候一定要记得登录iCloud"
        '
        'piciCloud
        '
        Me.piciCloud.BackColor = System.Drawing.Color.Transparent
        Me.piciCloud.BackgroundImage = My.Resources.Resources.icon_bulb_off
        Me.piciCloud.Location = New System.Drawing.Point(28, 14)
        Me.piciCloud.Name = "piciCloud"
        Me.piciCloud.Size = New System.Drawing.Size(34, 34)
        Me.piciCloud.TabIndex = 17
        Me.piciCloud.TabStop = False
        '
        'tsmiExportAll
        '
        Me.tsmiExportAll.Name = "tsmiExportAll"
        Me.tsmiExportAll.Size = New System.Drawing.Size(159, 22)
        Me.tsmiExportAll.Text = "导出全部笔记"
        '
        'NoteForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.pnliCloudNotify)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.tlpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "NoteForm"
        Me.tbGuiBackground = My.Resources.Resources.Frm_BG
        Me.tbSplit = ""
        Me.Text = "笔记"
        Me.pnlTop.ResumeLayout(False)
        Me.munOperate.ResumeLayout(False)
        Me.munExport.ResumeLayout(False)
        Me.cmsImport.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMain.ResumeLayout(False)
        Me.Spliter2.ResumeLayout(False)
        Me.pnlBaseBottom.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlContent.ResumeLayout(False)
        Me.pnlBolder.ResumeLayout(False)
        Me.pnliCloudNotify.ResumeLayout(False)
        Me.pnliCloudNotify.PerformLayout()
        CType(Me.piciCloud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
