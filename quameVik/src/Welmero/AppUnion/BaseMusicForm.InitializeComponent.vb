Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits tbBaseGuiForm


#Region "windows form designer ingenerated code"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlDetail = New Welmero.Components.tbPanel()
        Me.btnMusicInfo = New Welmero.Components.tbRadioButton()
        Me.btnWebDetail = New Welmero.Components.tbRadioButton()
        Me.pnlRightContainer = New System.Windows.Forms.Panel()
        Me.wbMusic = New Welmero.Components.tbWebBrowserEx()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.menuSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsiArtist = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mTimerLoadDetailInfo = New System.Windows.Forms.Timer(Me.components)
        Me.btnCollapse = New Welmero.Components.tbRadioButton()
        Me.btnExpand = New Welmero.Components.tbRadioButton()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.btnSyncToDevice = New Welmero.Components.tbButton()
        Me.menuSyncToDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pnlDownloadRingtone = New Welmero.Components.tbPanel()
        Me.lblGetRingtones = New System.Windows.Forms.Label()
        Me.btnGetIRingtones = New Welmero.Components.tbButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblRingtone = New System.Windows.Forms.Label()
        Me.lblRingtonesDescription = New System.Windows.Forms.Label()
        Me.lblRingtoneTitle = New System.Windows.Forms.Label()
        Me.picRingtone = New System.Windows.Forms.PictureBox()
        Me.btnMakeRingtone = New Welmero.Components.tbButton()
        Me.btnAllSelect = New Welmero.Components.tbButton()
        Me.btnSelectRev = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.tlpMain.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.pnlRightContainer.SuspendLayout()
        Me.menuSearch.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDownloadRingtone.SuspendLayout()
        CType(Me.picRingtone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.BackColor = System.Drawing.Color.White
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 258.0!))
        Me.tlpMain.Controls.Add(Me.pnlDetail, 1, 0)
        Me.tlpMain.ForeColor = System.Drawing.Color.Black
        Me.tlpMain.Location = New System.Drawing.Point(0, 27)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 1
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Size = New System.Drawing.Size(838, 664)
        Me.tlpMain.TabIndex = 18
        '
        'pnlDetail
        '
        Me.pnlDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.btnMusicInfo)
        Me.pnlDetail.Controls.Add(Me.btnWebDetail)
        Me.pnlDetail.Controls.Add(Me.pnlRightContainer)
        Me.pnlDetail.Location = New System.Drawing.Point(580, 0)
        Me.pnlDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(258, 664)
        Me.pnlDetail.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlDetail.TabIndex = 17
        Me.pnlDetail.tbBackgroundImage = My.Resources.Resources.music_detail_bg
        Me.pnlDetail.tbShowWatermark = False
        Me.pnlDetail.tbSplit = ""
        Me.pnlDetail.tbWatermark = Nothing
        Me.pnlDetail.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDetail.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnMusicInfo
        '
        Me.btnMusicInfo.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnMusicInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnMusicInfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMusicInfo.ForeColor = System.Drawing.Color.Black
        Me.btnMusicInfo.ForeColor_Checked = System.Drawing.Color.Black
        Me.btnMusicInfo.Location = New System.Drawing.Point(2, 0)
        Me.btnMusicInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMusicInfo.Name = "btnMusicInfo"
        Me.btnMusicInfo.Size = New System.Drawing.Size(88, 27)
        Me.btnMusicInfo.TabIndex = 22
        Me.btnMusicInfo.tbAdriftIconWhenHover = False
        Me.btnMusicInfo.tbAutoSize = False
        Me.btnMusicInfo.tbBadgeNumber = 0
        Me.btnMusicInfo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMusicInfo.tbIconCheckedMouseDown = Nothing
        Me.btnMusicInfo.tbIconCheckedMouseHover = Nothing
        Me.btnMusicInfo.tbIconCheckedMouseLeave = Nothing
        Me.btnMusicInfo.tbIconHoldPlace = True
        Me.btnMusicInfo.tbIconImage = Nothing
        Me.btnMusicInfo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMusicInfo.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnMusicInfo.tbIconPlaceText = 5
        Me.btnMusicInfo.tbIconUnCheckedMouseDown = Nothing
        Me.btnMusicInfo.tbIconUnCheckedMouseHover = Nothing
        Me.btnMusicInfo.tbIconUnCheckedMouseLeave = Nothing
        Me.btnMusicInfo.tbImageBackground = Nothing
        Me.btnMusicInfo.tbImageBackgroundState = Welmero.Components.ImageState.TwoImage
        Me.btnMusicInfo.tbImageCheckedMouseDown = Nothing
        Me.btnMusicInfo.tbImageCheckedMouseHover = Nothing
        Me.btnMusicInfo.tbImageCheckedMouseLeave = My.Resources.Resources.music_baseinfo_checked
        Me.btnMusicInfo.tbImageUnCheckedMouseDown = Nothing
        Me.btnMusicInfo.tbImageUnCheckedMouseHover = Nothing
        Me.btnMusicInfo.tbImageUnCheckedMouseLeave = Nothing
        Me.btnMusicInfo.tbShadow = False
        Me.btnMusicInfo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnMusicInfo.tbShadowOffset = New System.Drawing.Point(1, 0)
        Me.btnMusicInfo.tbSpace = 5
        Me.btnMusicInfo.tbSplit = "Right"
        Me.btnMusicInfo.tbToolTip = ""
        Me.btnMusicInfo.Text = ""
        Me.btnMusicInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMusicInfo.UseVisualStyleBackColor = False
        '
        'btnWebDetail
        '
        Me.btnWebDetail.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnWebDetail.BackColor = System.Drawing.Color.Transparent
        Me.btnWebDetail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnWebDetail.ForeColor = System.Drawing.Color.Black
        Me.btnWebDetail.ForeColor_Checked = System.Drawing.Color.Black
        Me.btnWebDetail.Location = New System.Drawing.Point(90, 0)
        Me.btnWebDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.btnWebDetail.Name = "btnWebDetail"
        Me.btnWebDetail.Size = New System.Drawing.Size(86, 27)
        Me.btnWebDetail.TabIndex = 21
        Me.btnWebDetail.tbAdriftIconWhenHover = False
        Me.btnWebDetail.tbAutoSize = False
        Me.btnWebDetail.tbBadgeNumber = 0
        Me.btnWebDetail.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnWebDetail.tbIconCheckedMouseDown = Nothing
        Me.btnWebDetail.tbIconCheckedMouseHover = Nothing
        Me.btnWebDetail.tbIconCheckedMouseLeave = Nothing
        Me.btnWebDetail.tbIconHoldPlace = True
        Me.btnWebDetail.tbIconImage = Nothing
        Me.btnWebDetail.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWebDetail.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnWebDetail.tbIconPlaceText = 5
        Me.btnWebDetail.tbIconUnCheckedMouseDown = Nothing
        Me.btnWebDetail.tbIconUnCheckedMouseHover = Nothing
        Me.btnWebDetail.tbIconUnCheckedMouseLeave = Nothing
        Me.btnWebDetail.tbImageBackground = Nothing
        Me.btnWebDetail.tbImageBackgroundState = Welmero.Components.ImageState.TwoImage
        Me.btnWebDetail.tbImageCheckedMouseDown = Nothing
        Me.btnWebDetail.tbImageCheckedMouseHover = Nothing
        Me.btnWebDetail.tbImageCheckedMouseLeave = My.Resources.Resources.webtab_1
        Me.btnWebDetail.tbImageUnCheckedMouseDown = Nothing
        Me.btnWebDetail.tbImageUnCheckedMouseHover = Nothing
        Me.btnWebDetail.tbImageUnCheckedMouseLeave = Nothing
        Me.btnWebDetail.tbShadow = False
        Me.btnWebDetail.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnWebDetail.tbShadowOffset = New System.Drawing.Point(1, 0)
        Me.btnWebDetail.tbSpace = 5
        Me.btnWebDetail.tbSplit = "Left"
        Me.btnWebDetail.tbToolTip = ""
        Me.btnWebDetail.Text = ""
        Me.btnWebDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnWebDetail.UseVisualStyleBackColor = False
        '
        'pnlRightContainer
        '
        Me.pnlRightContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRightContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlRightContainer.Controls.Add(Me.wbMusic)
        Me.pnlRightContainer.Location = New System.Drawing.Point(0, 28)
        Me.pnlRightContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlRightContainer.Name = "pnlRightContainer"
        Me.pnlRightContainer.Size = New System.Drawing.Size(259, 636)
        Me.pnlRightContainer.TabIndex = 2
        '
        'wbMusic
        '
        Me.wbMusic.AllowWebBrowserDrop = False
        Me.wbMusic.IsWebBrowserContextMenuEnabled = False
        Me.wbMusic.Location = New System.Drawing.Point(1, 0)
        Me.wbMusic.Margin = New System.Windows.Forms.Padding(0)
        Me.wbMusic.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMusic.Name = "wbMusic"
        Me.wbMusic.ShowLoadingWait = False
        Me.wbMusic.ShowNavigateErrorPage = True
        Me.wbMusic.Size = New System.Drawing.Size(257, 635)
        Me.wbMusic.TabIndex = 2
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.ContextMenuStrip = Me.menuSearch
        Me.txtSearch.Location = New System.Drawing.Point(665, 3)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = ""
        Me.txtSearch.ShowClear = False
        Me.txtSearch.ShowMore = True
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(170, 23)
        Me.txtSearch.TabIndex = 22
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5
        '
        'menuSearch
        '
        Me.menuSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAll, Me.tsmiTitle, Me.tmsiArtist, Me.tsmiAlbum})
        Me.menuSearch.Name = "menuSearch"
        Me.menuSearch.Size = New System.Drawing.Size(107, 92)
        '
        'tsmiAll
        '
        Me.tsmiAll.Checked = True
        Me.tsmiAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiAll.Name = "tsmiAll"
        Me.tsmiAll.Size = New System.Drawing.Size(106, 22)
        Me.tsmiAll.Text = ""
        '
        'tsmiTitle
        '
        Me.tsmiTitle.Name = "tsmiTitle"
        Me.tsmiTitle.Size = New System.Drawing.Size(106, 22)
        Me.tsmiTitle.Text = ""
        '
        'tmsiArtist
        '
        Me.tmsiArtist.Name = "tmsiArtist"
        Me.tmsiArtist.Size = New System.Drawing.Size(106, 22)
        Me.tmsiArtist.Text = ""
        '
        'tsmiAlbum
        '
        Me.tsmiAlbum.Name = "tsmiAlbum"
        Me.tsmiAlbum.Size = New System.Drawing.Size(106, 22)
        Me.tsmiAlbum.Text = ""
        '
        'mTimerLoadDetailInfo
        '
        Me.mTimerLoadDetailInfo.Enabled = True
        '
        'btnCollapse
        '
        Me.btnCollapse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCollapse.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCollapse.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.btnCollapse.Location = New System.Drawing.Point(615, 5)
        Me.btnCollapse.Name = "btnCollapse"
        Me.btnCollapse.Size = New System.Drawing.Size(21, 19)
        Me.btnCollapse.TabIndex = 29
        Me.btnCollapse.tbAdriftIconWhenHover = False
        Me.btnCollapse.tbAutoSize = False
        Me.btnCollapse.tbBadgeNumber = 0
        Me.btnCollapse.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCollapse.tbIconCheckedMouseDown = Nothing
        Me.btnCollapse.tbIconCheckedMouseHover = Nothing
        Me.btnCollapse.tbIconCheckedMouseLeave = Nothing
        Me.btnCollapse.tbIconHoldPlace = True
        Me.btnCollapse.tbIconImage = Nothing
        Me.btnCollapse.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCollapse.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnCollapse.tbIconPlaceText = 5
        Me.btnCollapse.tbIconUnCheckedMouseDown = Nothing
        Me.btnCollapse.tbIconUnCheckedMouseHover = Nothing
        Me.btnCollapse.tbIconUnCheckedMouseLeave = Nothing
        Me.btnCollapse.tbImageBackground = Nothing
        Me.btnCollapse.tbImageBackgroundState = Welmero.Components.ImageState.TwoImage
        Me.btnCollapse.tbImageCheckedMouseDown = Nothing
        Me.btnCollapse.tbImageCheckedMouseHover = Nothing
        Me.btnCollapse.tbImageCheckedMouseLeave = My.Resources.Resources.music_collapse_check
        Me.btnCollapse.tbImageUnCheckedMouseDown = Nothing
        Me.btnCollapse.tbImageUnCheckedMouseHover = Nothing
        Me.btnCollapse.tbImageUnCheckedMouseLeave = My.Resources.Resources.music_collapse_uncheck
        Me.btnCollapse.tbShadow = False
        Me.btnCollapse.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCollapse.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCollapse.tbSpace = 5
        Me.btnCollapse.tbSplit = ""
        Me.btnCollapse.tbToolTip = ""
        Me.btnCollapse.UseVisualStyleBackColor = True
        '
        'btnExpand
        '
        Me.btnExpand.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExpand.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnExpand.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.btnExpand.Location = New System.Drawing.Point(636, 5)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(21, 19)
        Me.btnExpand.TabIndex = 29
        Me.btnExpand.tbAdriftIconWhenHover = False
        Me.btnExpand.tbAutoSize = False
        Me.btnExpand.tbBadgeNumber = 0
        Me.btnExpand.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnExpand.tbIconCheckedMouseDown = Nothing
        Me.btnExpand.tbIconCheckedMouseHover = Nothing
        Me.btnExpand.tbIconCheckedMouseLeave = Nothing
        Me.btnExpand.tbIconHoldPlace = True
        Me.btnExpand.tbIconImage = Nothing
        Me.btnExpand.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExpand.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnExpand.tbIconPlaceText = 5
        Me.btnExpand.tbIconUnCheckedMouseDown = Nothing
        Me.btnExpand.tbIconUnCheckedMouseHover = Nothing
        Me.btnExpand.tbIconUnCheckedMouseLeave = Nothing
        Me.btnExpand.tbImageBackground = Nothing
        Me.btnExpand.tbImageBackgroundState = Welmero.Components.ImageState.TwoImage
        Me.btnExpand.tbImageCheckedMouseDown = Nothing
        Me.btnExpand.tbImageCheckedMouseHover = Nothing
        Me.btnExpand.tbImageCheckedMouseLeave = My.Resources.Resources.music_expand_select
        Me.btnExpand.tbImageUnCheckedMouseDown = Nothing
        Me.btnExpand.tbImageUnCheckedMouseHover = Nothing
        Me.btnExpand.tbImageUnCheckedMouseLeave = My.Resources.Resources.music_expand_unselect
        Me.btnExpand.tbShadow = False
        Me.btnExpand.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnExpand.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnExpand.tbSpace = 5
        Me.btnExpand.tbSplit = ""
        Me.btnExpand.tbToolTip = ""
        Me.btnExpand.UseVisualStyleBackColor = True
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(323, 274)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(192, 142)
        Me.pnlLoading.TabIndex = 32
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
        Me.lblLoading.Text = "（"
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
        'btnSyncToDevice
        '
        Me.btnSyncToDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnSyncToDevice.BindingForm = Nothing
        Me.btnSyncToDevice.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.Location = New System.Drawing.Point(7, 2)
        Me.btnSyncToDevice.Name = "btnSyncToDevice"
        Me.btnSyncToDevice.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnSyncToDevice.Selectable = True
        Me.btnSyncToDevice.Size = New System.Drawing.Size(120, 23)
        Me.btnSyncToDevice.TabIndex = 33
        Me.btnSyncToDevice.tbAdriftIconWhenHover = False
        Me.btnSyncToDevice.tbAutoSize = False
        Me.btnSyncToDevice.tbAutoSizeEx = True
        Me.btnSyncToDevice.tbBackgroundImage = Nothing
        Me.btnSyncToDevice.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnSyncToDevice.tbBadgeNumber = 0
        Me.btnSyncToDevice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSyncToDevice.tbIconHoldPlace = True
        Me.btnSyncToDevice.tbIconImage = My.Resources.Resources.icon_sync_small
        Me.btnSyncToDevice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncToDevice.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnSyncToDevice.tbIconMore = True
        Me.btnSyncToDevice.tbIconMouseDown = Nothing
        Me.btnSyncToDevice.tbIconMouseHover = Nothing
        Me.btnSyncToDevice.tbIconMouseLeave = My.Resources.Resources.icon_sync_small
        Me.btnSyncToDevice.tbIconPlaceText = 0
        Me.btnSyncToDevice.tbImageDisabled = Nothing
        Me.btnSyncToDevice.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSyncToDevice.tbImageMouseHover = My.Resources.Resources.button_mousemove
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
        Me.btnSyncToDevice.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyncToDevice.tbToolTip = ""
        Me.btnSyncToDevice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSyncToDevice.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'menuSyncToDevice
        '
        Me.menuSyncToDevice.Name = "menuSyncToDevice"
        Me.menuSyncToDevice.Size = New System.Drawing.Size(153, 26)
        '
        'pnlDownloadRingtone
        '
        Me.pnlDownloadRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlDownloadRingtone.BackColor = System.Drawing.Color.White
        Me.pnlDownloadRingtone.Controls.Add(Me.lblGetRingtones)
        Me.pnlDownloadRingtone.Controls.Add(Me.btnGetIRingtones)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblDescription)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtone)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtonesDescription)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtoneTitle)
        Me.pnlDownloadRingtone.Controls.Add(Me.picRingtone)
        Me.pnlDownloadRingtone.Location = New System.Drawing.Point(110, 147)
        Me.pnlDownloadRingtone.Name = "pnlDownloadRingtone"
        Me.pnlDownloadRingtone.Size = New System.Drawing.Size(618, 357)
        Me.pnlDownloadRingtone.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed
        Me.pnlDownloadRingtone.TabIndex = 18
        Me.pnlDownloadRingtone.tbBackgroundImage = My.Resources.Resources.ringtone_download_bg
        Me.pnlDownloadRingtone.tbShowWatermark = False
        Me.pnlDownloadRingtone.tbSplit = ""
        Me.pnlDownloadRingtone.tbWatermark = Nothing
        Me.pnlDownloadRingtone.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDownloadRingtone.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlDownloadRingtone.Visible = False
        '
        'lblGetRingtones
        '
        Me.lblGetRingtones.AutoSize = True
        Me.lblGetRingtones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetRingtones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetRingtones.Location = New System.Drawing.Point(146, 255)
        Me.lblGetRingtones.Name = "lblGetRingtones"
        Me.lblGetRingtones.Size = New System.Drawing.Size(173, 12)
        Me.lblGetRingtones.TabIndex = 30
        Me.lblGetRingtones.Text = ""
        '
        'btnGetIRingtones
        '
        Me.btnGetIRingtones.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetIRingtones.BackColor = System.Drawing.Color.Transparent
        Me.btnGetIRingtones.BindingForm = Nothing
        Me.btnGetIRingtones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetIRingtones.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIRingtones.Location = New System.Drawing.Point(342, 255)
        Me.btnGetIRingtones.Name = "btnGetIRingtones"
        Me.btnGetIRingtones.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGetIRingtones.Selectable = True
        Me.btnGetIRingtones.Size = New System.Drawing.Size(12, 12)
        Me.btnGetIRingtones.TabIndex = 29
        Me.btnGetIRingtones.TabStop = False
        Me.btnGetIRingtones.tbAdriftIconWhenHover = False
        Me.btnGetIRingtones.tbAutoSize = False
        Me.btnGetIRingtones.tbAutoSizeEx = False
        Me.btnGetIRingtones.tbBackgroundImage = My.Resources.Resources.btn_get_ringtones
        Me.btnGetIRingtones.tbBackgroundImageState = Welmero.Components.ImageState.ThreeImage
        Me.btnGetIRingtones.tbBadgeNumber = 0
        Me.btnGetIRingtones.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGetIRingtones.tbIconHoldPlace = True
        Me.btnGetIRingtones.tbIconImage = Nothing
        Me.btnGetIRingtones.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetIRingtones.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnGetIRingtones.tbIconMore = False
        Me.btnGetIRingtones.tbIconMouseDown = Nothing
        Me.btnGetIRingtones.tbIconMouseHover = Nothing
        Me.btnGetIRingtones.tbIconMouseLeave = Nothing
        Me.btnGetIRingtones.tbIconPlaceText = 2
        Me.btnGetIRingtones.tbImageDisabled = Nothing
        Me.btnGetIRingtones.tbImageMouseDown = Nothing
        Me.btnGetIRingtones.tbImageMouseHover = Nothing
        Me.btnGetIRingtones.tbImageMouseLeave = Nothing
        Me.btnGetIRingtones.tbShadow = False
        Me.btnGetIRingtones.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnGetIRingtones.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGetIRingtones.tbShowToolTipOnButton = False
        Me.btnGetIRingtones.tbSplit = ""
        Me.btnGetIRingtones.tbText = ""
        Me.btnGetIRingtones.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGetIRingtones.tbTextColor = System.Drawing.Color.Black
        Me.btnGetIRingtones.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnGetIRingtones.tbTextColorDown = System.Drawing.Color.Black
        Me.btnGetIRingtones.tbTextColorHover = System.Drawing.Color.Black
        Me.btnGetIRingtones.tbTextEnable = False
        Me.btnGetIRingtones.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIRingtones.tbToolTip = ""
        Me.btnGetIRingtones.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGetIRingtones.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(146, 197)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(342, 53)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Text = ""
        '
        'lblRingtone
        '
        Me.lblRingtone.AutoSize = True
        Me.lblRingtone.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRingtone.Location = New System.Drawing.Point(145, 170)
        Me.lblRingtone.Name = "lblRingtone"
        Me.lblRingtone.Size = New System.Drawing.Size(76, 16)
        Me.lblRingtone.TabIndex = 27
        Me.lblRingtone.Text = ""
        '
        'lblRingtonesDescription
        '
        Me.lblRingtonesDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRingtonesDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblRingtonesDescription.Location = New System.Drawing.Point(39, 88)
        Me.lblRingtonesDescription.Name = "lblRingtonesDescription"
        Me.lblRingtonesDescription.Size = New System.Drawing.Size(515, 52)
        Me.lblRingtonesDescription.TabIndex = 26
        Me.lblRingtonesDescription.Text = ""
        '
        'lblRingtoneTitle
        '
        Me.lblRingtoneTitle.AutoSize = True
        Me.lblRingtoneTitle.Location = New System.Drawing.Point(32, 32)
        Me.lblRingtoneTitle.Name = "lblRingtoneTitle"
        Me.lblRingtoneTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblRingtoneTitle.TabIndex = 25
        Me.lblRingtoneTitle.Text = ""
        '
        'picRingtone
        '
        Me.picRingtone.BackColor = System.Drawing.Color.Transparent
        Me.picRingtone.Image = My.Resources.Resources.localringtone_icon_big
        Me.picRingtone.Location = New System.Drawing.Point(53, 166)
        Me.picRingtone.Name = "picRingtone"
        Me.picRingtone.Size = New System.Drawing.Size(75, 75)
        Me.picRingtone.TabIndex = 17
        Me.picRingtone.TabStop = False
        '
        'btnAllSelect
        '
        Me.btnAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnAllSelect.BindingForm = Nothing
        Me.btnAllSelect.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.Location = New System.Drawing.Point(460, 2)
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAllSelect.Selectable = True
        Me.btnAllSelect.Size = New System.Drawing.Size(59, 23)
        Me.btnAllSelect.TabIndex = 34
        Me.btnAllSelect.tbAdriftIconWhenHover = False
        Me.btnAllSelect.tbAutoSize = False
        Me.btnAllSelect.tbAutoSizeEx = True
        Me.btnAllSelect.tbBackgroundImage = Nothing
        Me.btnAllSelect.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnAllSelect.tbBadgeNumber = 0
        Me.btnAllSelect.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAllSelect.tbIconHoldPlace = True
        Me.btnAllSelect.tbIconImage = My.Resources.Resources.button_selectall
        Me.btnAllSelect.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnAllSelect.tbIconMore = False
        Me.btnAllSelect.tbIconMouseDown = Nothing
        Me.btnAllSelect.tbIconMouseHover = Nothing
        Me.btnAllSelect.tbIconMouseLeave = My.Resources.Resources.button_selectall
        Me.btnAllSelect.tbIconPlaceText = 2
        Me.btnAllSelect.tbImageDisabled = Nothing
        Me.btnAllSelect.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnAllSelect.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnAllSelect.tbImageMouseLeave = Nothing
        Me.btnAllSelect.tbShadow = False
        Me.btnAllSelect.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAllSelect.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAllSelect.tbShowToolTipOnButton = False
        Me.btnAllSelect.tbSplit = ""
        Me.btnAllSelect.tbText = ""
        Me.btnAllSelect.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSelect.tbTextColor = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextColorDown = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextColorHover = System.Drawing.Color.Black
        Me.btnAllSelect.tbTextEnable = False
        Me.btnAllSelect.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAllSelect.tbToolTip = ""
        Me.btnAllSelect.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAllSelect.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnSelectRev
        '
        Me.btnSelectRev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectRev.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectRev.BindingForm = Nothing
        Me.btnSelectRev.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.Location = New System.Drawing.Point(532, 2)
        Me.btnSelectRev.Name = "btnSelectRev"
        Me.btnSelectRev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSelectRev.Selectable = True
        Me.btnSelectRev.Size = New System.Drawing.Size(59, 23)
        Me.btnSelectRev.TabIndex = 35
        Me.btnSelectRev.tbAdriftIconWhenHover = False
        Me.btnSelectRev.tbAutoSize = False
        Me.btnSelectRev.tbAutoSizeEx = True
        Me.btnSelectRev.tbBackgroundImage = Nothing
        Me.btnSelectRev.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnSelectRev.tbBadgeNumber = 0
        Me.btnSelectRev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSelectRev.tbIconHoldPlace = True
        Me.btnSelectRev.tbIconImage = My.Resources.Resources.button_reselect
        Me.btnSelectRev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectRev.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnSelectRev.tbIconMore = False
        Me.btnSelectRev.tbIconMouseDown = Nothing
        Me.btnSelectRev.tbIconMouseHover = Nothing
        Me.btnSelectRev.tbIconMouseLeave = My.Resources.Resources.button_reselect
        Me.btnSelectRev.tbIconPlaceText = 2
        Me.btnSelectRev.tbImageDisabled = Nothing
        Me.btnSelectRev.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnSelectRev.tbImageMouseHover = My.Resources.Resources.button_mousemove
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
        Me.btnSelectRev.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSelectRev.tbTextEnable = False
        Me.btnSelectRev.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectRev.tbToolTip = ""
        Me.btnSelectRev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSelectRev.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnMakeRingtone
        '
        Me.btnMakeRingtone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMakeRingtone.BackColor = System.Drawing.Color.Transparent
        Me.btnMakeRingtone.BindingForm = Nothing
        Me.btnMakeRingtone.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMakeRingtone.Location = New System.Drawing.Point(174, 2)
        Me.btnMakeRingtone.Name = "btnMakeRingtone"
        Me.btnMakeRingtone.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnMakeRingtone.Selectable = True
        Me.btnMakeRingtone.Size = New System.Drawing.Size(83, 23)
        Me.btnMakeRingtone.TabIndex = 34
        Me.btnMakeRingtone.tbAdriftIconWhenHover = False
        Me.btnMakeRingtone.tbAutoSize = False
        Me.btnMakeRingtone.tbAutoSizeEx = True
        Me.btnMakeRingtone.tbBackgroundImage = Nothing
        Me.btnMakeRingtone.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnMakeRingtone.tbBadgeNumber = 0
        Me.btnMakeRingtone.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMakeRingtone.tbIconHoldPlace = True
        Me.btnMakeRingtone.tbIconImage = My.Resources.Resources.f_ringtoneMaker
        Me.btnMakeRingtone.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMakeRingtone.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnMakeRingtone.tbIconMore = False
        Me.btnMakeRingtone.tbIconMouseDown = Nothing
        Me.btnMakeRingtone.tbIconMouseHover = Nothing
        Me.btnMakeRingtone.tbIconMouseLeave = My.Resources.Resources.f_ringtoneMaker
        Me.btnMakeRingtone.tbIconPlaceText = 2
        Me.btnMakeRingtone.tbImageDisabled = Nothing
        Me.btnMakeRingtone.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnMakeRingtone.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnMakeRingtone.tbImageMouseLeave = Nothing
        Me.btnMakeRingtone.tbShadow = False
        Me.btnMakeRingtone.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnMakeRingtone.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnMakeRingtone.tbShowToolTipOnButton = False
        Me.btnMakeRingtone.tbSplit = ""
        Me.btnMakeRingtone.tbText = ""
        Me.btnMakeRingtone.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMakeRingtone.tbTextColor = System.Drawing.Color.Black
        Me.btnMakeRingtone.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnMakeRingtone.tbTextColorDown = System.Drawing.Color.Black
        Me.btnMakeRingtone.tbTextColorHover = System.Drawing.Color.Black
        Me.btnMakeRingtone.tbTextEnable = False
        Me.btnMakeRingtone.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMakeRingtone.tbToolTip = ""
        Me.btnMakeRingtone.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnMakeRingtone.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(390, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(57, 23)
        Me.btnDelete.TabIndex = 34
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.f_del
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = My.Resources.Resources.f_del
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
        Me.btnDelete.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'BaseMusicForm
        '
        Me.ClientSize = New System.Drawing.Size(838, 691)
        Me.Controls.Add(Me.btnMakeRingtone)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAllSelect)
        Me.Controls.Add(Me.btnSelectRev)
        Me.Controls.Add(Me.pnlDownloadRingtone)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.btnSyncToDevice)
        Me.Controls.Add(Me.btnCollapse)
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.txtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "BaseMusicForm"
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbSplit = ""
        Me.tlpMain.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlRightContainer.ResumeLayout(False)
        Me.menuSearch.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDownloadRingtone.ResumeLayout(False)
        Me.pnlDownloadRingtone.PerformLayout()
        CType(Me.picRingtone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
