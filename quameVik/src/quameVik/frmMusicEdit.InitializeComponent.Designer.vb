Namespace quameVik
Partial Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnSave = New Welmero.Components.tbButton()
        Me.btnAlbumFromWeb = New Welmero.Components.tbButton()
        Me.btnNext = New Welmero.Components.tbButton()
        Me.btnPrev = New Welmero.Components.tbButton()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.txtAlbum = New Welmero.Components.tbTextBox()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.txtYear = New Welmero.Components.tbTextBox()
        Me.txtGenre = New Welmero.Components.tbTextBox()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.txtArtist = New Welmero.Components.tbTextBox()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.txtTitle = New Welmero.Components.tbTextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.bgwLoadAlbum = New System.ComponentModel.BackgroundWorker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnChange = New Welmero.Components.tbButton()
        Me.pbAlbum = New System.Windows.Forms.PictureBox()
        Me.btnSummary = New Welmero.Components.tbRadioButton()
        Me.pnlContainer = New Welmero.Components.tbPanel()
        Me.Panel1.SuspendLayout()
        CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(509, 363)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 6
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
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "40,40,40,40"
        Me.btnCancel.tbText = ""
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BindingForm = Nothing
        Me.btnSave.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.Location = New System.Drawing.Point(430, 363)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSave.Selectable = True
        Me.btnSave.Size = New System.Drawing.Size(73, 25)
        Me.btnSave.TabIndex = 5
        Me.btnSave.tbAdriftIconWhenHover = False
        Me.btnSave.tbAutoSize = False
        Me.btnSave.tbAutoSizeEx = False
        Me.btnSave.tbBackgroundImage = My.Resources.Resources.btn_4_blue
        Me.btnSave.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSave.tbBadgeNumber = 0
        Me.btnSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSave.tbEndEllipsis = False
        Me.btnSave.tbIconHoldPlace = True
        Me.btnSave.tbIconImage = Nothing
        Me.btnSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSave.tbIconMore = False
        Me.btnSave.tbIconMouseDown = Nothing
        Me.btnSave.tbIconMouseHover = Nothing
        Me.btnSave.tbIconMouseLeave = Nothing
        Me.btnSave.tbIconPlaceText = 2
        Me.btnSave.tbImageMouseDown = Nothing
        Me.btnSave.tbImageMouseHover = Nothing
        Me.btnSave.tbImageMouseLeave = Nothing
        Me.btnSave.tbShadow = False
        Me.btnSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnSave.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSave.tbShowToolTipOnButton = False
        Me.btnSave.tbSplit = "40,40,40,40"
        Me.btnSave.tbText = ""
        Me.btnSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbTextColor = System.Drawing.Color.White
        Me.btnSave.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSave.tbTextColorDown = System.Drawing.Color.White
        Me.btnSave.tbTextColorHover = System.Drawing.Color.White
        Me.btnSave.tbReadOnly = False
        Me.btnSave.tbTextMouseDownPlace = 0
        Me.btnSave.tbToolTip = ""
        Me.btnSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSave.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnSave.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAlbumFromWeb
        '
        Me.btnAlbumFromWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumFromWeb.BackColor = System.Drawing.Color.Transparent
        Me.btnAlbumFromWeb.BindingForm = Nothing
        Me.btnAlbumFromWeb.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumFromWeb.Location = New System.Drawing.Point(177, 260)
        Me.btnAlbumFromWeb.Name = "btnAlbumFromWeb"
        Me.btnAlbumFromWeb.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAlbumFromWeb.Selectable = True
        Me.btnAlbumFromWeb.Size = New System.Drawing.Size(85, 23)
        Me.btnAlbumFromWeb.TabIndex = 25
        Me.btnAlbumFromWeb.TabStop = False
        Me.btnAlbumFromWeb.tbAdriftIconWhenHover = False
        Me.btnAlbumFromWeb.tbAutoSize = False
        Me.btnAlbumFromWeb.tbAutoSizeEx = False
        Me.btnAlbumFromWeb.tbBackgroundImage = Nothing
        Me.btnAlbumFromWeb.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnAlbumFromWeb.tbBadgeNumber = 0
        Me.btnAlbumFromWeb.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAlbumFromWeb.tbEndEllipsis = False
        Me.btnAlbumFromWeb.tbIconHoldPlace = True
        Me.btnAlbumFromWeb.tbIconImage = Nothing
        Me.btnAlbumFromWeb.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlbumFromWeb.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAlbumFromWeb.tbIconMore = False
        Me.btnAlbumFromWeb.tbIconMouseDown = Nothing
        Me.btnAlbumFromWeb.tbIconMouseHover = Nothing
        Me.btnAlbumFromWeb.tbIconMouseLeave = Nothing
        Me.btnAlbumFromWeb.tbIconPlaceText = 2
        Me.btnAlbumFromWeb.tbImageMouseDown = Nothing
        Me.btnAlbumFromWeb.tbImageMouseHover = Nothing
        Me.btnAlbumFromWeb.tbImageMouseLeave = Nothing
        Me.btnAlbumFromWeb.tbShadow = False
        Me.btnAlbumFromWeb.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAlbumFromWeb.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAlbumFromWeb.tbShowToolTipOnButton = False
        Me.btnAlbumFromWeb.tbSplit = "134,25,5,25"
        Me.btnAlbumFromWeb.tbText = ""
        Me.btnAlbumFromWeb.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumFromWeb.tbTextColor = System.Drawing.Color.Black
        Me.btnAlbumFromWeb.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAlbumFromWeb.tbTextColorDown = System.Drawing.Color.White
        Me.btnAlbumFromWeb.tbTextColorHover = System.Drawing.Color.White
        Me.btnAlbumFromWeb.tbReadOnly = False
        Me.btnAlbumFromWeb.tbTextMouseDownPlace = 0
        Me.btnAlbumFromWeb.tbToolTip = ""
        Me.btnAlbumFromWeb.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAlbumFromWeb.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnAlbumFromWeb.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumFromWeb.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BindingForm = Nothing
        Me.btnNext.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.Location = New System.Drawing.Point(41, 368)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNext.Selectable = True
        Me.btnNext.Size = New System.Drawing.Size(15, 15)
        Me.btnNext.TabIndex = 2
        Me.btnNext.tbAdriftIconWhenHover = False
        Me.btnNext.tbAutoSize = False
        Me.btnNext.tbAutoSizeEx = False
        Me.btnNext.tbBackgroundImage = My.Resources.Resources.btn_4_next
        Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnNext.tbBadgeNumber = 0
        Me.btnNext.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNext.tbEndEllipsis = False
        Me.btnNext.tbIconHoldPlace = True
        Me.btnNext.tbIconImage = Nothing
        Me.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnNext.tbIconMore = False
        Me.btnNext.tbIconMouseDown = Nothing
        Me.btnNext.tbIconMouseHover = Nothing
        Me.btnNext.tbIconMouseLeave = Nothing
        Me.btnNext.tbIconPlaceText = 2
        Me.btnNext.tbImageMouseDown = Nothing
        Me.btnNext.tbImageMouseHover = Nothing
        Me.btnNext.tbImageMouseLeave = Nothing
        Me.btnNext.tbShadow = False
        Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnNext.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNext.tbShowToolTipOnButton = False
        Me.btnNext.tbSplit = ""
        Me.btnNext.tbText = ""
        Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbTextColor = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDown = System.Drawing.Color.Black
        Me.btnNext.tbTextColorHover = System.Drawing.Color.Black
        Me.btnNext.tbReadOnly = False
        Me.btnNext.tbTextMouseDownPlace = 0
        Me.btnNext.tbToolTip = ""
        Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNext.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnNext.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.BindingForm = Nothing
        Me.btnPrev.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(19, 368)
        Me.btnPrev.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrev.Selectable = True
        Me.btnPrev.Size = New System.Drawing.Size(15, 15)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.tbAdriftIconWhenHover = False
        Me.btnPrev.tbAutoSize = False
        Me.btnPrev.tbAutoSizeEx = False
        Me.btnPrev.tbBackgroundImage = My.Resources.Resources.btn_4_prev
        Me.btnPrev.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnPrev.tbBadgeNumber = 0
        Me.btnPrev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrev.tbEndEllipsis = False
        Me.btnPrev.tbIconHoldPlace = True
        Me.btnPrev.tbIconImage = Nothing
        Me.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnPrev.tbIconMore = False
        Me.btnPrev.tbIconMouseDown = Nothing
        Me.btnPrev.tbIconMouseHover = Nothing
        Me.btnPrev.tbIconMouseLeave = Nothing
        Me.btnPrev.tbIconPlaceText = 2
        Me.btnPrev.tbImageMouseDown = Nothing
        Me.btnPrev.tbImageMouseHover = Nothing
        Me.btnPrev.tbImageMouseLeave = Nothing
        Me.btnPrev.tbShadow = False
        Me.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnPrev.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnPrev.tbShowToolTipOnButton = False
        Me.btnPrev.tbSplit = "11,0,11,0"
        Me.btnPrev.tbText = ""
        Me.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbTextColor = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDown = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorHover = System.Drawing.Color.Black
        Me.btnPrev.tbReadOnly = False
        Me.btnPrev.tbTextMouseDownPlace = 0
        Me.btnPrev.tbToolTip = ""
        Me.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrev.tbToolTipFont = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnPrev.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(570, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 13
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Nothing
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "25,25,24,0"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbReadOnly = False
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAlbum
        '
        Me.txtAlbum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlbum.BackColor = System.Drawing.Color.White
        Me.txtAlbum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtAlbum.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtAlbum.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtAlbum.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtAlbum.ForeColor = System.Drawing.Color.Black
        Me.txtAlbum.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAlbum.Location = New System.Drawing.Point(330, 119)
        Me.txtAlbum.MaxLength = 100
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAlbum.Size = New System.Drawing.Size(223, 28)
        Me.txtAlbum.TabIndex = 2
        Me.txtAlbum.Tag = Nothing
        Me.txtAlbum.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
        Me.txtAlbum.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtAlbum.tbSelMark = True
        Me.txtAlbum.tbTextBind = ""
        Me.txtAlbum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAlbum.TextFormat = Welmero.Components.tbTextFormat.Normal
        Me.txtAlbum.TextTip = ""
        '
        'lblAlbum
        '
        Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
        Me.lblAlbum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblAlbum.Location = New System.Drawing.Point(261, 124)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(65, 19)
        Me.lblAlbum.TabIndex = 18
        Me.lblAlbum.Text = "专辑："
        Me.lblAlbum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYear
        '
        Me.txtYear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYear.BackColor = System.Drawing.Color.White
        Me.txtYear.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtYear.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtYear.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtYear.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtYear.ForeColor = System.Drawing.Color.Black
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtYear.Location = New System.Drawing.Point(330, 219)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtYear.Size = New System.Drawing.Size(223, 28)
        Me.txtYear.TabIndex = 4
        Me.txtYear.Tag = Nothing
        Me.txtYear.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
        Me.txtYear.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtYear.tbSelMark = True
        Me.txtYear.tbTextBind = ""
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtYear.TextFormat = Welmero.Components.tbTextFormat.Number
        Me.txtYear.TextTip = ""
        '
        'txtGenre
        '
        Me.txtGenre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGenre.BackColor = System.Drawing.Color.White
        Me.txtGenre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtGenre.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtGenre.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtGenre.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtGenre.ForeColor = System.Drawing.Color.Black
        Me.txtGenre.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtGenre.Location = New System.Drawing.Point(330, 169)
        Me.txtGenre.MaxLength = 100
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGenre.Size = New System.Drawing.Size(223, 28)
        Me.txtGenre.TabIndex = 3
        Me.txtGenre.Tag = Nothing
        Me.txtGenre.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
        Me.txtGenre.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtGenre.tbSelMark = True
        Me.txtGenre.tbTextBind = ""
        Me.txtGenre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtGenre.TextFormat = Welmero.Components.tbTextFormat.Normal
        Me.txtGenre.TextTip = ""
        '
        'lblYear
        '
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        Me.lblYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblYear.Location = New System.Drawing.Point(261, 224)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(65, 19)
        Me.lblYear.TabIndex = 19
        Me.lblYear.Text = "年代："
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtArtist
        '
        Me.txtArtist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArtist.BackColor = System.Drawing.Color.White
        Me.txtArtist.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtArtist.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtArtist.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtArtist.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtArtist.ForeColor = System.Drawing.Color.Black
        Me.txtArtist.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtArtist.Location = New System.Drawing.Point(330, 69)
        Me.txtArtist.MaxLength = 100
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtArtist.Size = New System.Drawing.Size(223, 28)
        Me.txtArtist.TabIndex = 1
        Me.txtArtist.Tag = Nothing
        Me.txtArtist.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
        Me.txtArtist.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtArtist.tbSelMark = True
        Me.txtArtist.tbTextBind = ""
        Me.txtArtist.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtArtist.TextFormat = Welmero.Components.tbTextFormat.Normal
        Me.txtArtist.TextTip = ""
        '
        'lblGenre
        '
        Me.lblGenre.BackColor = System.Drawing.Color.Transparent
        Me.lblGenre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblGenre.Location = New System.Drawing.Point(261, 174)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(65, 19)
        Me.lblGenre.TabIndex = 19
        Me.lblGenre.Text = ""
        Me.lblGenre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BackColor = System.Drawing.Color.White
        Me.txtTitle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtTitle.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtTitle.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtTitle.BorderStyle = Welmero.Components.tbBorderStyle.FixedSingle
        Me.txtTitle.ForeColor = System.Drawing.Color.Black
        Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTitle.Location = New System.Drawing.Point(330, 19)
        Me.txtTitle.MaxLength = 100
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle.Size = New System.Drawing.Size(223, 28)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Tag = Nothing
        Me.txtTitle.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.All
        Me.txtTitle.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtTitle.tbSelMark = True
        Me.txtTitle.tbTextBind = ""
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTitle.TextFormat = Welmero.Components.tbTextFormat.Normal
        Me.txtTitle.TextTip = ""
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(261, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(65, 19)
        Me.lblTitle.TabIndex = 16
        Me.lblTitle.Text = "曲名："
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblArtist
        '
        Me.lblArtist.BackColor = System.Drawing.Color.Transparent
        Me.lblArtist.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblArtist.Location = New System.Drawing.Point(261, 74)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Size = New System.Drawing.Size(65, 19)
        Me.lblArtist.TabIndex = 17
        Me.lblArtist.Text = "歌手："
        Me.lblArtist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bgwLoadAlbum
        '
        Me.bgwLoadAlbum.WorkerSupportsCancellation = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnChange)
        Me.Panel1.Controls.Add(Me.btnAlbumFromWeb)
        Me.Panel1.Controls.Add(Me.txtAlbum)
        Me.Panel1.Controls.Add(Me.lblAlbum)
        Me.Panel1.Controls.Add(Me.txtYear)
        Me.Panel1.Controls.Add(Me.pbAlbum)
        Me.Panel1.Controls.Add(Me.txtGenre)
        Me.Panel1.Controls.Add(Me.txtTitle)
        Me.Panel1.Controls.Add(Me.lblYear)
        Me.Panel1.Controls.Add(Me.lblArtist)
        Me.Panel1.Controls.Add(Me.txtArtist)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.lblGenre)
        Me.Panel1.Location = New System.Drawing.Point(1, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 310)
        Me.Panel1.TabIndex = 19
        '
        'btnChange
        '
        Me.btnChange.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnChange.BackColor = System.Drawing.Color.Transparent
        Me.btnChange.BindingForm = Nothing
        Me.btnChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnChange.Location = New System.Drawing.Point(20, 258)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnChange.Selectable = True
        Me.btnChange.Size = New System.Drawing.Size(73, 23)
        Me.btnChange.TabIndex = 33
        Me.btnChange.tbAdriftIconWhenHover = False
        Me.btnChange.tbAutoSize = False
        Me.btnChange.tbAutoSizeEx = True
        Me.btnChange.tbBackgroundImage = Nothing
        Me.btnChange.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnChange.tbBadgeNumber = 0
        Me.btnChange.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnChange.tbEndEllipsis = False
        Me.btnChange.tbIconHoldPlace = True
        Me.btnChange.tbIconImage = My.Resources.Resources.btn_change_icon
        Me.btnChange.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChange.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnChange.tbIconMore = False
        Me.btnChange.tbIconMouseDown = Nothing
        Me.btnChange.tbIconMouseHover = Nothing
        Me.btnChange.tbIconMouseLeave = Nothing
        Me.btnChange.tbIconPlaceText = 4
        Me.btnChange.tbImageMouseDown = Nothing
        Me.btnChange.tbImageMouseHover = Nothing
        Me.btnChange.tbImageMouseLeave = Nothing
        Me.btnChange.tbShadow = False
        Me.btnChange.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnChange.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnChange.tbShowToolTipOnButton = False
        Me.btnChange.tbSplit = ""
        Me.btnChange.tbText = "更换"
        Me.btnChange.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnChange.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnChange.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnChange.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnChange.tbReadOnly = False
        Me.btnChange.tbTextMouseDownPlace = 2
        Me.btnChange.tbToolTip = ""
        Me.btnChange.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnChange.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnChange.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbAlbum
        '
        Me.pbAlbum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbAlbum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAlbum.Image = My.Resources.Resources.media_default_album
        Me.pbAlbum.Location = New System.Drawing.Point(17, 15)
        Me.pbAlbum.Margin = New System.Windows.Forms.Padding(0)
        Me.pbAlbum.Name = "pbAlbum"
        Me.pbAlbum.Size = New System.Drawing.Size(240, 240)
        Me.pbAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbAlbum.TabIndex = 22
        Me.pbAlbum.TabStop = False
        '
        'btnSummary
        '
        Me.btnSummary.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnSummary.BackColor = System.Drawing.Color.Transparent
        Me.btnSummary.Checked = True
        Me.btnSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSummary.ForeColor = System.Drawing.Color.Black
        Me.btnSummary.Location = New System.Drawing.Point(14, 13)
        Me.btnSummary.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Size = New System.Drawing.Size(74, 25)
        Me.btnSummary.TabIndex = 26
        Me.btnSummary.TabStop = True
        Me.btnSummary.tbAdriftIconWhenHover = False
        Me.btnSummary.tbAutoSize = False
        Me.btnSummary.tbAutoSizeEx = False
        Me.btnSummary.tbBadgeNumber = 0
        Me.btnSummary.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSummary.tbIconCheckedMouseDown = Nothing
        Me.btnSummary.tbIconCheckedMouseHover = Nothing
        Me.btnSummary.tbIconCheckedMouseLeave = Nothing
        Me.btnSummary.tbIconHoldPlace = True
        Me.btnSummary.tbIconImage = Nothing
        Me.btnSummary.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSummary.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSummary.tbIconMore = False
        Me.btnSummary.tbIconPlaceText = 5
        Me.btnSummary.tbIconReadOnly = Nothing
        Me.btnSummary.tbIconUnCheckedMouseDown = Nothing
        Me.btnSummary.tbIconUnCheckedMouseHover = Nothing
        Me.btnSummary.tbIconUnCheckedMouseLeave = Nothing
        Me.btnSummary.tbImageBackground = My.Resources.Resources.btn_2_tab
        Me.btnSummary.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnSummary.tbImageCheckedMouseDown = Nothing
        Me.btnSummary.tbImageCheckedMouseHover = Nothing
        Me.btnSummary.tbImageCheckedMouseLeave = Nothing
        Me.btnSummary.tbImageUnCheckedMouseDown = Nothing
        Me.btnSummary.tbImageUnCheckedMouseHover = Nothing
        Me.btnSummary.tbImageUnCheckedMouseLeave = Nothing
        Me.btnSummary.tbReadOnly = False
        Me.btnSummary.tbShadow = False
        Me.btnSummary.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSummary.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSummary.tbSplit = "7,1,7,0"
        Me.btnSummary.tbTag = Nothing
        Me.btnSummary.tbToolTip = ""
        Me.btnSummary.Text = ""
        Me.btnSummary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSummary.UseVisualStyleBackColor = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.pnlContainer.Controls.Add(Me.Panel1)
        Me.pnlContainer.Location = New System.Drawing.Point(14, 37)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(573, 318)
        Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlContainer.TabIndex = 27
        Me.pnlContainer.tbBackgroundImage = My.Resources.Resources.pnl_bg_border
        Me.pnlContainer.tbShowWatermark = False
        Me.pnlContainer.tbSplit = "19,19,19,19"
        Me.pnlContainer.tbWatermark = Nothing
        Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'frmMusicEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(600, 410)
        Me.Controls.Add(Me.btnSummary)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmMusicEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = ""
        Me.Text = ""
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
