Namespace Welmero.AppUnion
Partial Class MusicBaseInfoForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnIntroduce = New Welmero.Components.tbRadioButton
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.pnlIntroduce = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.btnDetail = New Welmero.Components.tbButton
        Me.txtAitist = New Welmero.Components.tbTextBox
        Me.btnAlbumSearch = New Welmero.Components.tbButton
        Me.txtTrackNumber = New Welmero.Components.tbTextBox
        Me.btnAlbumSelect = New Welmero.Components.tbButton
        Me.txtLocation = New Welmero.Components.tbTextBox
        Me.pbAlbum = New System.Windows.Forms.PictureBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.txtAlbum = New Welmero.Components.tbTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtGenre = New Welmero.Components.tbTextBox
        Me.lblTrackNumber = New System.Windows.Forms.Label
        Me.txtYear = New Welmero.Components.tbTextBox
        Me.lblAlbum = New System.Windows.Forms.Label
        Me.txtTitle = New Welmero.Components.tbTextBox
        Me.btnBaseInfoRestore = New Welmero.Components.tbButton
        Me.btnBaseInfoSave = New Welmero.Components.tbButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.pnlLyric = New System.Windows.Forms.Panel
        Me.btnLyricSave = New Welmero.Components.tbButton
        Me.btnImportFromLyric = New Welmero.Components.tbButton
        Me.btnLyricImport = New Welmero.Components.tbButton
        Me.txtLyric = New Welmero.Components.tbTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.btnLyric = New Welmero.Components.tbRadioButton
        Me.pnlContainer.SuspendLayout()
        Me.pnlIntroduce.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLyric.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnIntroduce
        '
        Me.btnIntroduce.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnIntroduce.BackColor = System.Drawing.Color.Transparent
        Me.btnIntroduce.ForeColor_Checked = System.Drawing.Color.White
        Me.btnIntroduce.Location = New System.Drawing.Point(66, 4)
        Me.btnIntroduce.Margin = New System.Windows.Forms.Padding(0)
        Me.btnIntroduce.Name = "btnIntroduce"
        Me.btnIntroduce.Size = New System.Drawing.Size(61, 25)
        Me.btnIntroduce.TabIndex = 0
        Me.btnIntroduce.tbAdriftIconWhenHover = False
        Me.btnIntroduce.tbAutoSize = False
        Me.btnIntroduce.tbBadgeNumber = 0
        Me.btnIntroduce.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIntroduce.tbIconHoldPlace = True
        Me.btnIntroduce.tbIconImage = Nothing
        Me.btnIntroduce.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIntroduce.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnIntroduce.tbImageBackground = Nothing
        Me.btnIntroduce.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnIntroduce.tbImageChecked = My.Resources.Resources.musicinfo_Introduce_Checked
        Me.btnIntroduce.tbImageCheckedMouseDown = Nothing
        Me.btnIntroduce.tbImageCheckedMouseHover = Nothing
        Me.btnIntroduce.tbImageUnCheckedMouseLeave = My.Resources.Resources.musicinfo_Introduce_UnChecked
        Me.btnIntroduce.tbImageUnCheckedMouseDown = Nothing
        Me.btnIntroduce.tbImageUnCheckedMouseHover = Nothing
        Me.btnIntroduce.tbShadow = False
        Me.btnIntroduce.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIntroduce.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnIntroduce.tbSpace = 5
        Me.btnIntroduce.tbSplit = "|"
        Me.btnIntroduce.tbToolTip = ""
        Me.btnIntroduce.Text = "简介"
        Me.btnIntroduce.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIntroduce.UseVisualStyleBackColor = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.pnlIntroduce)
        Me.pnlContainer.Controls.Add(Me.pnlLyric)
        Me.pnlContainer.Location = New System.Drawing.Point(1, 32)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(666, 661)
        Me.pnlContainer.TabIndex = 1
        '
        'pnlIntroduce
        '
        Me.pnlIntroduce.AutoScroll = True
        Me.pnlIntroduce.BackColor = System.Drawing.Color.Transparent
        Me.pnlIntroduce.Controls.Add(Me.Panel1)
        Me.pnlIntroduce.Location = New System.Drawing.Point(30, 6)
        Me.pnlIntroduce.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIntroduce.Name = "pnlIntroduce"
        Me.pnlIntroduce.Size = New System.Drawing.Size(257, 569)
        Me.pnlIntroduce.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.musicinfo_bg
        Me.Panel1.Controls.Add(Me.lblAlbum)
        Me.Panel1.Controls.Add(Me.lblLocation)
        Me.Panel1.Controls.Add(Me.btnDetail)
        Me.Panel1.Controls.Add(Me.txtYear)
        Me.Panel1.Controls.Add(Me.btnAlbumSearch)
        Me.Panel1.Controls.Add(Me.txtTrackNumber)
        Me.Panel1.Controls.Add(Me.btnAlbumSelect)
        Me.Panel1.Controls.Add(Me.txtLocation)
        Me.Panel1.Controls.Add(Me.pbAlbum)
        Me.Panel1.Controls.Add(Me.lblYear)
        Me.Panel1.Controls.Add(Me.txtAlbum)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtGenre)
        Me.Panel1.Controls.Add(Me.lblTrackNumber)
        Me.Panel1.Controls.Add(Me.txtAitist)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtTitle)
        Me.Panel1.Controls.Add(Me.btnBaseInfoRestore)
        Me.Panel1.Controls.Add(Me.btnBaseInfoSave)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Location = New System.Drawing.Point(14, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(227, 526)
        Me.Panel1.TabIndex = 19
        '
        'lblAlbum
        '
        Me.lblAlbum.AutoSize = True
        Me.lblAlbum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblAlbum.Location = New System.Drawing.Point(23, 203)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(65, 12)
        Me.lblAlbum.TabIndex = 28
        Me.lblAlbum.Text = "封面图像："
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblLocation.Location = New System.Drawing.Point(10, 428)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(41, 12)
        Me.lblLocation.TabIndex = 32
        Me.lblLocation.Text = "位置："
        '
        'btnDetail
        '
        Me.btnDetail.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDetail.BackColor = System.Drawing.Color.Transparent
        Me.btnDetail.BindingForm = Nothing
        Me.btnDetail.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDetail.Location = New System.Drawing.Point(133, 200)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDetail.Selectable = True
        Me.btnDetail.Size = New System.Drawing.Size(16, 17)
        Me.btnDetail.TabIndex = 25
        Me.btnDetail.tbAdriftIconWhenHover = False
        Me.btnDetail.tbAutoSize = False
        Me.btnDetail.tbAutoSizeEx = False
        Me.btnDetail.tbBackgroundImage = My.Resources.Resources.button_album_view
        Me.btnDetail.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnDetail.tbBadgeNumber = 0
        Me.btnDetail.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDetail.tbIconHoldPlace = True
        Me.btnDetail.tbIconImage = Nothing
        Me.btnDetail.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetail.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnDetail.tbIconMore = False
        Me.btnDetail.tbIconMouseDown = Nothing
        Me.btnDetail.tbIconMouseHover = Nothing
        Me.btnDetail.tbIconMouseLeave = Nothing
        Me.btnDetail.tbImageDisabled = Nothing
        Me.btnDetail.tbImageMouseDown = Nothing
        Me.btnDetail.tbImageMouseHover = Nothing
        Me.btnDetail.tbImageMouseLeave = Nothing
        Me.btnDetail.tbShadow = True
        Me.btnDetail.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnDetail.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnDetail.tbShowToolTipOnButton = False
        Me.btnDetail.tbSplit = "|"
        Me.btnDetail.tbText = ""
        Me.btnDetail.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDetail.tbTextColor = System.Drawing.Color.White
        Me.btnDetail.tbTextEnable = False
        Me.btnDetail.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDetail.tbToolTip = ""
        Me.btnDetail.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDetail.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'txtYear
        '
        Me.txtYear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYear.BackColor = System.Drawing.Color.White
        Me.txtYear.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtYear.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtYear.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtYear.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtYear.ForeColor = System.Drawing.Color.Black
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtYear.Location = New System.Drawing.Point(57, 360)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtYear.Size = New System.Drawing.Size(160, 22)
        Me.txtYear.TabIndex = 29
        Me.txtYear.Tag = Nothing
        Me.txtYear.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtYear.tbMaxLength = 4
        Me.txtYear.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtYear.tbSelMark = True
        Me.txtYear.tbTextBind = ""
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtYear.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtYear.TextTip = ""
        '
        'btnAlbumSearch
        '
        Me.btnAlbumSearch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAlbumSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnAlbumSearch.BindingForm = Nothing
        Me.btnAlbumSearch.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumSearch.Location = New System.Drawing.Point(113, 200)
        Me.btnAlbumSearch.Name = "btnAlbumSearch"
        Me.btnAlbumSearch.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAlbumSearch.Selectable = True
        Me.btnAlbumSearch.Size = New System.Drawing.Size(16, 17)
        Me.btnAlbumSearch.TabIndex = 24
        Me.btnAlbumSearch.tbAdriftIconWhenHover = False
        Me.btnAlbumSearch.tbAutoSize = False
        Me.btnAlbumSearch.tbAutoSizeEx = False
        Me.btnAlbumSearch.tbBackgroundImage = My.Resources.Resources.button_album_search
        Me.btnAlbumSearch.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnAlbumSearch.tbBadgeNumber = 0
        Me.btnAlbumSearch.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAlbumSearch.tbIconHoldPlace = True
        Me.btnAlbumSearch.tbIconImage = Nothing
        Me.btnAlbumSearch.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlbumSearch.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAlbumSearch.tbIconMore = False
        Me.btnAlbumSearch.tbIconMouseDown = Nothing
        Me.btnAlbumSearch.tbIconMouseHover = Nothing
        Me.btnAlbumSearch.tbIconMouseLeave = Nothing
        Me.btnAlbumSearch.tbImageDisabled = Nothing
        Me.btnAlbumSearch.tbImageMouseDown = Nothing
        Me.btnAlbumSearch.tbImageMouseHover = Nothing
        Me.btnAlbumSearch.tbImageMouseLeave = Nothing
        Me.btnAlbumSearch.tbShadow = False
        Me.btnAlbumSearch.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAlbumSearch.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAlbumSearch.tbShowToolTipOnButton = False
        Me.btnAlbumSearch.tbSplit = "|"
        Me.btnAlbumSearch.tbText = ""
        Me.btnAlbumSearch.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumSearch.tbTextColor = System.Drawing.Color.White
        Me.btnAlbumSearch.tbTextEnable = False
        Me.btnAlbumSearch.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumSearch.tbToolTip = ""
        Me.btnAlbumSearch.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAlbumSearch.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'txtTrackNumber
        '
        Me.txtTrackNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTrackNumber.BackColor = System.Drawing.Color.White
        Me.txtTrackNumber.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtTrackNumber.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtTrackNumber.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtTrackNumber.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtTrackNumber.ForeColor = System.Drawing.Color.Black
        Me.txtTrackNumber.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtTrackNumber.Location = New System.Drawing.Point(57, 391)
        Me.txtTrackNumber.Name = "txtTrackNumber"
        Me.txtTrackNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTrackNumber.Size = New System.Drawing.Size(160, 22)
        Me.txtTrackNumber.TabIndex = 31
        Me.txtTrackNumber.Tag = Nothing
        Me.txtTrackNumber.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtTrackNumber.tbMaxLength = 100
        Me.txtTrackNumber.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtTrackNumber.tbSelMark = True
        Me.txtTrackNumber.tbTextBind = ""
        Me.txtTrackNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTrackNumber.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtTrackNumber.TextTip = ""
        '
        'btnAlbumSelect
        '
        Me.btnAlbumSelect.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAlbumSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnAlbumSelect.BindingForm = Nothing
        Me.btnAlbumSelect.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumSelect.Location = New System.Drawing.Point(92, 200)
        Me.btnAlbumSelect.Name = "btnAlbumSelect"
        Me.btnAlbumSelect.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAlbumSelect.Selectable = True
        Me.btnAlbumSelect.Size = New System.Drawing.Size(16, 17)
        Me.btnAlbumSelect.TabIndex = 21
        Me.btnAlbumSelect.tbAdriftIconWhenHover = False
        Me.btnAlbumSelect.tbAutoSize = False
        Me.btnAlbumSelect.tbAutoSizeEx = False
        Me.btnAlbumSelect.tbBackgroundImage = My.Resources.Resources.button_album_select
        Me.btnAlbumSelect.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnAlbumSelect.tbBadgeNumber = 0
        Me.btnAlbumSelect.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAlbumSelect.tbIconHoldPlace = True
        Me.btnAlbumSelect.tbIconImage = Nothing
        Me.btnAlbumSelect.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlbumSelect.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAlbumSelect.tbIconMore = False
        Me.btnAlbumSelect.tbIconMouseDown = Nothing
        Me.btnAlbumSelect.tbIconMouseHover = Nothing
        Me.btnAlbumSelect.tbIconMouseLeave = Nothing
        Me.btnAlbumSelect.tbImageDisabled = Nothing
        Me.btnAlbumSelect.tbImageMouseDown = Nothing
        Me.btnAlbumSelect.tbImageMouseHover = Nothing
        Me.btnAlbumSelect.tbImageMouseLeave = Nothing
        Me.btnAlbumSelect.tbShadow = True
        Me.btnAlbumSelect.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAlbumSelect.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAlbumSelect.tbShowToolTipOnButton = False
        Me.btnAlbumSelect.tbSplit = "|"
        Me.btnAlbumSelect.tbText = ""
        Me.btnAlbumSelect.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumSelect.tbTextColor = System.Drawing.Color.White
        Me.btnAlbumSelect.tbTextEnable = False
        Me.btnAlbumSelect.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumSelect.tbToolTip = ""
        Me.btnAlbumSelect.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAlbumSelect.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'txtLocation
        '
        Me.txtLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocation.BackColor = System.Drawing.Color.Gainsboro
        Me.txtLocation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtLocation.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtLocation.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtLocation.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtLocation.ForeColor = System.Drawing.Color.Black
        Me.txtLocation.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtLocation.Location = New System.Drawing.Point(57, 423)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLocation.Size = New System.Drawing.Size(160, 22)
        Me.txtLocation.TabIndex = 30
        Me.txtLocation.TabStop = False
        Me.txtLocation.Tag = Nothing
        Me.txtLocation.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtLocation.tbMaxLength = 100
        Me.txtLocation.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Readonly
        Me.txtLocation.tbSelMark = True
        Me.txtLocation.tbTextBind = ""
        Me.txtLocation.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtLocation.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtLocation.TextTip = ""
        '
        'pbAlbum
        '
        Me.pbAlbum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbAlbum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAlbum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAlbum.Location = New System.Drawing.Point(24, 16)
        Me.pbAlbum.Margin = New System.Windows.Forms.Padding(0)
        Me.pbAlbum.Name = "pbAlbum"
        Me.pbAlbum.Size = New System.Drawing.Size(180, 180)
        Me.pbAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbAlbum.TabIndex = 22
        Me.pbAlbum.TabStop = False
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        Me.lblYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblYear.Location = New System.Drawing.Point(10, 366)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(41, 12)
        Me.lblYear.TabIndex = 29
        Me.lblYear.Text = "年  代："
        '
        'txtAlbum
        '
        Me.txtAlbum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlbum.BackColor = System.Drawing.Color.White
        Me.txtAlbum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtAlbum.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtAlbum.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtAlbum.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtAlbum.ForeColor = System.Drawing.Color.Black
        Me.txtAlbum.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtAlbum.Location = New System.Drawing.Point(57, 295)
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAlbum.Size = New System.Drawing.Size(160, 22)
        Me.txtAlbum.TabIndex = 2
        Me.txtAlbum.Tag = Nothing
        Me.txtAlbum.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtAlbum.tbMaxLength = 100
        Me.txtAlbum.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtAlbum.tbSelMark = True
        Me.txtAlbum.tbTextBind = ""
        Me.txtAlbum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAlbum.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtAlbum.TextTip = ""
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(10, 299)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "类  型："
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGenre
        '
        Me.txtGenre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGenre.BackColor = System.Drawing.Color.White
        Me.txtGenre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtGenre.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtGenre.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtGenre.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtGenre.ForeColor = System.Drawing.Color.Black
        Me.txtGenre.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtGenre.Location = New System.Drawing.Point(57, 327)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGenre.Size = New System.Drawing.Size(160, 22)
        Me.txtGenre.TabIndex = 3
        Me.txtGenre.Tag = Nothing
        Me.txtGenre.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtGenre.tbMaxLength = 100
        Me.txtGenre.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtGenre.tbSelMark = True
        Me.txtGenre.tbTextBind = ""
        Me.txtGenre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtGenre.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtGenre.TextTip = ""
        '
        'lblTrackNumber
        '
        Me.lblTrackNumber.AutoSize = True
        Me.lblTrackNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblTrackNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblTrackNumber.Location = New System.Drawing.Point(10, 396)
        Me.lblTrackNumber.Name = "lblTrackNumber"
        Me.lblTrackNumber.Size = New System.Drawing.Size(41, 12)
        Me.lblTrackNumber.TabIndex = 28
        Me.lblTrackNumber.Text = "发行年："
        '
        'txtAitist
        '
        Me.txtAitist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAitist.BackColor = System.Drawing.Color.White
        Me.txtAitist.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtAitist.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtAitist.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtAitist.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtAitist.ForeColor = System.Drawing.Color.Black
        Me.txtAitist.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtAitist.Location = New System.Drawing.Point(57, 263)
        Me.txtAitist.Name = "txtAitist"
        Me.txtAitist.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAitist.Size = New System.Drawing.Size(160, 22)
        Me.txtAitist.TabIndex = 1
        Me.txtAitist.Tag = Nothing
        Me.txtAitist.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtAitist.tbMaxLength = 100
        Me.txtAitist.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtAitist.tbSelMark = True
        Me.txtAitist.tbTextBind = ""
        Me.txtAitist.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAitist.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtAitist.TextTip = ""
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(10, 332)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "标  题："
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BackColor = System.Drawing.Color.White
        Me.txtTitle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtTitle.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtTitle.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtTitle.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtTitle.ForeColor = System.Drawing.Color.Black
        Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtTitle.Location = New System.Drawing.Point(57, 231)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle.Size = New System.Drawing.Size(160, 22)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Tag = Nothing
        Me.txtTitle.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtTitle.tbMaxLength = 100
        Me.txtTitle.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtTitle.tbSelMark = True
        Me.txtTitle.tbTextBind = ""
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTitle.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtTitle.TextTip = ""
        '
        'btnBaseInfoRestore
        '
        Me.btnBaseInfoRestore.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnBaseInfoRestore.BackColor = System.Drawing.Color.Transparent
        Me.btnBaseInfoRestore.BindingForm = Nothing
        Me.btnBaseInfoRestore.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBaseInfoRestore.Location = New System.Drawing.Point(155, 469)
        Me.btnBaseInfoRestore.Name = "btnBaseInfoRestore"
        Me.btnBaseInfoRestore.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBaseInfoRestore.Selectable = True
        Me.btnBaseInfoRestore.Size = New System.Drawing.Size(62, 23)
        Me.btnBaseInfoRestore.TabIndex = 18
        Me.btnBaseInfoRestore.tbAdriftIconWhenHover = False
        Me.btnBaseInfoRestore.tbAutoSize = False
        Me.btnBaseInfoRestore.tbAutoSizeEx = False
        Me.btnBaseInfoRestore.tbBackgroundImage = My.Resources.Resources.button_basicmusic_cancel
        Me.btnBaseInfoRestore.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnBaseInfoRestore.tbBadgeNumber = 0
        Me.btnBaseInfoRestore.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBaseInfoRestore.tbIconHoldPlace = True
        Me.btnBaseInfoRestore.tbIconImage = Nothing
        Me.btnBaseInfoRestore.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBaseInfoRestore.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnBaseInfoRestore.tbIconMore = False
        Me.btnBaseInfoRestore.tbIconMouseDown = Nothing
        Me.btnBaseInfoRestore.tbIconMouseHover = Nothing
        Me.btnBaseInfoRestore.tbIconMouseLeave = Nothing
        Me.btnBaseInfoRestore.tbImageDisabled = Nothing
        Me.btnBaseInfoRestore.tbImageMouseDown = Nothing
        Me.btnBaseInfoRestore.tbImageMouseHover = Nothing
        Me.btnBaseInfoRestore.tbImageMouseLeave = Nothing
        Me.btnBaseInfoRestore.tbShadow = False
        Me.btnBaseInfoRestore.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnBaseInfoRestore.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBaseInfoRestore.tbShowToolTipOnButton = False
        Me.btnBaseInfoRestore.tbSplit = "|"
        Me.btnBaseInfoRestore.tbText = ""
        Me.btnBaseInfoRestore.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBaseInfoRestore.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnBaseInfoRestore.tbTextEnable = False
        Me.btnBaseInfoRestore.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBaseInfoRestore.tbToolTip = ""
        Me.btnBaseInfoRestore.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBaseInfoRestore.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnBaseInfoSave
        '
        Me.btnBaseInfoSave.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnBaseInfoSave.BackColor = System.Drawing.Color.Transparent
        Me.btnBaseInfoSave.BindingForm = Nothing
        Me.btnBaseInfoSave.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBaseInfoSave.Location = New System.Drawing.Point(87, 469)
        Me.btnBaseInfoSave.Name = "btnBaseInfoSave"
        Me.btnBaseInfoSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBaseInfoSave.Selectable = True
        Me.btnBaseInfoSave.Size = New System.Drawing.Size(62, 23)
        Me.btnBaseInfoSave.TabIndex = 17
        Me.btnBaseInfoSave.tbAdriftIconWhenHover = False
        Me.btnBaseInfoSave.tbAutoSize = False
        Me.btnBaseInfoSave.tbAutoSizeEx = False
        Me.btnBaseInfoSave.tbBackgroundImage = My.Resources.Resources.button_basicmusic_ok
        Me.btnBaseInfoSave.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnBaseInfoSave.tbBadgeNumber = 0
        Me.btnBaseInfoSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBaseInfoSave.tbIconHoldPlace = True
        Me.btnBaseInfoSave.tbIconImage = Nothing
        Me.btnBaseInfoSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBaseInfoSave.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnBaseInfoSave.tbIconMore = False
        Me.btnBaseInfoSave.tbIconMouseDown = Nothing
        Me.btnBaseInfoSave.tbIconMouseHover = Nothing
        Me.btnBaseInfoSave.tbIconMouseLeave = Nothing
        Me.btnBaseInfoSave.tbImageDisabled = Nothing
        Me.btnBaseInfoSave.tbImageMouseDown = Nothing
        Me.btnBaseInfoSave.tbImageMouseHover = Nothing
        Me.btnBaseInfoSave.tbImageMouseLeave = Nothing
        Me.btnBaseInfoSave.tbShadow = False
        Me.btnBaseInfoSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnBaseInfoSave.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBaseInfoSave.tbShowToolTipOnButton = False
        Me.btnBaseInfoSave.tbSplit = "|"
        Me.btnBaseInfoSave.tbText = ""
        Me.btnBaseInfoSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBaseInfoSave.tbTextColor = System.Drawing.Color.White
        Me.btnBaseInfoSave.tbTextEnable = False
        Me.btnBaseInfoSave.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBaseInfoSave.tbToolTip = ""
        Me.btnBaseInfoSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBaseInfoSave.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'Label17
        '
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(10, 236)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "歌手："
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(10, 268)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "歌手："
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLyric
        '
        Me.pnlLyric.BackColor = System.Drawing.Color.Transparent
        Me.pnlLyric.Controls.Add(Me.btnLyricSave)
        Me.pnlLyric.Controls.Add(Me.btnImportFromLyric)
        Me.pnlLyric.Controls.Add(Me.btnLyricImport)
        Me.pnlLyric.Controls.Add(Me.txtLyric)
        Me.pnlLyric.Location = New System.Drawing.Point(342, 26)
        Me.pnlLyric.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLyric.Name = "pnlLyric"
        Me.pnlLyric.Size = New System.Drawing.Size(272, 568)
        Me.pnlLyric.TabIndex = 18
        '
        'btnLyricSave
        '
        Me.btnLyricSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnLyricSave.BackColor = System.Drawing.Color.Transparent
        Me.btnLyricSave.BindingForm = Nothing
        Me.btnLyricSave.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLyricSave.Location = New System.Drawing.Point(10, 543)
        Me.btnLyricSave.Name = "btnLyricSave"
        Me.btnLyricSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnLyricSave.Selectable = True
        Me.btnLyricSave.Size = New System.Drawing.Size(62, 23)
        Me.btnLyricSave.TabIndex = 20
        Me.btnLyricSave.tbAdriftIconWhenHover = False
        Me.btnLyricSave.tbAutoSize = False
        Me.btnLyricSave.tbAutoSizeEx = False
        Me.btnLyricSave.tbBackgroundImage = My.Resources.Resources.button_basicmusic_ok
        Me.btnLyricSave.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnLyricSave.tbBadgeNumber = 0
        Me.btnLyricSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnLyricSave.tbIconHoldPlace = True
        Me.btnLyricSave.tbIconImage = Nothing
        Me.btnLyricSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLyricSave.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnLyricSave.tbIconMore = False
        Me.btnLyricSave.tbIconMouseDown = Nothing
        Me.btnLyricSave.tbIconMouseHover = Nothing
        Me.btnLyricSave.tbIconMouseLeave = Nothing
        Me.btnLyricSave.tbImageDisabled = Nothing
        Me.btnLyricSave.tbImageMouseDown = Nothing
        Me.btnLyricSave.tbImageMouseHover = Nothing
        Me.btnLyricSave.tbImageMouseLeave = Nothing
        Me.btnLyricSave.tbShadow = False
        Me.btnLyricSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnLyricSave.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnLyricSave.tbShowToolTipOnButton = False
        Me.btnLyricSave.tbSplit = "|"
        Me.btnLyricSave.tbText = ""
        Me.btnLyricSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLyricSave.tbTextColor = System.Drawing.Color.White
        Me.btnLyricSave.tbTextEnable = False
        Me.btnLyricSave.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLyricSave.tbToolTip = ""
        Me.btnLyricSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnLyricSave.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnImportFromLyric
        '
        Me.btnImportFromLyric.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImportFromLyric.BackColor = System.Drawing.Color.Transparent
        Me.btnImportFromLyric.BindingForm = Nothing
        Me.btnImportFromLyric.Enabled = False
        Me.btnImportFromLyric.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportFromLyric.Location = New System.Drawing.Point(168, 543)
        Me.btnImportFromLyric.Name = "btnImportFromLyric"
        Me.btnImportFromLyric.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportFromLyric.Selectable = True
        Me.btnImportFromLyric.Size = New System.Drawing.Size(94, 23)
        Me.btnImportFromLyric.TabIndex = 19
        Me.btnImportFromLyric.tbAdriftIconWhenHover = False
        Me.btnImportFromLyric.tbAutoSize = False
        Me.btnImportFromLyric.tbAutoSizeEx = False
        Me.btnImportFromLyric.tbBackgroundImage = My.Resources.Resources.button_65_normal
        Me.btnImportFromLyric.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnImportFromLyric.tbBadgeNumber = 0
        Me.btnImportFromLyric.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportFromLyric.tbIconHoldPlace = True
        Me.btnImportFromLyric.tbIconImage = Nothing
        Me.btnImportFromLyric.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportFromLyric.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportFromLyric.tbIconMore = False
        Me.btnImportFromLyric.tbIconMouseDown = Nothing
        Me.btnImportFromLyric.tbIconMouseHover = Nothing
        Me.btnImportFromLyric.tbIconMouseLeave = Nothing
        Me.btnImportFromLyric.tbImageDisabled = Nothing
        Me.btnImportFromLyric.tbImageMouseDown = Nothing
        Me.btnImportFromLyric.tbImageMouseHover = Nothing
        Me.btnImportFromLyric.tbImageMouseLeave = Nothing
        Me.btnImportFromLyric.tbShadow = False
        Me.btnImportFromLyric.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnImportFromLyric.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnImportFromLyric.tbShowToolTipOnButton = False
        Me.btnImportFromLyric.tbSplit = "|"
        Me.btnImportFromLyric.tbText = "从歌词中读取"
        Me.btnImportFromLyric.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportFromLyric.tbTextColor = System.Drawing.Color.Black
        Me.btnImportFromLyric.tbTextEnable = False
        Me.btnImportFromLyric.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportFromLyric.tbToolTip = ""
        Me.btnImportFromLyric.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportFromLyric.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnLyricImport
        '
        Me.btnLyricImport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnLyricImport.BackColor = System.Drawing.Color.Transparent
        Me.btnLyricImport.BindingForm = Nothing
        Me.btnLyricImport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLyricImport.ForeColor = System.Drawing.Color.Black
        Me.btnLyricImport.Location = New System.Drawing.Point(73, 543)
        Me.btnLyricImport.Name = "btnLyricImport"
        Me.btnLyricImport.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnLyricImport.Selectable = True
        Me.btnLyricImport.Size = New System.Drawing.Size(94, 23)
        Me.btnLyricImport.TabIndex = 19
        Me.btnLyricImport.tbAdriftIconWhenHover = False
        Me.btnLyricImport.tbAutoSize = False
        Me.btnLyricImport.tbAutoSizeEx = False
        Me.btnLyricImport.tbBackgroundImage = My.Resources.Resources.button_65_normal
        Me.btnLyricImport.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnLyricImport.tbBadgeNumber = 0
        Me.btnLyricImport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnLyricImport.tbIconHoldPlace = True
        Me.btnLyricImport.tbIconImage = Nothing
        Me.btnLyricImport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLyricImport.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnLyricImport.tbIconMore = False
        Me.btnLyricImport.tbIconMouseDown = Nothing
        Me.btnLyricImport.tbIconMouseHover = Nothing
        Me.btnLyricImport.tbIconMouseLeave = Nothing
        Me.btnLyricImport.tbImageDisabled = Nothing
        Me.btnLyricImport.tbImageMouseDown = Nothing
        Me.btnLyricImport.tbImageMouseHover = Nothing
        Me.btnLyricImport.tbImageMouseLeave = Nothing
        Me.btnLyricImport.tbShadow = False
        Me.btnLyricImport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnLyricImport.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnLyricImport.tbShowToolTipOnButton = False
        Me.btnLyricImport.tbSplit = "|"
        Me.btnLyricImport.tbText = "导入"
        Me.btnLyricImport.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLyricImport.tbTextColor = System.Drawing.Color.Black
        Me.btnLyricImport.tbTextEnable = False
        Me.btnLyricImport.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLyricImport.tbToolTip = ""
        Me.btnLyricImport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnLyricImport.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'txtLyric
        '
        Me.txtLyric.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLyric.AutoSize = False
        Me.txtLyric.BackColor = System.Drawing.Color.White
        Me.txtLyric.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtLyric.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtLyric.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtLyric.BorderStyle = Welmero.Components.tbBorderStyle.Non
        Me.txtLyric.ForeColor = System.Drawing.Color.Black
        Me.txtLyric.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtLyric.Location = New System.Drawing.Point(16, 3)
        Me.txtLyric.Multiline = True
        Me.txtLyric.Name = "txtLyric"
        Me.txtLyric.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLyric.Size = New System.Drawing.Size(240, 531)
        Me.txtLyric.TabIndex = 0
        Me.txtLyric.Tag = Nothing
        Me.txtLyric.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtLyric.tbMaxLength = 256655555
        Me.txtLyric.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.[Default]
        Me.txtLyric.tbSelMark = True
        Me.txtLyric.tbTextBind = ""
        Me.txtLyric.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtLyric.TextFormat = Welmero.Components.tbTextFormat.General
        Me.txtLyric.TextTip = ""
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(133, 261)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "编辑"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(352, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(133, 232)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnLyric
        '
        Me.btnLyric.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnLyric.BackColor = System.Drawing.Color.Transparent
        Me.btnLyric.ForeColor_Checked = System.Drawing.Color.White
        Me.btnLyric.Location = New System.Drawing.Point(127, 4)
        Me.btnLyric.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLyric.Name = "btnLyric"
        Me.btnLyric.Size = New System.Drawing.Size(61, 25)
        Me.btnLyric.TabIndex = 0
        Me.btnLyric.tbAdriftIconWhenHover = False
        Me.btnLyric.tbAutoSize = False
        Me.btnLyric.tbBadgeNumber = 0
        Me.btnLyric.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnLyric.tbIconHoldPlace = True
        Me.btnLyric.tbIconImage = Nothing
        Me.btnLyric.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLyric.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnLyric.tbImageBackground = Nothing
        Me.btnLyric.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnLyric.tbImageChecked = My.Resources.Resources.musicinfo_Lyrics_Checked
        Me.btnLyric.tbImageCheckedMouseDown = Nothing
        Me.btnLyric.tbImageCheckedMouseHover = Nothing
        Me.btnLyric.tbImageUnCheckedMouseLeave = My.Resources.Resources.musicinfo_Lyrics_UnChecked
        Me.btnLyric.tbImageUnCheckedMouseDown = Nothing
        Me.btnLyric.tbImageUnCheckedMouseHover = Nothing
        Me.btnLyric.tbShadow = False
        Me.btnLyric.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnLyric.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnLyric.tbSpace = 5
        Me.btnLyric.tbSplit = "|"
        Me.btnLyric.tbToolTip = ""
        Me.btnLyric.Text = "歌词"
        Me.btnLyric.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLyric.UseVisualStyleBackColor = False
        '
        'MusicBaseInfoForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(667, 707)
        Me.Controls.Add(Me.btnLyric)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnIntroduce)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(4, 4)
        Me.Name = "MusicBaseInfoForm"
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = Nothing
        Me.tbSplit = ""
        Me.Text = "Button"
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlIntroduce.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLyric.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
