Namespace Welmero.AppUnion
Partial Class PageDownload
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnStart = New Welmero.Components.tbButton()
        Me.btnStop = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnMoveUp = New Welmero.Components.tbButton()
        Me.btnMoveDown = New Welmero.Components.tbButton()
        Me.btnOpen = New Welmero.Components.tbButton()
        Me.pnlBotton = New System.Windows.Forms.Panel()
        Me.btnOpenVideo = New Welmero.Components.tbButton()
        Me.btnOpenWallpaper = New Welmero.Components.tbButton()
        Me.btnOpenRingtone = New Welmero.Components.tbButton()
        Me.btnOpenMusic = New Welmero.Components.tbButton()
        Me.btnOpenSoft = New Welmero.Components.tbButton()
        Me.lblDownloadeds = New Welmero.Components.tbLabel()
        Me.menuDownload = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlBotton.SuspendLayout()
        Me.menuDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearch.Location = New System.Drawing.Point(576, 3)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = "查找..."
        Me.txtSearch.ShowClear = False
        Me.txtSearch.ShowMore = False
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(229, 23)
        Me.txtSearch.TabIndex = 0
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.7R
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Location = New System.Drawing.Point(0, 27)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(807, 516)
        Me.pnlMain.TabIndex = 16
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Transparent
        Me.btnStart.BindingForm = Nothing
        Me.btnStart.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnStart.Location = New System.Drawing.Point(8, 2)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnStart.Selectable = True
        Me.btnStart.Size = New System.Drawing.Size(57, 23)
        Me.btnStart.TabIndex = 17
        Me.btnStart.TabStop = False
        Me.btnStart.tbAdriftIconWhenHover = False
        Me.btnStart.tbAutoSize = False
        Me.btnStart.tbAutoSizeEx = True
        Me.btnStart.tbBackgroundImage = Nothing
        Me.btnStart.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnStart.tbBadgeNumber = 0
        Me.btnStart.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnStart.tbIconHoldPlace = True
        Me.btnStart.tbIconImage = My.Resources.Resources.f_Start
        Me.btnStart.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnStart.tbIconMore = False
        Me.btnStart.tbIconMouseDown = Nothing
        Me.btnStart.tbIconMouseHover = Nothing
        Me.btnStart.tbIconMouseLeave = My.Resources.Resources.f_Start
        Me.btnStart.tbIconPlaceText = 2
        Me.btnStart.tbImageDisabled = Nothing
        Me.btnStart.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnStart.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnStart.tbImageMouseLeave = Nothing
        Me.btnStart.tbShadow = False
        Me.btnStart.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnStart.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnStart.tbShowToolTipOnButton = False
        Me.btnStart.tbSplit = "tbButton"
        Me.btnStart.tbText = "开始"
        Me.btnStart.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.tbTextColor = System.Drawing.Color.Black
        Me.btnStart.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnStart.tbTextColorDown = System.Drawing.Color.Black
        Me.btnStart.tbTextColorHover = System.Drawing.Color.Black
        Me.btnStart.tbTextEnable = False
        Me.btnStart.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnStart.tbToolTip = ""
        Me.btnStart.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnStart.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.Transparent
        Me.btnStop.BindingForm = Nothing
        Me.btnStop.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnStop.Location = New System.Drawing.Point(77, 2)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnStop.Selectable = True
        Me.btnStop.Size = New System.Drawing.Size(57, 23)
        Me.btnStop.TabIndex = 17
        Me.btnStop.TabStop = False
        Me.btnStop.tbAdriftIconWhenHover = False
        Me.btnStop.tbAutoSize = False
        Me.btnStop.tbAutoSizeEx = True
        Me.btnStop.tbBackgroundImage = Nothing
        Me.btnStop.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnStop.tbBadgeNumber = 0
        Me.btnStop.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnStop.tbIconHoldPlace = True
        Me.btnStop.tbIconImage = My.Resources.Resources.f_Stop
        Me.btnStop.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnStop.tbIconMore = False
        Me.btnStop.tbIconMouseDown = Nothing
        Me.btnStop.tbIconMouseHover = Nothing
        Me.btnStop.tbIconMouseLeave = My.Resources.Resources.f_Stop
        Me.btnStop.tbIconPlaceText = 2
        Me.btnStop.tbImageDisabled = Nothing
        Me.btnStop.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnStop.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnStop.tbImageMouseLeave = Nothing
        Me.btnStop.tbShadow = False
        Me.btnStop.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnStop.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnStop.tbShowToolTipOnButton = False
        Me.btnStop.tbSplit = "tbButton"
        Me.btnStop.tbText = "停止"
        Me.btnStop.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.tbTextColor = System.Drawing.Color.Black
        Me.btnStop.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnStop.tbTextColorDown = System.Drawing.Color.Black
        Me.btnStop.tbTextColorHover = System.Drawing.Color.Black
        Me.btnStop.tbTextEnable = False
        Me.btnStop.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnStop.tbToolTip = ""
        Me.btnStop.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnStop.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(146, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(57, 23)
        Me.btnDelete.TabIndex = 17
        Me.btnDelete.TabStop = False
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.f_del
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = My.Resources.Resources.f_del
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = "tbButton"
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.Black
        Me.btnDelete.tbTextEnable = False
        Me.btnDelete.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnMoveUp
        '
        Me.btnMoveUp.BackColor = System.Drawing.Color.Transparent
        Me.btnMoveUp.BindingForm = Nothing
        Me.btnMoveUp.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoveUp.Location = New System.Drawing.Point(215, 2)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnMoveUp.Selectable = True
        Me.btnMoveUp.Size = New System.Drawing.Size(57, 23)
        Me.btnMoveUp.TabIndex = 17
        Me.btnMoveUp.TabStop = False
        Me.btnMoveUp.tbAdriftIconWhenHover = False
        Me.btnMoveUp.tbAutoSize = False
        Me.btnMoveUp.tbAutoSizeEx = True
        Me.btnMoveUp.tbBackgroundImage = Nothing
        Me.btnMoveUp.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnMoveUp.tbBadgeNumber = 0
        Me.btnMoveUp.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMoveUp.tbIconHoldPlace = True
        Me.btnMoveUp.tbIconImage = My.Resources.Resources.f_MoveUp
        Me.btnMoveUp.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoveUp.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnMoveUp.tbIconMore = False
        Me.btnMoveUp.tbIconMouseDown = Nothing
        Me.btnMoveUp.tbIconMouseHover = Nothing
        Me.btnMoveUp.tbIconMouseLeave = My.Resources.Resources.f_MoveUp
        Me.btnMoveUp.tbIconPlaceText = 2
        Me.btnMoveUp.tbImageDisabled = Nothing
        Me.btnMoveUp.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnMoveUp.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnMoveUp.tbImageMouseLeave = Nothing
        Me.btnMoveUp.tbShadow = False
        Me.btnMoveUp.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnMoveUp.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnMoveUp.tbShowToolTipOnButton = False
        Me.btnMoveUp.tbSplit = ""
        Me.btnMoveUp.tbText = ""
        Me.btnMoveUp.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoveUp.tbTextColor = System.Drawing.Color.Black
        Me.btnMoveUp.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnMoveUp.tbTextColorDown = System.Drawing.Color.Black
        Me.btnMoveUp.tbTextColorHover = System.Drawing.Color.Black
        Me.btnMoveUp.tbTextEnable = False
        Me.btnMoveUp.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoveUp.tbToolTip = ""
        Me.btnMoveUp.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnMoveUp.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnMoveDown
        '
        Me.btnMoveDown.BackColor = System.Drawing.Color.Transparent
        Me.btnMoveDown.BindingForm = Nothing
        Me.btnMoveDown.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoveDown.Location = New System.Drawing.Point(284, 2)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnMoveDown.Selectable = True
        Me.btnMoveDown.Size = New System.Drawing.Size(57, 23)
        Me.btnMoveDown.TabIndex = 17
        Me.btnMoveDown.TabStop = False
        Me.btnMoveDown.tbAdriftIconWhenHover = False
        Me.btnMoveDown.tbAutoSize = False
        Me.btnMoveDown.tbAutoSizeEx = True
        Me.btnMoveDown.tbBackgroundImage = Nothing
        Me.btnMoveDown.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnMoveDown.tbBadgeNumber = 0
        Me.btnMoveDown.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMoveDown.tbIconHoldPlace = True
        Me.btnMoveDown.tbIconImage = My.Resources.Resources.f_MoveDown
        Me.btnMoveDown.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoveDown.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnMoveDown.tbIconMore = False
        Me.btnMoveDown.tbIconMouseDown = Nothing
        Me.btnMoveDown.tbIconMouseHover = Nothing
        Me.btnMoveDown.tbIconMouseLeave = My.Resources.Resources.f_MoveDown
        Me.btnMoveDown.tbIconPlaceText = 2
        Me.btnMoveDown.tbImageDisabled = Nothing
        Me.btnMoveDown.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnMoveDown.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnMoveDown.tbImageMouseLeave = Nothing
        Me.btnMoveDown.tbShadow = False
        Me.btnMoveDown.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnMoveDown.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnMoveDown.tbShowToolTipOnButton = False
        Me.btnMoveDown.tbSplit = ""
        Me.btnMoveDown.tbText = ""
        Me.btnMoveDown.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoveDown.tbTextColor = System.Drawing.Color.Black
        Me.btnMoveDown.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnMoveDown.tbTextColorDown = System.Drawing.Color.Black
        Me.btnMoveDown.tbTextColorHover = System.Drawing.Color.Black
        Me.btnMoveDown.tbTextEnable = False
        Me.btnMoveDown.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoveDown.tbToolTip = ""
        Me.btnMoveDown.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnMoveDown.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BindingForm = Nothing
        Me.btnOpen.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.Location = New System.Drawing.Point(353, 2)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpen.Selectable = True
        Me.btnOpen.Size = New System.Drawing.Size(93, 23)
        Me.btnOpen.TabIndex = 20
        Me.btnOpen.TabStop = False
        Me.btnOpen.tbAdriftIconWhenHover = False
        Me.btnOpen.tbAutoSize = False
        Me.btnOpen.tbAutoSizeEx = True
        Me.btnOpen.tbBackgroundImage = Nothing
        Me.btnOpen.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpen.tbBadgeNumber = 0
        Me.btnOpen.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpen.tbIconHoldPlace = True
        Me.btnOpen.tbIconImage = My.Resources.Resources.f_open
        Me.btnOpen.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpen.tbIconMore = False
        Me.btnOpen.tbIconMouseDown = Nothing
        Me.btnOpen.tbIconMouseHover = Nothing
        Me.btnOpen.tbIconMouseLeave = My.Resources.Resources.f_open
        Me.btnOpen.tbIconPlaceText = 2
        Me.btnOpen.tbImageDisabled = Nothing
        Me.btnOpen.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseLeave = Nothing
        Me.btnOpen.tbShadow = False
        Me.btnOpen.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpen.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpen.tbShowToolTipOnButton = False
        Me.btnOpen.tbSplit = "tbButton"
        Me.btnOpen.tbText = "查看"
        Me.btnOpen.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbTextColor = System.Drawing.Color.Black
        Me.btnOpen.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpen.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpen.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpen.tbTextEnable = False
        Me.btnOpen.tbTextFont = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.tbToolTip = ""
        Me.btnOpen.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpen.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'pnlBotton
        '
        Me.pnlBotton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBotton.BackColor = System.Drawing.Color.White
        Me.pnlBotton.BackgroundImage = My.Resources.Resources.Download_Bottom_Bg
        Me.pnlBotton.Controls.Add(Me.btnOpenVideo)
        Me.pnlBotton.Controls.Add(Me.btnOpenWallpaper)
        Me.pnlBotton.Controls.Add(Me.btnOpenRingtone)
        Me.pnlBotton.Controls.Add(Me.btnOpenMusic)
        Me.pnlBotton.Controls.Add(Me.btnOpenSoft)
        Me.pnlBotton.Controls.Add(Me.lblDownloadeds)
        Me.pnlBotton.Location = New System.Drawing.Point(0, 543)
        Me.pnlBotton.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBotton.Name = "pnlBotton"
        Me.pnlBotton.Size = New System.Drawing.Size(807, 60)
        Me.pnlBotton.TabIndex = 21
        '
        'btnOpenVideo
        '
        Me.btnOpenVideo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenVideo.BindingForm = Nothing
        Me.btnOpenVideo.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenVideo.Location = New System.Drawing.Point(663, 6)
        Me.btnOpenVideo.Name = "btnOpenVideo"
        Me.btnOpenVideo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpenVideo.Selectable = True
        Me.btnOpenVideo.Size = New System.Drawing.Size(87, 50)
        Me.btnOpenVideo.TabIndex = 8
        Me.btnOpenVideo.tbAdriftIconWhenHover = False
        Me.btnOpenVideo.tbAutoSize = False
        Me.btnOpenVideo.tbAutoSizeEx = True
        Me.btnOpenVideo.tbBackgroundImage = Nothing
        Me.btnOpenVideo.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenVideo.tbBadgeNumber = 0
        Me.btnOpenVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenVideo.tbIconHoldPlace = True
        Me.btnOpenVideo.tbIconImage = My.Resources.Resources.Download_Video_Icon
        Me.btnOpenVideo.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOpenVideo.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenVideo.tbIconMore = False
        Me.btnOpenVideo.tbIconMouseDown = Nothing
        Me.btnOpenVideo.tbIconMouseHover = Nothing
        Me.btnOpenVideo.tbIconMouseLeave = My.Resources.Resources.Download_Video_Icon
        Me.btnOpenVideo.tbIconPlaceText = 2
        Me.btnOpenVideo.tbImageDisabled = Nothing
        Me.btnOpenVideo.tbImageMouseDown = My.Resources.Resources.app_slide_active_bg
        Me.btnOpenVideo.tbImageMouseHover = My.Resources.Resources.app_slide_hover_bg
        Me.btnOpenVideo.tbImageMouseLeave = Nothing
        Me.btnOpenVideo.tbShadow = False
        Me.btnOpenVideo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenVideo.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenVideo.tbShowToolTipOnButton = False
        Me.btnOpenVideo.tbSplit = "tbButton"
        Me.btnOpenVideo.tbText = "视频"
        Me.btnOpenVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenVideo.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextEnable = False
        Me.btnOpenVideo.tbTextFont = New System.Drawing.Font("新宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenVideo.tbToolTip = ""
        Me.btnOpenVideo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenVideo.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        Me.btnOpenVideo.Visible = False
        '
        'btnOpenWallpaper
        '
        Me.btnOpenWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenWallpaper.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenWallpaper.BindingForm = Nothing
        Me.btnOpenWallpaper.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenWallpaper.Location = New System.Drawing.Point(391, 6)
        Me.btnOpenWallpaper.Name = "btnOpenWallpaper"
        Me.btnOpenWallpaper.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpenWallpaper.Selectable = True
        Me.btnOpenWallpaper.Size = New System.Drawing.Size(87, 50)
        Me.btnOpenWallpaper.TabIndex = 7
        Me.btnOpenWallpaper.tbAdriftIconWhenHover = False
        Me.btnOpenWallpaper.tbAutoSize = False
        Me.btnOpenWallpaper.tbAutoSizeEx = True
        Me.btnOpenWallpaper.tbBackgroundImage = Nothing
        Me.btnOpenWallpaper.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenWallpaper.tbBadgeNumber = 0
        Me.btnOpenWallpaper.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenWallpaper.tbIconHoldPlace = True
        Me.btnOpenWallpaper.tbIconImage = My.Resources.Resources.Download_Wallpaper_Icon
        Me.btnOpenWallpaper.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOpenWallpaper.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenWallpaper.tbIconMore = False
        Me.btnOpenWallpaper.tbIconMouseDown = Nothing
        Me.btnOpenWallpaper.tbIconMouseHover = Nothing
        Me.btnOpenWallpaper.tbIconMouseLeave = My.Resources.Resources.Download_Wallpaper_Icon
        Me.btnOpenWallpaper.tbIconPlaceText = 2
        Me.btnOpenWallpaper.tbImageDisabled = Nothing
        Me.btnOpenWallpaper.tbImageMouseDown = My.Resources.Resources.app_slide_active_bg
        Me.btnOpenWallpaper.tbImageMouseHover = My.Resources.Resources.app_slide_hover_bg
        Me.btnOpenWallpaper.tbImageMouseLeave = Nothing
        Me.btnOpenWallpaper.tbShadow = False
        Me.btnOpenWallpaper.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenWallpaper.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenWallpaper.tbShowToolTipOnButton = False
        Me.btnOpenWallpaper.tbSplit = "邮箱及登录状态单独一行显示(默认False)。"
        Me.btnOpenWallpaper.tbText = "壁纸"
        Me.btnOpenWallpaper.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenWallpaper.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextEnable = False
        Me.btnOpenWallpaper.tbTextFont = New System.Drawing.Font("新宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenWallpaper.tbToolTip = ""
        Me.btnOpenWallpaper.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenWallpaper.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnOpenRingtone
        '
        Me.btnOpenRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenRingtone.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenRingtone.BindingForm = Nothing
        Me.btnOpenRingtone.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenRingtone.Location = New System.Drawing.Point(527, 6)
        Me.btnOpenRingtone.Name = "btnOpenRingtone"
        Me.btnOpenRingtone.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpenRingtone.Selectable = True
        Me.btnOpenRingtone.Size = New System.Drawing.Size(87, 50)
        Me.btnOpenRingtone.TabIndex = 6
        Me.btnOpenRingtone.tbAdriftIconWhenHover = False
        Me.btnOpenRingtone.tbAutoSize = False
        Me.btnOpenRingtone.tbAutoSizeEx = True
        Me.btnOpenRingtone.tbBackgroundImage = Nothing
        Me.btnOpenRingtone.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenRingtone.tbBadgeNumber = 0
        Me.btnOpenRingtone.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenRingtone.tbIconHoldPlace = True
        Me.btnOpenRingtone.tbIconImage = My.Resources.Resources.Download_Ringtone_Icon
        Me.btnOpenRingtone.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOpenRingtone.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenRingtone.tbIconMore = False
        Me.btnOpenRingtone.tbIconMouseDown = Nothing
        Me.btnOpenRingtone.tbIconMouseHover = Nothing
        Me.btnOpenRingtone.tbIconMouseLeave = My.Resources.Resources.Download_Ringtone_Icon
        Me.btnOpenRingtone.tbIconPlaceText = 2
        Me.btnOpenRingtone.tbImageDisabled = Nothing
        Me.btnOpenRingtone.tbImageMouseDown = My.Resources.Resources.app_slide_active_bg
        Me.btnOpenRingtone.tbImageMouseHover = My.Resources.Resources.app_slide_hover_bg
        Me.btnOpenRingtone.tbImageMouseLeave = Nothing
        Me.btnOpenRingtone.tbShadow = False
        Me.btnOpenRingtone.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenRingtone.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenRingtone.tbShowToolTipOnButton = False
        Me.btnOpenRingtone.tbSplit = "邮箱及登录状态单独一行显示(默认False)。"
        Me.btnOpenRingtone.tbText = "铃声"
        Me.btnOpenRingtone.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenRingtone.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextEnable = False
        Me.btnOpenRingtone.tbTextFont = New System.Drawing.Font("新宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenRingtone.tbToolTip = ""
        Me.btnOpenRingtone.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenRingtone.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnOpenMusic
        '
        Me.btnOpenMusic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenMusic.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenMusic.BindingForm = Nothing
        Me.btnOpenMusic.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenMusic.Location = New System.Drawing.Point(123, 6)
        Me.btnOpenMusic.Name = "btnOpenMusic"
        Me.btnOpenMusic.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpenMusic.Selectable = True
        Me.btnOpenMusic.Size = New System.Drawing.Size(87, 50)
        Me.btnOpenMusic.TabIndex = 5
        Me.btnOpenMusic.tbAdriftIconWhenHover = False
        Me.btnOpenMusic.tbAutoSize = False
        Me.btnOpenMusic.tbAutoSizeEx = True
        Me.btnOpenMusic.tbBackgroundImage = Nothing
        Me.btnOpenMusic.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenMusic.tbBadgeNumber = 0
        Me.btnOpenMusic.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenMusic.tbIconHoldPlace = True
        Me.btnOpenMusic.tbIconImage = My.Resources.Resources.Download_Music_Icon
        Me.btnOpenMusic.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOpenMusic.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenMusic.tbIconMore = False
        Me.btnOpenMusic.tbIconMouseDown = Nothing
        Me.btnOpenMusic.tbIconMouseHover = Nothing
        Me.btnOpenMusic.tbIconMouseLeave = My.Resources.Resources.Download_Music_Icon
        Me.btnOpenMusic.tbIconPlaceText = 2
        Me.btnOpenMusic.tbImageDisabled = Nothing
        Me.btnOpenMusic.tbImageMouseDown = My.Resources.Resources.app_slide_active_bg
        Me.btnOpenMusic.tbImageMouseHover = My.Resources.Resources.app_slide_hover_bg
        Me.btnOpenMusic.tbImageMouseLeave = Nothing
        Me.btnOpenMusic.tbShadow = False
        Me.btnOpenMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenMusic.tbShowToolTipOnButton = False
        Me.btnOpenMusic.tbSplit = "邮箱及登录状态单独一行显示(默认False)。"
        Me.btnOpenMusic.tbText = "铃声"
        Me.btnOpenMusic.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenMusic.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextEnable = False
        Me.btnOpenMusic.tbTextFont = New System.Drawing.Font("新宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenMusic.tbToolTip = ""
        Me.btnOpenMusic.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenMusic.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'btnOpenSoft
        '
        Me.btnOpenSoft.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenSoft.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenSoft.BindingForm = Nothing
        Me.btnOpenSoft.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenSoft.Location = New System.Drawing.Point(255, 6)
        Me.btnOpenSoft.Name = "btnOpenSoft"
        Me.btnOpenSoft.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpenSoft.Selectable = True
        Me.btnOpenSoft.Size = New System.Drawing.Size(87, 50)
        Me.btnOpenSoft.TabIndex = 4
        Me.btnOpenSoft.tbAdriftIconWhenHover = False
        Me.btnOpenSoft.tbAutoSize = False
        Me.btnOpenSoft.tbAutoSizeEx = True
        Me.btnOpenSoft.tbBackgroundImage = Nothing
        Me.btnOpenSoft.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenSoft.tbBadgeNumber = 0
        Me.btnOpenSoft.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenSoft.tbIconHoldPlace = True
        Me.btnOpenSoft.tbIconImage = My.Resources.Resources.Download_Soft_Icon
        Me.btnOpenSoft.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOpenSoft.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnOpenSoft.tbIconMore = False
        Me.btnOpenSoft.tbIconMouseDown = Nothing
        Me.btnOpenSoft.tbIconMouseHover = Nothing
        Me.btnOpenSoft.tbIconMouseLeave = My.Resources.Resources.Download_Soft_Icon
        Me.btnOpenSoft.tbIconPlaceText = 2
        Me.btnOpenSoft.tbImageDisabled = Nothing
        Me.btnOpenSoft.tbImageMouseDown = My.Resources.Resources.app_slide_active_bg
        Me.btnOpenSoft.tbImageMouseHover = My.Resources.Resources.app_slide_hover_bg
        Me.btnOpenSoft.tbImageMouseLeave = Nothing
        Me.btnOpenSoft.tbShadow = False
        Me.btnOpenSoft.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenSoft.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenSoft.tbShowToolTipOnButton = False
        Me.btnOpenSoft.tbSplit = "app_slide_hover_bg"
        Me.btnOpenSoft.tbText = "软件"
        Me.btnOpenSoft.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenSoft.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextEnable = False
        Me.btnOpenSoft.tbTextFont = New System.Drawing.Font("新宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenSoft.tbToolTip = ""
        Me.btnOpenSoft.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenSoft.tbToolTipFont = New System.Drawing.Font("新宋体", 9.0!)
        '
        'lblDownloadeds
        '
        Me.lblDownloadeds.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadeds.Font = New System.Drawing.Font("", 15.0!)
        Me.lblDownloadeds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.lblDownloadeds.Location = New System.Drawing.Point(17, 21)
        Me.lblDownloadeds.Name = "lblDownloadeds"
        Me.lblDownloadeds.Size = New System.Drawing.Size(106, 20)
        Me.lblDownloadeds.TabIndex = 9
        Me.lblDownloadeds.tbAdriftWhenHover = False
        Me.lblDownloadeds.tbAutoEllipsis = False
        Me.lblDownloadeds.tbAutoSize = False
        Me.lblDownloadeds.tbHideImage = False
        Me.lblDownloadeds.tbIconImage = Nothing
        Me.lblDownloadeds.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDownloadeds.tbIconPlaceText = 5
        Me.lblDownloadeds.tbShadow = False
        Me.lblDownloadeds.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblDownloadeds.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblDownloadeds.tbShowScrolling = False
        Me.lblDownloadeds.Text = "正在下载的项目"
        Me.lblDownloadeds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'menuDownload
        '
        Me.menuDownload.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenExplorer, Me.tsmiDeleteItem})
        Me.menuDownload.Name = "menuDownload"
        Me.menuDownload.Size = New System.Drawing.Size(135, 48)
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Image = My.Resources.Resources.f_open
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(134, 22)
        Me.tsmiOpenExplorer.Text = ""
        '
        'tsmiDeleteItem
        '
        Me.tsmiDeleteItem.Image = My.Resources.Resources.f_del
        Me.tsmiDeleteItem.Name = "tsmiDeleteItem"
        Me.tsmiDeleteItem.Size = New System.Drawing.Size(134, 22)
        Me.tsmiDeleteItem.Text = "删除"
        '
        'PageDownload
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(807, 603)
        Me.Controls.Add(Me.pnlBotton)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.txtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "PageDownload"
        Me.tbGuiBackground = My.Resources.Resources.frm_bg_Tab
        Me.Text = ""
        Me.pnlBotton.ResumeLayout(False)
        Me.menuDownload.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
