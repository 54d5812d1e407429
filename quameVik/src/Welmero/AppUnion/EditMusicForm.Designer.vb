Namespace Welmero.AppUnion
Partial Class EditMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditMusicForm))
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnSave = New Welmero.Components.tbButton
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.btnAlbumFromWeb = New Welmero.Components.tbButton
        Me.btnAlbumFromPC = New Welmero.Components.tbButton
        Me.btnNext = New Welmero.Components.tbButton
        Me.btnPrev = New Welmero.Components.tbButton
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.btn_close = New Welmero.Components.tbButton
        Me.pnlRight = New Welmero.Components.tbPanel
        Me.txtAlbum = New Welmero.Components.tbTextBox
        Me.lblAlbum = New System.Windows.Forms.Label
        Me.txtYear = New Welmero.Components.tbTextBox
        Me.txtGenre = New Welmero.Components.tbTextBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.txtArtist = New Welmero.Components.tbTextBox
        Me.lblGenre = New System.Windows.Forms.Label
        Me.txtTitle = New Welmero.Components.tbTextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblArtist = New System.Windows.Forms.Label
        Me.bgwLoadAlbum = New System.ComponentModel.BackgroundWorker
        Me.pnlMain.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("üÔÇï", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(179, 262)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(70, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.btnCancel.tbSplit = "ù¢Ìø"
        Me.btnCancel.tbText = "÷‹<ClÔ~"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("üÔÇï", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("üÔÇï", 9.0!)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BindingForm = Nothing
        Me.btnSave.Font = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.Location = New System.Drawing.Point(105, 262)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSave.Selectable = True
        Me.btnSave.Size = New System.Drawing.Size(70, 25)
        Me.btnSave.TabIndex = 5
        Me.btnSave.tbAdriftIconWhenHover = False
        Me.btnSave.tbAutoSize = False
        Me.btnSave.tbAutoSizeEx = False
        Me.btnSave.tbBackgroundImage = My.Resources.ButtonStyle_Green
        Me.btnSave.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSave.tbBadgeNumber = 0
        Me.btnSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSave.tbIconHoldPlace = True
        Me.btnSave.tbIconImage = Nothing
        Me.btnSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.btnSave.tbSplit = "=¿Êî"
        Me.btnSave.tbText = "ºÆ¶"
        Me.btnSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbTextColor = System.Drawing.Color.White
        Me.btnSave.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSave.tbTextColorDown = System.Drawing.Color.White
        Me.btnSave.tbTextColorHover = System.Drawing.Color.White
        Me.btnSave.tbTextEnable = False
        Me.btnSave.tbTextFont = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.tbToolTip = ""
        Me.btnSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSave.tbToolTipFont = New System.Drawing.Font("cc", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.btnAlbumFromWeb)
        Me.pnlMain.Controls.Add(Me.btnAlbumFromPC)
        Me.pnlMain.Controls.Add(Me.btnNext)
        Me.pnlMain.Controls.Add(Me.btnPrev)
        Me.pnlMain.Controls.Add(Me.picImage)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(240, 306)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
        Me.pnlMain.TabIndex = 1
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "0,0,0,0"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnAlbumFromWeb
        '
        Me.btnAlbumFromWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumFromWeb.BackColor = System.Drawing.Color.Transparent
        Me.btnAlbumFromWeb.BindingForm = Nothing
        Me.btnAlbumFromWeb.Font = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumFromWeb.Location = New System.Drawing.Point(128, 214)
        Me.btnAlbumFromWeb.Name = "btnAlbumFromWeb"
        Me.btnAlbumFromWeb.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAlbumFromWeb.Selectable = True
        Me.btnAlbumFromWeb.Size = New System.Drawing.Size(85, 18)
        Me.btnAlbumFromWeb.TabIndex = 25
        Me.btnAlbumFromWeb.TabStop = False
        Me.btnAlbumFromWeb.tbAdriftIconWhenHover = False
        Me.btnAlbumFromWeb.tbAutoSize = False
        Me.btnAlbumFromWeb.tbAutoSizeEx = False
        Me.btnAlbumFromWeb.tbBackgroundImage = My.Resources.btn_small_blue
        Me.btnAlbumFromWeb.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnAlbumFromWeb.tbBadgeNumber = 0
        Me.btnAlbumFromWeb.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAlbumFromWeb.tbIconHoldPlace = True
        Me.btnAlbumFromWeb.tbIconImage = Nothing
        Me.btnAlbumFromWeb.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlbumFromWeb.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAlbumFromWeb.tbIconMore = False
        Me.btnAlbumFromWeb.tbIconMouseDown = Nothing
        Me.btnAlbumFromWeb.tbIconMouseHover = Nothing
        Me.btnAlbumFromWeb.tbIconMouseLeave = Nothing
        Me.btnAlbumFromWeb.tbIconPlaceText = 2
        Me.btnAlbumFromWeb.tbImageDisabled = Nothing
        Me.btnAlbumFromWeb.tbImageMouseDown = Nothing
        Me.btnAlbumFromWeb.tbImageMouseHover = Nothing
        Me.btnAlbumFromWeb.tbImageMouseLeave = Nothing
        Me.btnAlbumFromWeb.tbShadow = False
        Me.btnAlbumFromWeb.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAlbumFromWeb.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAlbumFromWeb.tbShowToolTipOnButton = False
        Me.btnAlbumFromWeb.tbSplit = "g`ì "
        Me.btnAlbumFromWeb.tbText = "Web"
        Me.btnAlbumFromWeb.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumFromWeb.tbTextColor = System.Drawing.Color.Black
        Me.btnAlbumFromWeb.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAlbumFromWeb.tbTextColorDown = System.Drawing.Color.White
        Me.btnAlbumFromWeb.tbTextColorHover = System.Drawing.Color.White
        Me.btnAlbumFromWeb.tbTextEnable = False
        Me.btnAlbumFromWeb.tbTextFont = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumFromWeb.tbToolTip = ""
        Me.btnAlbumFromWeb.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAlbumFromWeb.tbToolTipFont = New System.Drawing.Font("üÔÇï", 9.0!)
        Me.btnAlbumFromWeb.Visible = False
        '
        'btnAlbumFromPC
        '
        Me.btnAlbumFromPC.BackColor = System.Drawing.Color.Transparent
        Me.btnAlbumFromPC.BindingForm = Nothing
        Me.btnAlbumFromPC.Font = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumFromPC.Location = New System.Drawing.Point(25, 214)
        Me.btnAlbumFromPC.Name = "btnAlbumFromPC"
        Me.btnAlbumFromPC.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAlbumFromPC.Selectable = True
        Me.btnAlbumFromPC.Size = New System.Drawing.Size(85, 18)
        Me.btnAlbumFromPC.TabIndex = 24
        Me.btnAlbumFromPC.TabStop = False
        Me.btnAlbumFromPC.tbAdriftIconWhenHover = False
        Me.btnAlbumFromPC.tbAutoSize = False
        Me.btnAlbumFromPC.tbAutoSizeEx = False
        Me.btnAlbumFromPC.tbBackgroundImage = My.Resources.btn_small_blue
        Me.btnAlbumFromPC.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnAlbumFromPC.tbBadgeNumber = 0
        Me.btnAlbumFromPC.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAlbumFromPC.tbIconHoldPlace = True
        Me.btnAlbumFromPC.tbIconImage = Nothing
        Me.btnAlbumFromPC.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlbumFromPC.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAlbumFromPC.tbIconMore = False
        Me.btnAlbumFromPC.tbIconMouseDown = Nothing
        Me.btnAlbumFromPC.tbIconMouseHover = Nothing
        Me.btnAlbumFromPC.tbIconMouseLeave = Nothing
        Me.btnAlbumFromPC.tbIconPlaceText = 2
        Me.btnAlbumFromPC.tbImageDisabled = Nothing
        Me.btnAlbumFromPC.tbImageMouseDown = Nothing
        Me.btnAlbumFromPC.tbImageMouseHover = Nothing
        Me.btnAlbumFromPC.tbImageMouseLeave = Nothing
        Me.btnAlbumFromPC.tbShadow = False
        Me.btnAlbumFromPC.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAlbumFromPC.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAlbumFromPC.tbShowToolTipOnButton = False
        Me.btnAlbumFromPC.tbSplit = "g`ì "
        Me.btnAlbumFromPC.tbText = "ëÜX"
        Me.btnAlbumFromPC.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAlbumFromPC.tbTextColor = System.Drawing.Color.Black
        Me.btnAlbumFromPC.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAlbumFromPC.tbTextColorDown = System.Drawing.Color.White
        Me.btnAlbumFromPC.tbTextColorHover = System.Drawing.Color.White
        Me.btnAlbumFromPC.tbTextEnable = False
        Me.btnAlbumFromPC.tbTextFont = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAlbumFromPC.tbToolTip = ""
        Me.btnAlbumFromPC.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAlbumFromPC.tbToolTipFont = New System.Drawing.Font("üÔÇï", 9.0!)
        Me.btnAlbumFromPC.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BindingForm = Nothing
        Me.btnNext.Font = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.Location = New System.Drawing.Point(132, 262)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNext.Selectable = True
        Me.btnNext.Size = New System.Drawing.Size(75, 25)
        Me.btnNext.TabIndex = 2
        Me.btnNext.tbAdriftIconWhenHover = False
        Me.btnNext.tbAutoSize = False
        Me.btnNext.tbAutoSizeEx = False
        Me.btnNext.tbBackgroundImage = My.Resources.btn_next_four
        Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnNext.tbBadgeNumber = 0
        Me.btnNext.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNext.tbIconHoldPlace = True
        Me.btnNext.tbIconImage = Nothing
        Me.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnNext.tbIconMore = False
        Me.btnNext.tbIconMouseDown = Nothing
        Me.btnNext.tbIconMouseHover = Nothing
        Me.btnNext.tbIconMouseLeave = Nothing
        Me.btnNext.tbIconPlaceText = 2
        Me.btnNext.tbImageDisabled = Nothing
        Me.btnNext.tbImageMouseDown = Nothing
        Me.btnNext.tbImageMouseHover = Nothing
        Me.btnNext.tbImageMouseLeave = Nothing
        Me.btnNext.tbShadow = False
        Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnNext.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNext.tbShowToolTipOnButton = False
        Me.btnNext.tbSplit = "hÏò"
        Me.btnNext.tbText = "o÷Î"
        Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbTextColor = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDown = System.Drawing.Color.Black
        Me.btnNext.tbTextColorHover = System.Drawing.Color.Black
        Me.btnNext.tbTextEnable = False
        Me.btnNext.tbTextFont = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.tbToolTip = ""
        Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNext.tbToolTipFont = New System.Drawing.Font("cc", 9.0!)
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.BindingForm = Nothing
        Me.btnPrev.Font = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(34, 262)
        Me.btnPrev.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrev.Selectable = True
        Me.btnPrev.Size = New System.Drawing.Size(75, 25)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.tbAdriftIconWhenHover = False
        Me.btnPrev.tbAutoSize = False
        Me.btnPrev.tbAutoSizeEx = False
        Me.btnPrev.tbBackgroundImage = My.Resources.btn_prev_four
        Me.btnPrev.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnPrev.tbBadgeNumber = 0
        Me.btnPrev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrev.tbIconHoldPlace = True
        Me.btnPrev.tbIconImage = Nothing
        Me.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnPrev.tbIconMore = False
        Me.btnPrev.tbIconMouseDown = Nothing
        Me.btnPrev.tbIconMouseHover = Nothing
        Me.btnPrev.tbIconMouseLeave = Nothing
        Me.btnPrev.tbIconPlaceText = 2
        Me.btnPrev.tbImageDisabled = Nothing
        Me.btnPrev.tbImageMouseDown = Nothing
        Me.btnPrev.tbImageMouseHover = Nothing
        Me.btnPrev.tbImageMouseLeave = Nothing
        Me.btnPrev.tbShadow = False
        Me.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnPrev.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnPrev.tbShowToolTipOnButton = False
        Me.btnPrev.tbSplit = "ñP’Î"
        Me.btnPrev.tbText = "ä#ÚÒ"
        Me.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbTextColor = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDown = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorHover = System.Drawing.Color.Black
        Me.btnPrev.tbTextEnable = False
        Me.btnPrev.tbTextFont = New System.Drawing.Font("cc", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrev.tbToolTip = ""
        Me.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrev.tbToolTipFont = New System.Drawing.Font("cc", 9.0!)
        '
        'picImage
        '
        Me.picImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picImage.Image = My.Resources.ScanMusic_Null
        Me.picImage.Location = New System.Drawing.Point(25, 20)
        Me.picImage.Margin = New System.Windows.Forms.Padding(0)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(188, 188)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 23
        Me.picImage.TabStop = False
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("üÔÇï", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(475, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 13
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "0,0,0,0"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("üÔÇï", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("üÔÇï", 9.0!)
        '
        'pnlRight
        '
        Me.pnlRight.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRight.BackColor = System.Drawing.Color.White
        Me.pnlRight.Controls.Add(Me.txtAlbum)
        Me.pnlRight.Controls.Add(Me.lblAlbum)
        Me.pnlRight.Controls.Add(Me.txtYear)
        Me.pnlRight.Controls.Add(Me.txtGenre)
        Me.pnlRight.Controls.Add(Me.lblYear)
        Me.pnlRight.Controls.Add(Me.txtArtist)
        Me.pnlRight.Controls.Add(Me.lblGenre)
        Me.pnlRight.Controls.Add(Me.txtTitle)
        Me.pnlRight.Controls.Add(Me.lblTitle)
        Me.pnlRight.Controls.Add(Me.lblArtist)
        Me.pnlRight.Controls.Add(Me.btnSave)
        Me.pnlRight.Controls.Add(Me.btnCancel)
        Me.pnlRight.Location = New System.Drawing.Point(241, 31)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(263, 306)
        Me.pnlRight.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
        Me.pnlRight.TabIndex = 0
        Me.pnlRight.tbBackgroundImage = Nothing
        Me.pnlRight.tbShowWatermark = False
        Me.pnlRight.tbSplit = "0,0,0,0"
        Me.pnlRight.tbWatermark = Nothing
        Me.pnlRight.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlRight.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'txtAlbum
        '
        Me.txtAlbum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlbum.BackColor = System.Drawing.Color.White
        Me.txtAlbum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtAlbum.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtAlbum.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtAlbum.BorderStyle = Welmero.Components.tbBorderStyle.QQFashion
        Me.txtAlbum.ForeColor = System.Drawing.Color.Black
        Me.txtAlbum.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAlbum.Location = New System.Drawing.Point(69, 122)
        Me.txtAlbum.MaxLength = 32767
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAlbum.Size = New System.Drawing.Size(180, 22)
        Me.txtAlbum.TabIndex = 2
        Me.txtAlbum.Tag = Nothing
        Me.txtAlbum.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtAlbum.tbMaxLength = 100
        Me.txtAlbum.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtAlbum.tbSelMark = True
        Me.txtAlbum.tbTextBind = ""
        Me.txtAlbum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAlbum.TextFormat = Welmero.Components.tbTextFormat.All
        Me.txtAlbum.TextTip = ""
        '
        'lblAlbum
        '
        Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
        Me.lblAlbum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblAlbum.Location = New System.Drawing.Point(4, 124)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(60, 19)
        Me.lblAlbum.TabIndex = 18
        Me.lblAlbum.Text = "Èø∫øï˜UÔB"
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
        Me.txtYear.BorderStyle = Welmero.Components.tbBorderStyle.QQFashion
        Me.txtYear.ForeColor = System.Drawing.Color.Black
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtYear.Location = New System.Drawing.Point(69, 210)
        Me.txtYear.MaxLength = 32767
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtYear.Size = New System.Drawing.Size(180, 22)
        Me.txtYear.TabIndex = 4
        Me.txtYear.Tag = Nothing
        Me.txtYear.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtYear.tbMaxLength = 4
        Me.txtYear.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtYear.tbSelMark = True
        Me.txtYear.tbTextBind = ""
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtYear.TextFormat = Welmero.Components.tbTextFormat.AllNumeric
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
        Me.txtGenre.BorderStyle = Welmero.Components.tbBorderStyle.QQFashion
        Me.txtGenre.ForeColor = System.Drawing.Color.Black
        Me.txtGenre.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtGenre.Location = New System.Drawing.Point(69, 166)
        Me.txtGenre.MaxLength = 32767
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGenre.Size = New System.Drawing.Size(180, 22)
        Me.txtGenre.TabIndex = 3
        Me.txtGenre.Tag = Nothing
        Me.txtGenre.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtGenre.tbMaxLength = 100
        Me.txtGenre.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtGenre.tbSelMark = True
        Me.txtGenre.tbTextBind = ""
        Me.txtGenre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtGenre.TextFormat = Welmero.Components.tbTextFormat.All
        Me.txtGenre.TextTip = ""
        '
        'lblYear
        '
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        Me.lblYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblYear.Location = New System.Drawing.Point(4, 212)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(60, 19)
        Me.lblYear.TabIndex = 19
        Me.lblYear.Text = "Ëí˜åÑÑффффï"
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
        Me.txtArtist.BorderStyle = Welmero.Components.tbBorderStyle.QQFashion
        Me.txtArtist.ForeColor = System.Drawing.Color.Black
        Me.txtArtist.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtArtist.Location = New System.Drawing.Point(69, 78)
        Me.txtArtist.MaxLength = 32767
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtArtist.Size = New System.Drawing.Size(180, 22)
        Me.txtArtist.TabIndex = 1
        Me.txtArtist.Tag = Nothing
        Me.txtArtist.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtArtist.tbMaxLength = 100
        Me.txtArtist.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtArtist.tbSelMark = True
        Me.txtArtist.tbTextBind = ""
        Me.txtArtist.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtArtist.TextFormat = Welmero.Components.tbTextFormat.All
        Me.txtArtist.TextTip = ""
        '
        'lblGenre
        '
        Me.lblGenre.BackColor = System.Drawing.Color.Transparent
        Me.lblGenre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblGenre.Location = New System.Drawing.Point(4, 168)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(60, 19)
        Me.lblGenre.TabIndex = 19
        Me.lblGenre.Text = "üÔòÆUÔB"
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
        Me.txtTitle.BorderStyle = Welmero.Components.tbBorderStyle.QQFashion
        Me.txtTitle.ForeColor = System.Drawing.Color.Black
        Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTitle.Location = New System.Drawing.Point(69, 34)
        Me.txtTitle.MaxLength = 32767
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle.Size = New System.Drawing.Size(180, 22)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Tag = Nothing
        Me.txtTitle.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtTitle.tbMaxLength = 100
        Me.txtTitle.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtTitle.tbSelMark = True
        Me.txtTitle.tbTextBind = ""
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTitle.TextFormat = Welmero.Components.tbTextFormat.All
        Me.txtTitle.TextTip = ""
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(4, 36)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(60, 19)
        Me.lblTitle.TabIndex = 16
        Me.lblTitle.Text = "Ñø˜UÔB"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblArtist
        '
        Me.lblArtist.BackColor = System.Drawing.Color.Transparent
        Me.lblArtist.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.lblArtist.Location = New System.Drawing.Point(4, 80)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Size = New System.Drawing.Size(60, 19)
        Me.lblArtist.TabIndex = 17
        Me.lblArtist.Text = "ØËÇ"
        Me.lblArtist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bgwLoadAlbum
        '
        Me.bgwLoadAlbum.WorkerSupportsCancellation = True
        '
        'EditMusicForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(505, 338)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EditMusicForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.frm_bg_sub
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "EditMusicForm"
        Me.pnlMain.ResumeLayout(False)
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
