Imports Welmero.Components
Namespace quameVik
Partial Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicInfo))
Me.btnSummary = New Welmero.Components.tbRadioButton()
Me.pnlContainer = New Welmero.Components.tbPanel()
Me.pnlSummary = New System.Windows.Forms.Panel()
Me.Panel1 = New System.Windows.Forms.Panel()
Me.btnApplyToAlbum = New Welmero.Components.tbCheckBox()
Me.btnChange = New Welmero.Components.tbButton()
Me.txtYear = New Welmero.Components.tbTextBox()
Me.txtTrackNumber = New Welmero.Components.tbTextBox()
Me.pbAlbum = New System.Windows.Forms.PictureBox()
Me.lblYear = New System.Windows.Forms.Label()
Me.txtAlbum = New Welmero.Components.tbTextBox()
Me.lblAlbum = New System.Windows.Forms.Label()
Me.txtGenre = New Welmero.Components.tbTextBox()
Me.lblTrackNumber = New System.Windows.Forms.Label()
Me.txtAitist = New Welmero.Components.tbTextBox()
Me.lblGenre = New System.Windows.Forms.Label()
Me.txtTitle = New Welmero.Components.tbTextBox()
Me.lblTitle = New System.Windows.Forms.Label()
Me.lblArtist = New System.Windows.Forms.Label()
Me.pnlLyric = New System.Windows.Forms.Panel()
Me.txtLyric = New Welmero.Components.tbRichTextBox()
Me.munLRC = New Welmero.Components.tbContextMenuStrip(Me.components)
Me.menuPaste = New System.Windows.Forms.ToolStripMenuItem()
Me.btnCancel = New Welmero.Components.tbButton()
Me.btnOk = New Welmero.Components.tbButton()
Me.btnLyric = New Welmero.Components.tbRadioButton()
Me.btn_close = New Welmero.Components.tbButton()
Me.btnPrev = New Welmero.Components.tbButton()
Me.btnNext = New Welmero.Components.tbButton()
Me.menuCopy = New System.Windows.Forms.ToolStripMenuItem()
Me.pnlContainer.SuspendLayout()
Me.pnlSummary.SuspendLayout()
Me.Panel1.SuspendLayout()
CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
Me.pnlLyric.SuspendLayout()
Me.munLRC.SuspendLayout()
Me.SuspendLayout()
'
'btnSummary
'
Me.btnSummary.Appearance = System.Windows.Forms.Appearance.Button
Me.btnSummary.BackColor = System.Drawing.Color.Transparent
Me.btnSummary.Checked = True
Me.btnSummary.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnSummary.ForeColor_Checked = System.Drawing.Color.Black
Me.btnSummary.Location = New System.Drawing.Point(14, 13)
Me.btnSummary.Margin = New System.Windows.Forms.Padding(0)
Me.btnSummary.Name = "btnSummary"
Me.btnSummary.Size = New System.Drawing.Size(74, 25)
Me.btnSummary.TabIndex = 0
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
Me.btnSummary.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnSummary.tbIconMore = False
Me.btnSummary.tbIconPlaceText = 5
Me.btnSummary.tbIconReadOnly = Nothing
Me.btnSummary.tbIconUnCheckedMouseDown = Nothing
Me.btnSummary.tbIconUnCheckedMouseHover = Nothing
Me.btnSummary.tbIconUnCheckedMouseLeave = Nothing
Me.btnSummary.tbImageBackground = My.Resources.Resources.btn_2_tab
Me.btnSummary.tbImageBackgroundState = Welmero.Components.ImageState.Down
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
Me.btnSummary.tbSplit = "|"
Me.btnSummary.tbTag = Nothing
Me.btnSummary.tbToolTip = ""
Me.btnSummary.Text = "概要"
Me.btnSummary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnSummary.UseVisualStyleBackColor = False
'
'pnlContainer
'
Me.pnlContainer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
Me.pnlContainer.Controls.Add(Me.pnlSummary)
Me.pnlContainer.Controls.Add(Me.pnlLyric)
Me.pnlContainer.Location = New System.Drawing.Point(14, 37)
Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
Me.pnlContainer.Name = "pnlContainer"
Me.pnlContainer.Size = New System.Drawing.Size(618, 669)
Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fill
Me.pnlContainer.TabIndex = 1
Me.pnlContainer.tbBackgroundImage = My.Resources.Resources.pnl_bg_border
Me.pnlContainer.tbSplit = "|"
Me.pnlContainer.tbWatermark = Nothing
Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
'
'pnlSummary
'
Me.pnlSummary.AutoScroll = True
Me.pnlSummary.BackColor = System.Drawing.Color.Transparent
Me.pnlSummary.Controls.Add(Me.Panel1)
Me.pnlSummary.Location = New System.Drawing.Point(5, 6)
Me.pnlSummary.Margin = New System.Windows.Forms.Padding(1)
Me.pnlSummary.Name = "pnlSummary"
Me.pnlSummary.Size = New System.Drawing.Size(584, 332)
Me.pnlSummary.TabIndex = 0
'
'Panel1
'
Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
Me.Panel1.Controls.Add(Me.btnApplyToAlbum)
Me.Panel1.Controls.Add(Me.btnChange)
Me.Panel1.Controls.Add(Me.txtYear)
Me.Panel1.Controls.Add(Me.txtTrackNumber)
Me.Panel1.Controls.Add(Me.pbAlbum)
Me.Panel1.Controls.Add(Me.lblYear)
Me.Panel1.Controls.Add(Me.txtAlbum)
Me.Panel1.Controls.Add(Me.lblAlbum)
Me.Panel1.Controls.Add(Me.txtGenre)
Me.Panel1.Controls.Add(Me.lblTrackNumber)
Me.Panel1.Controls.Add(Me.txtAitist)
Me.Panel1.Controls.Add(Me.lblGenre)
Me.Panel1.Controls.Add(Me.txtTitle)
Me.Panel1.Controls.Add(Me.lblTitle)
Me.Panel1.Controls.Add(Me.lblArtist)
Me.Panel1.Location = New System.Drawing.Point(7, 11)
Me.Panel1.Name = "Panel1"
Me.Panel1.Size = New System.Drawing.Size(570, 310)
Me.Panel1.TabIndex = 19
'
'btnApplyToAlbum
'
Me.btnApplyToAlbum.Appearance = System.Windows.Forms.Appearance.Button
Me.btnApplyToAlbum.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnApplyToAlbum.ForeColor_Checked = System.Drawing.SystemColors.ControlText
Me.btnApplyToAlbum.Location = New System.Drawing.Point(104, 262)
Me.btnApplyToAlbum.Name = "btnApplyToAlbum"
Me.btnApplyToAlbum.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
Me.btnApplyToAlbum.Size = New System.Drawing.Size(170, 22)
Me.btnApplyToAlbum.TabIndex = 33
Me.btnApplyToAlbum.tbAdriftIconWhenHover = False
Me.btnApplyToAlbum.tbAutoSize = False
Me.btnApplyToAlbum.tbAutoSizeEx = False
Me.btnApplyToAlbum.tbIconChecked = CType(resources.GetObject("btnApplyToAlbum.tbIconChecked"), System.Drawing.Image)
Me.btnApplyToAlbum.tbIconCheckedMouseDown = Nothing
Me.btnApplyToAlbum.tbIconCheckedMouseHover = Nothing
Me.btnApplyToAlbum.tbIconCheckedMouseLeave = Nothing
Me.btnApplyToAlbum.tbIconCheckedState = Welmero.Components.ImageState.Over
Me.btnApplyToAlbum.tbIconHoldPlace = True
Me.btnApplyToAlbum.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnApplyToAlbum.tbIconPlaceText = 1
Me.btnApplyToAlbum.tbIconUnChecked = CType(resources.GetObject("btnApplyToAlbum.tbIconUnChecked"), System.Drawing.Image)
Me.btnApplyToAlbum.tbIconUnCheckedMouseDown = Nothing
Me.btnApplyToAlbum.tbIconUnCheckedMouseHover = Nothing
Me.btnApplyToAlbum.tbIconUnCheckedMouseLeave = Nothing
Me.btnApplyToAlbum.tbIconUnCheckedState = Welmero.Components.ImageState.Over
Me.btnApplyToAlbum.tbImageBackground = Nothing
Me.btnApplyToAlbum.tbImageBackgroundState = Welmero.Components.ImageState.Down
Me.btnApplyToAlbum.tbImageCheckedMouseDown = Nothing
Me.btnApplyToAlbum.tbImageCheckedMouseHover = Nothing
Me.btnApplyToAlbum.tbImageCheckedMouseLeave = Nothing
Me.btnApplyToAlbum.tbImageUnCheckedMouseDown = Nothing
Me.btnApplyToAlbum.tbImageUnCheckedMouseHover = Nothing
Me.btnApplyToAlbum.tbImageUnCheckedMouseLeave = Nothing
Me.btnApplyToAlbum.tbReadOnly = False
Me.btnApplyToAlbum.tbShadow = False
Me.btnApplyToAlbum.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
Me.btnApplyToAlbum.tbShadowOffset = New System.Drawing.Point(1, 1)
Me.btnApplyToAlbum.tbSplit = "|"
Me.btnApplyToAlbum.tbToolTip = ""
Me.btnApplyToAlbum.Text = "应用于专辑中的所有曲目"
Me.btnApplyToAlbum.UseVisualStyleBackColor = True
'
'btnChange
'
Me.btnChange.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.btnChange.BackColor = System.Drawing.Color.Transparent
Me.btnChange.BindingForm = Nothing
Me.btnChange.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnChange.Location = New System.Drawing.Point(17, 262)
Me.btnChange.Margin = New System.Windows.Forms.Padding(0)
Me.btnChange.Name = "btnChange"
Me.btnChange.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
Me.btnChange.Selectable = True
Me.btnChange.Size = New System.Drawing.Size(76, 23)
Me.btnChange.TabIndex = 32
Me.btnChange.tbAdriftIconWhenHover = False
Me.btnChange.tbAutoSize = False
Me.btnChange.tbAutoSizeEx = True
Me.btnChange.tbBackgroundImage = Nothing
Me.btnChange.tbBackgroundImageState = Welmero.Components.ImageState.Normal
Me.btnChange.tbBadgeNumber = 0
Me.btnChange.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnChange.tbEndEllipsis = False
Me.btnChange.tbIconHoldPlace = True
Me.btnChange.tbIconImage = My.Resources.Resources.summary_btn_3_edit
Me.btnChange.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnChange.tbIconImageState = Welmero.Components.ImageState.Disable
Me.btnChange.tbIconMore = False
Me.btnChange.tbIconMouseDown = Nothing
Me.btnChange.tbIconMouseHover = Nothing
Me.btnChange.tbIconMouseLeave = Nothing
Me.btnChange.tbIconPlaceText = 4
Me.btnChange.tbIconReadOnly = Nothing
Me.btnChange.tbImageMouseDown = Nothing
Me.btnChange.tbImageMouseHover = Nothing
Me.btnChange.tbImageMouseLeave = Nothing
Me.btnChange.tbReadOnly = False
Me.btnChange.tbShadow = False
Me.btnChange.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
Me.btnChange.tbShadowOffset = New System.Drawing.Point(1, 1)
Me.btnChange.tbShowToolTipOnButton = False
Me.btnChange.tbSplit = "|"
Me.btnChange.tbText = "更改插图"
Me.btnChange.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnChange.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
Me.btnChange.tbTextColorDisable = System.Drawing.Color.LightGray
Me.btnChange.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
Me.btnChange.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
Me.btnChange.tbTextMouseDownPlace = 2
Me.btnChange.tbToolTip = ""
Me.btnChange.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btnChange.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btnChange.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'txtYear
'
Me.txtYear.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtYear.BackColor = System.Drawing.Color.White
Me.txtYear.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtYear.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtYear.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtYear.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtYear.ForeColor = System.Drawing.Color.Black
Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtYear.Location = New System.Drawing.Point(330, 181)
Me.txtYear.MaxLength = 4
Me.txtYear.Name = "txtYear"
Me.txtYear.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtYear.Size = New System.Drawing.Size(222, 28)
Me.txtYear.TabIndex = 29
Me.txtYear.Tag = Nothing
Me.txtYear.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtYear.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtYear.tbSelMark = True
Me.txtYear.tbTextBind = ""
Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtYear.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtYear.TextTip = ""
'
'txtTrackNumber
'
Me.txtTrackNumber.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtTrackNumber.BackColor = System.Drawing.Color.White
Me.txtTrackNumber.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtTrackNumber.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtTrackNumber.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtTrackNumber.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtTrackNumber.ForeColor = System.Drawing.Color.Black
Me.txtTrackNumber.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtTrackNumber.Location = New System.Drawing.Point(330, 221)
Me.txtTrackNumber.MaxLength = 100
Me.txtTrackNumber.Name = "txtTrackNumber"
Me.txtTrackNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtTrackNumber.Size = New System.Drawing.Size(222, 28)
Me.txtTrackNumber.TabIndex = 31
Me.txtTrackNumber.Tag = Nothing
Me.txtTrackNumber.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtTrackNumber.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtTrackNumber.tbSelMark = True
Me.txtTrackNumber.tbTextBind = ""
Me.txtTrackNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtTrackNumber.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtTrackNumber.TextTip = ""
'
'pbAlbum
'
Me.pbAlbum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pbAlbum.Cursor = System.Windows.Forms.Cursors.Hand
Me.pbAlbum.Location = New System.Drawing.Point(17, 15)
Me.pbAlbum.Margin = New System.Windows.Forms.Padding(0)
Me.pbAlbum.Name = "pbAlbum"
Me.pbAlbum.Size = New System.Drawing.Size(240, 240)
Me.pbAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
Me.pbAlbum.TabIndex = 22
Me.pbAlbum.TabStop = False
'
'lblYear
'
Me.lblYear.BackColor = System.Drawing.Color.Transparent
Me.lblYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblYear.Location = New System.Drawing.Point(261, 187)
Me.lblYear.Name = "lblYear"
Me.lblYear.Size = New System.Drawing.Size(65, 17)
Me.lblYear.TabIndex = 29
Me.lblYear.Text = "年份"
Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'txtAlbum
'
Me.txtAlbum.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtAlbum.BackColor = System.Drawing.Color.White
Me.txtAlbum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtAlbum.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtAlbum.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtAlbum.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtAlbum.ForeColor = System.Drawing.Color.Black
Me.txtAlbum.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtAlbum.Location = New System.Drawing.Point(330, 101)
Me.txtAlbum.MaxLength = 100
Me.txtAlbum.Name = "txtAlbum"
Me.txtAlbum.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtAlbum.Size = New System.Drawing.Size(222, 28)
Me.txtAlbum.TabIndex = 2
Me.txtAlbum.Tag = Nothing
Me.txtAlbum.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtAlbum.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtAlbum.tbSelMark = True
Me.txtAlbum.tbTextBind = ""
Me.txtAlbum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtAlbum.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtAlbum.TextTip = ""
'
'lblAlbum
'
Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
Me.lblAlbum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblAlbum.Location = New System.Drawing.Point(261, 107)
Me.lblAlbum.Name = "lblAlbum"
Me.lblAlbum.Size = New System.Drawing.Size(65, 17)
Me.lblAlbum.TabIndex = 8
Me.lblAlbum.Text = "专辑"
Me.lblAlbum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'txtGenre
'
Me.txtGenre.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtGenre.BackColor = System.Drawing.Color.White
Me.txtGenre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtGenre.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtGenre.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtGenre.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtGenre.ForeColor = System.Drawing.Color.Black
Me.txtGenre.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtGenre.Location = New System.Drawing.Point(330, 141)
Me.txtGenre.MaxLength = 100
Me.txtGenre.Name = "txtGenre"
Me.txtGenre.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtGenre.Size = New System.Drawing.Size(222, 28)
Me.txtGenre.TabIndex = 3
Me.txtGenre.Tag = Nothing
Me.txtGenre.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtGenre.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtGenre.tbSelMark = True
Me.txtGenre.tbTextBind = ""
Me.txtGenre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtGenre.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtGenre.TextTip = ""
'
'lblTrackNumber
'
Me.lblTrackNumber.BackColor = System.Drawing.Color.Transparent
Me.lblTrackNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblTrackNumber.Location = New System.Drawing.Point(261, 227)
Me.lblTrackNumber.Name = "lblTrackNumber"
Me.lblTrackNumber.Size = New System.Drawing.Size(65, 17)
Me.lblTrackNumber.TabIndex = 28
Me.lblTrackNumber.Text = "音轨编号"
Me.lblTrackNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'txtAitist
'
Me.txtAitist.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtAitist.BackColor = System.Drawing.Color.White
Me.txtAitist.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtAitist.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtAitist.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtAitist.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtAitist.ForeColor = System.Drawing.SystemColors.ControlText
Me.txtAitist.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtAitist.Location = New System.Drawing.Point(330, 61)
Me.txtAitist.MaxLength = 100
Me.txtAitist.Name = "txtAitist"
Me.txtAitist.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtAitist.Size = New System.Drawing.Size(222, 28)
Me.txtAitist.TabIndex = 1
Me.txtAitist.Tag = Nothing
Me.txtAitist.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtAitist.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtAitist.tbSelMark = True
Me.txtAitist.tbTextBind = ""
Me.txtAitist.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtAitist.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtAitist.TextTip = ""
'
'lblGenre
'
Me.lblGenre.BackColor = System.Drawing.Color.Transparent
Me.lblGenre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblGenre.Location = New System.Drawing.Point(261, 147)
Me.lblGenre.Name = "lblGenre"
Me.lblGenre.Size = New System.Drawing.Size(65, 17)
Me.lblGenre.TabIndex = 9
Me.lblGenre.Text = "流派"
Me.lblGenre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'txtTitle
'
Me.txtTitle.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtTitle.BackColor = System.Drawing.Color.White
Me.txtTitle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
Me.txtTitle.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
Me.txtTitle.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
Me.txtTitle.BorderStyle = Welmero.Components.tbBorderStyle.Line
Me.txtTitle.ForeColor = System.Drawing.Color.Black
Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.Hangul
Me.txtTitle.Location = New System.Drawing.Point(330, 21)
Me.txtTitle.MaxLength = 100
Me.txtTitle.Name = "txtTitle"
Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtTitle.Size = New System.Drawing.Size(222, 28)
Me.txtTitle.TabIndex = 0
Me.txtTitle.Tag = Nothing
Me.txtTitle.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.AllTextMode
Me.txtTitle.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
Me.txtTitle.tbSelMark = True
Me.txtTitle.tbTextBind = ""
Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtTitle.TextFormat = Welmero.Components.tbTextFormat.Common
Me.txtTitle.TextTip = ""
'
'lblTitle
'
Me.lblTitle.BackColor = System.Drawing.Color.Transparent
Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblTitle.Location = New System.Drawing.Point(261, 27)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.Size = New System.Drawing.Size(65, 17)
Me.lblTitle.TabIndex = 6
Me.lblTitle.Text = "标题"
Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'lblArtist
'
Me.lblArtist.BackColor = System.Drawing.Color.Transparent
Me.lblArtist.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
Me.lblArtist.Location = New System.Drawing.Point(261, 67)
Me.lblArtist.Name = "lblArtist"
Me.lblArtist.Size = New System.Drawing.Size(65, 17)
Me.lblArtist.TabIndex = 7
Me.lblArtist.Text = "艺术家"
Me.lblArtist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'pnlLyric
'
Me.pnlLyric.BackColor = System.Drawing.Color.Transparent
Me.pnlLyric.Controls.Add(Me.txtLyric)
Me.pnlLyric.Location = New System.Drawing.Point(8, 348)
Me.pnlLyric.Margin = New System.Windows.Forms.Padding(1)
Me.pnlLyric.Name = "pnlLyric"
Me.pnlLyric.Size = New System.Drawing.Size(570, 310)
Me.pnlLyric.TabIndex = 18
'
'txtLyric
'
Me.txtLyric.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
Me.txtLyric.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(248, Byte), Integer))
Me.txtLyric.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.txtLyric.ContextMenuStrip = Me.munLRC
Me.txtLyric.Location = New System.Drawing.Point(14, 14)
Me.txtLyric.Name = "txtLyric"
Me.txtLyric.Size = New System.Drawing.Size(543, 285)
Me.txtLyric.TabIndex = 0
Me.txtLyric.Text = ""
'
'munLRC
'
Me.munLRC.AccessibleDescription = "歌词菜单"
Me.munLRC.DropShadowEnabled = False
Me.munLRC.Font = New System.Drawing.Font("Tahoma", 9.0!)
Me.munLRC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCopy, Me.menuPaste})
Me.munLRC.Name = "munLRC"
Me.munLRC.Size = New System.Drawing.Size(153, 70)
Me.munLRC.tbBackColor = System.Drawing.Color.White
Me.munLRC.patternColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
Me.munLRC.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
Me.munLRC.tbSelectedItemForeColor = System.Drawing.Color.White
'
'menuPaste
'
Me.menuPaste.Name = "menuPaste"
Me.menuPaste.Size = New System.Drawing.Size(152, 22)
Me.menuPaste.Text = "粘贴"
'
'btnCancel
'
Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
Me.btnCancel.BackColor = System.Drawing.Color.Transparent
Me.btnCancel.BindingForm = Nothing
Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnCancel.Location = New System.Drawing.Point(553, 714)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
Me.btnCancel.Selectable = True
Me.btnCancel.Size = New System.Drawing.Size(73, 25)
Me.btnCancel.TabIndex = 18
Me.btnCancel.tbAdriftIconWhenHover = False
Me.btnCancel.tbAutoSize = False
Me.btnCancel.tbAutoSizeEx = False
Me.btnCancel.tbBackgroundImage = My.Resources.Resources.btn_4_white
Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.Over
Me.btnCancel.tbBadgeNumber = 0
Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnCancel.tbEndEllipsis = False
Me.btnCancel.tbIconHoldPlace = True
Me.btnCancel.tbIconImage = Nothing
Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnCancel.tbIconMore = False
Me.btnCancel.tbIconMouseDown = Nothing
Me.btnCancel.tbIconMouseHover = Nothing
Me.btnCancel.tbIconMouseLeave = Nothing
Me.btnCancel.tbIconPlaceText = 2
Me.btnCancel.tbIconReadOnly = Nothing
Me.btnCancel.tbImageMouseDown = Nothing
Me.btnCancel.tbImageMouseHover = Nothing
Me.btnCancel.tbImageMouseLeave = Nothing
Me.btnCancel.tbReadOnly = False
Me.btnCancel.tbShadow = False
Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
Me.btnCancel.tbShowToolTipOnButton = False
Me.btnCancel.tbSplit = "|"
Me.btnCancel.tbText = "取消"
Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
Me.btnCancel.tbTextMouseDownPlace = 0
Me.btnCancel.tbToolTip = ""
Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'btnOk
'
Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
Me.btnOk.BackColor = System.Drawing.Color.Transparent
Me.btnOk.BindingForm = Nothing
Me.btnOk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnOk.Location = New System.Drawing.Point(474, 714)
Me.btnOk.Name = "btnOk"
Me.btnOk.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
Me.btnOk.Selectable = True
Me.btnOk.Size = New System.Drawing.Size(73, 25)
Me.btnOk.TabIndex = 17
Me.btnOk.tbAdriftIconWhenHover = False
Me.btnOk.tbAutoSize = False
Me.btnOk.tbAutoSizeEx = False
Me.btnOk.tbBackgroundImage = My.Resources.Resources.btn_4_blue
Me.btnOk.tbBackgroundImageState = Welmero.Components.ImageState.Over
Me.btnOk.tbBadgeNumber = 0
Me.btnOk.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnOk.tbEndEllipsis = False
Me.btnOk.tbIconHoldPlace = True
Me.btnOk.tbIconImage = Nothing
Me.btnOk.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnOk.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnOk.tbIconMore = False
Me.btnOk.tbIconMouseDown = Nothing
Me.btnOk.tbIconMouseHover = Nothing
Me.btnOk.tbIconMouseLeave = Nothing
Me.btnOk.tbIconPlaceText = 2
Me.btnOk.tbIconReadOnly = Nothing
Me.btnOk.tbImageMouseDown = Nothing
Me.btnOk.tbImageMouseHover = Nothing
Me.btnOk.tbImageMouseLeave = Nothing
Me.btnOk.tbReadOnly = False
Me.btnOk.tbShadow = False
Me.btnOk.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
Me.btnOk.tbShadowOffset = New System.Drawing.Point(0, -1)
Me.btnOk.tbShowToolTipOnButton = False
Me.btnOk.tbSplit = "|"
Me.btnOk.tbText = "确定"
Me.btnOk.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnOk.tbTextColor = System.Drawing.Color.White
Me.btnOk.tbTextColorDisable = System.Drawing.Color.White
Me.btnOk.tbTextColorDown = System.Drawing.Color.White
Me.btnOk.tbTextColorHover = System.Drawing.Color.White
Me.btnOk.tbTextMouseDownPlace = 0
Me.btnOk.tbToolTip = ""
Me.btnOk.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btnOk.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btnOk.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'btnLyric
'
Me.btnLyric.Appearance = System.Windows.Forms.Appearance.Button
Me.btnLyric.BackColor = System.Drawing.Color.Transparent
Me.btnLyric.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnLyric.ForeColor_Checked = System.Drawing.Color.Black
Me.btnLyric.Location = New System.Drawing.Point(92, 13)
Me.btnLyric.Margin = New System.Windows.Forms.Padding(0)
Me.btnLyric.Name = "btnLyric"
Me.btnLyric.Size = New System.Drawing.Size(77, 25)
Me.btnLyric.TabIndex = 0
Me.btnLyric.tbAdriftIconWhenHover = False
Me.btnLyric.tbAutoSize = False
Me.btnLyric.tbAutoSizeEx = False
Me.btnLyric.tbBadgeNumber = 0
Me.btnLyric.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnLyric.tbIconCheckedMouseDown = Nothing
Me.btnLyric.tbIconCheckedMouseHover = Nothing
Me.btnLyric.tbIconCheckedMouseLeave = Nothing
Me.btnLyric.tbIconHoldPlace = True
Me.btnLyric.tbIconImage = Nothing
Me.btnLyric.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnLyric.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnLyric.tbIconMore = False
Me.btnLyric.tbIconPlaceText = 5
Me.btnLyric.tbIconReadOnly = Nothing
Me.btnLyric.tbIconUnCheckedMouseDown = Nothing
Me.btnLyric.tbIconUnCheckedMouseHover = Nothing
Me.btnLyric.tbIconUnCheckedMouseLeave = Nothing
Me.btnLyric.tbImageBackground = My.Resources.Resources.btn_2_tab
Me.btnLyric.tbImageBackgroundState = Welmero.Components.ImageState.Down
Me.btnLyric.tbImageCheckedMouseDown = Nothing
Me.btnLyric.tbImageCheckedMouseHover = Nothing
Me.btnLyric.tbImageCheckedMouseLeave = Nothing
Me.btnLyric.tbImageUnCheckedMouseDown = Nothing
Me.btnLyric.tbImageUnCheckedMouseHover = Nothing
Me.btnLyric.tbImageUnCheckedMouseLeave = Nothing
Me.btnLyric.tbReadOnly = False
Me.btnLyric.tbShadow = False
Me.btnLyric.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
Me.btnLyric.tbShadowOffset = New System.Drawing.Point(1, 1)
Me.btnLyric.tbSplit = "|"
Me.btnLyric.tbTag = Nothing
Me.btnLyric.tbToolTip = ""
Me.btnLyric.Text = "歌词"
Me.btnLyric.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnLyric.UseVisualStyleBackColor = False
'
'btn_close
'
Me.btn_close.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
Me.btn_close.BackColor = System.Drawing.Color.Transparent
Me.btn_close.BindingForm = Nothing
Me.btn_close.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btn_close.Location = New System.Drawing.Point(621, 1)
Me.btn_close.Name = "btn_close"
Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
Me.btn_close.Selectable = True
Me.btn_close.Size = New System.Drawing.Size(24, 24)
Me.btn_close.TabIndex = 19
Me.btn_close.TabStop = False
Me.btn_close.tbAdriftIconWhenHover = False
Me.btn_close.tbAutoSize = True
Me.btn_close.tbAutoSizeEx = False
Me.btn_close.tbBackgroundImage = My.Resources.Resources.btn_close
Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.Disable
Me.btn_close.tbBadgeNumber = 0
Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btn_close.tbEndEllipsis = False
Me.btn_close.tbIconHoldPlace = True
Me.btn_close.tbIconImage = Nothing
Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btn_close.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btn_close.tbIconMore = False
Me.btn_close.tbIconMouseDown = Nothing
Me.btn_close.tbIconMouseHover = Nothing
Me.btn_close.tbIconMouseLeave = Nothing
Me.btn_close.tbIconPlaceText = 2
Me.btn_close.tbIconReadOnly = Nothing
Me.btn_close.tbImageMouseDown = Nothing
Me.btn_close.tbImageMouseHover = Nothing
Me.btn_close.tbImageMouseLeave = Nothing
Me.btn_close.tbReadOnly = False
Me.btn_close.tbShadow = False
Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
Me.btn_close.tbShowToolTipOnButton = False
Me.btn_close.tbSplit = "|"
Me.btn_close.tbText = ""
Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btn_close.tbTextColor = System.Drawing.Color.White
Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
Me.btn_close.tbTextColorDown = System.Drawing.Color.White
Me.btn_close.tbTextColorHover = System.Drawing.Color.White
Me.btn_close.tbTextMouseDownPlace = 0
Me.btn_close.tbToolTip = ""
Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btn_close.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'btnPrev
'
Me.btnPrev.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
Me.btnPrev.BackColor = System.Drawing.Color.Transparent
Me.btnPrev.BindingForm = Nothing
Me.btnPrev.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnPrev.Location = New System.Drawing.Point(19, 716)
Me.btnPrev.Name = "btnPrev"
Me.btnPrev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
Me.btnPrev.Selectable = True
Me.btnPrev.Size = New System.Drawing.Size(15, 15)
Me.btnPrev.TabIndex = 20
Me.btnPrev.tbAdriftIconWhenHover = False
Me.btnPrev.tbAutoSize = False
Me.btnPrev.tbAutoSizeEx = False
Me.btnPrev.tbBackgroundImage = My.Resources.Resources.btn_4_prev
Me.btnPrev.tbBackgroundImageState = Welmero.Components.ImageState.Over
Me.btnPrev.tbBadgeNumber = 0
Me.btnPrev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnPrev.tbEndEllipsis = False
Me.btnPrev.tbIconHoldPlace = True
Me.btnPrev.tbIconImage = Nothing
Me.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnPrev.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnPrev.tbIconMore = False
Me.btnPrev.tbIconMouseDown = Nothing
Me.btnPrev.tbIconMouseHover = Nothing
Me.btnPrev.tbIconMouseLeave = Nothing
Me.btnPrev.tbIconPlaceText = 2
Me.btnPrev.tbIconReadOnly = Nothing
Me.btnPrev.tbImageMouseDown = Nothing
Me.btnPrev.tbImageMouseHover = Nothing
Me.btnPrev.tbImageMouseLeave = Nothing
Me.btnPrev.tbReadOnly = False
Me.btnPrev.tbShadow = False
Me.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
Me.btnPrev.tbShadowOffset = New System.Drawing.Point(0, -1)
Me.btnPrev.tbShowToolTipOnButton = False
Me.btnPrev.tbSplit = "|"
Me.btnPrev.tbText = ""
Me.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnPrev.tbTextColor = System.Drawing.Color.White
Me.btnPrev.tbTextColorDisable = System.Drawing.Color.White
Me.btnPrev.tbTextColorDown = System.Drawing.Color.White
Me.btnPrev.tbTextColorHover = System.Drawing.Color.White
Me.btnPrev.tbTextMouseDownPlace = 0
Me.btnPrev.tbToolTip = ""
Me.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btnPrev.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btnPrev.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'btnNext
'
Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
Me.btnNext.BackColor = System.Drawing.Color.Transparent
Me.btnNext.BindingForm = Nothing
Me.btnNext.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.btnNext.Location = New System.Drawing.Point(42, 716)
Me.btnNext.Name = "btnNext"
Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
Me.btnNext.Selectable = True
Me.btnNext.Size = New System.Drawing.Size(15, 15)
Me.btnNext.TabIndex = 21
Me.btnNext.tbAdriftIconWhenHover = False
Me.btnNext.tbAutoSize = False
Me.btnNext.tbAutoSizeEx = False
Me.btnNext.tbBackgroundImage = My.Resources.Resources.btn_4_next
Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.Over
Me.btnNext.tbBadgeNumber = 0
Me.btnNext.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
Me.btnNext.tbEndEllipsis = False
Me.btnNext.tbIconHoldPlace = True
Me.btnNext.tbIconImage = Nothing
Me.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnNext.tbIconImageState = Welmero.Components.ImageState.Normal
Me.btnNext.tbIconMore = False
Me.btnNext.tbIconMouseDown = Nothing
Me.btnNext.tbIconMouseHover = Nothing
Me.btnNext.tbIconMouseLeave = Nothing
Me.btnNext.tbIconPlaceText = 2
Me.btnNext.tbIconReadOnly = Nothing
Me.btnNext.tbImageMouseDown = Nothing
Me.btnNext.tbImageMouseHover = Nothing
Me.btnNext.tbImageMouseLeave = Nothing
Me.btnNext.tbReadOnly = False
Me.btnNext.tbShadow = False
Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
Me.btnNext.tbShadowOffset = New System.Drawing.Point(0, -1)
Me.btnNext.tbShowToolTipOnButton = False
Me.btnNext.tbSplit = "|"
Me.btnNext.tbText = ""
Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.btnNext.tbTextColor = System.Drawing.Color.White
Me.btnNext.tbTextColorDisable = System.Drawing.Color.White
Me.btnNext.tbTextColorDown = System.Drawing.Color.White
Me.btnNext.tbTextColorHover = System.Drawing.Color.White
Me.btnNext.tbTextMouseDownPlace = 0
Me.btnNext.tbToolTip = ""
Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
Me.btnNext.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
Me.btnNext.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'menuCopy
'
Me.menuCopy.Name = "menuCopy"
Me.menuCopy.Size = New System.Drawing.Size(152, 22)
Me.menuCopy.Text = "复制"
'
'frmMusicInfo
'
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(647, 761)
Me.Controls.Add(Me.btnNext)
Me.Controls.Add(Me.btnPrev)
Me.Controls.Add(Me.btnSummary)
Me.Controls.Add(Me.btnLyric)
Me.Controls.Add(Me.btn_close)
Me.Controls.Add(Me.btnCancel)
Me.Controls.Add(Me.btnOk)
Me.Controls.Add(Me.pnlContainer)
Me.MinimumSize = New System.Drawing.Size(12, 12)
Me.Name = "frmMusicInfo"
Me.ShowInTaskbar = False
Me.tbSplit = "|"
Me.Text = "成长之路-C罗-"
Me.pnlContainer.ResumeLayout(False)
Me.pnlSummary.ResumeLayout(False)
Me.Panel1.ResumeLayout(False)
CType(Me.pbAlbum, System.ComponentModel.ISupportInitialize).EndInit()
Me.pnlLyric.ResumeLayout(False)
Me.munLRC.ResumeLayout(False)
Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
