Namespace quameVik
Partial Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlistEdit))
        Me.pnlLookUp = New System.Windows.Forms.Panel
        Me.txtLookUp = New Welmero.Components.tbTextBoxPath
        Me.cbxMatchCase = New Welmero.Components.tbCheckBox
        Me.btnPrevious = New Welmero.Components.tbButton
        Me.btnNext = New Welmero.Components.tbButton
        Me.lblLookUp = New System.Windows.Forms.Label
        Me.btnCloseLookUp = New Welmero.Components.tbButton
        Me.rtbShowFile = New System.Windows.Forms.RichTextBox
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.btnSaveToDevice = New Welmero.Components.tbButton
        Me.btnSearch = New Welmero.Components.tbButton
        Me.btnSave = New Welmero.Components.tbButton
        Me.btnRefresh = New Welmero.Components.tbButton
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btn_close = New Welmero.Components.tbButton
        Me.btn_normal = New Welmero.Components.tbButton
        Me.btn_minimize = New Welmero.Components.tbButton
        Me.munSave = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuSaveAndClose = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSaveToPC = New System.Windows.Forms.ToolStripMenuItem
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.pnlLookUp.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.munSave.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLookUp
        '
        Me.pnlLookUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlLookUp.Controls.Add(Me.txtLookUp)
        Me.pnlLookUp.Controls.Add(Me.cbxMatchCase)
        Me.pnlLookUp.Controls.Add(Me.btnPrevious)
        Me.pnlLookUp.Controls.Add(Me.btnNext)
        Me.pnlLookUp.Controls.Add(Me.lblLookUp)
        Me.pnlLookUp.Controls.Add(Me.btnCloseLookUp)
        Me.pnlLookUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLookUp.Location = New System.Drawing.Point(0, 486)
        Me.pnlLookUp.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLookUp.Name = "pnlLookUp"
        Me.pnlLookUp.Size = New System.Drawing.Size(846, 39)
        Me.pnlLookUp.TabIndex = 20
        Me.pnlLookUp.Visible = False
        '
        'txtLookUp
        '
        Me.txtLookUp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLookUp.BackColor = System.Drawing.Color.Transparent
        Me.txtLookUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.txtLookUp.Location = New System.Drawing.Point(58, 7)
        Me.txtLookUp.MaxLength = 32767
        Me.txtLookUp.Name = "txtLookUp"
        Me.txtLookUp.ReadOnly = False
        Me.txtLookUp.tbText = ""
        Me.txtLookUp.ShowAddToMyFavorite = False
        Me.txtLookUp.Size = New System.Drawing.Size(221, 25)
        Me.txtLookUp.TabIndex = 28
        Me.txtLookUp.tbAddToMyFavoriteBg = Nothing
        Me.txtLookUp.tbAddToMyFavoriteBgImageState = Welmero.Components.ImageState.TwoState
        '
        'cbxMatchCase
        '
        Me.cbxMatchCase.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbxMatchCase.ForeColor_Checked = System.Drawing.Color.Black
        Me.cbxMatchCase.Location = New System.Drawing.Point(464, 7)
        Me.cbxMatchCase.Name = "cbxMatchCase"
        Me.cbxMatchCase.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.cbxMatchCase.Size = New System.Drawing.Size(92, 25)
        Me.cbxMatchCase.TabIndex = 5
        Me.cbxMatchCase.tbAdriftIconWhenHover = False
        Me.cbxMatchCase.tbAutoSize = False
        Me.cbxMatchCase.tbAutoSizeEx = True
        Me.cbxMatchCase.tbIconChecked = CType(resources.GetObject("cbxMatchCase.tbIconChecked"), System.Drawing.Image)
        Me.cbxMatchCase.tbIconCheckedMouseDown = Nothing
        Me.cbxMatchCase.tbIconCheckedMouseHover = Nothing
        Me.cbxMatchCase.tbIconCheckedMouseLeave = Nothing
        Me.cbxMatchCase.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxMatchCase.tbIconHoldPlace = True
        Me.cbxMatchCase.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxMatchCase.tbIconPlaceText = 1
        Me.cbxMatchCase.tbIconUnChecked = CType(resources.GetObject("cbxMatchCase.tbIconUnChecked"), System.Drawing.Image)
        Me.cbxMatchCase.tbIconUnCheckedMouseDown = Nothing
        Me.cbxMatchCase.tbIconUnCheckedMouseHover = Nothing
        Me.cbxMatchCase.tbIconUnCheckedMouseLeave = Nothing
        Me.cbxMatchCase.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxMatchCase.tbImageBackground = Nothing
        Me.cbxMatchCase.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.cbxMatchCase.tbImageCheckedMouseDown = Nothing
        Me.cbxMatchCase.tbImageCheckedMouseHover = Nothing
        Me.cbxMatchCase.tbImageCheckedMouseLeave = Nothing
        Me.cbxMatchCase.tbImageUnCheckedMouseDown = Nothing
        Me.cbxMatchCase.tbImageUnCheckedMouseHover = Nothing
        Me.cbxMatchCase.tbImageUnCheckedMouseLeave = Nothing
        Me.cbxMatchCase.tbReadOnly = False
        Me.cbxMatchCase.tbShadow = False
        Me.cbxMatchCase.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.cbxMatchCase.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.cbxMatchCase.tbSplit = True
        Me.cbxMatchCase.tbText = ""
        Me.cbxMatchCase.Text = "区分大小写"
        Me.cbxMatchCase.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BindingForm = Nothing
        Me.btnPrevious.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrevious.Location = New System.Drawing.Point(373, 8)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrevious.Selectable = True
        Me.btnPrevious.Size = New System.Drawing.Size(69, 23)
        Me.btnPrevious.TabIndex = 4
        Me.btnPrevious.tbAdriftIconWhenHover = False
        Me.btnPrevious.tbAutoSize = False
        Me.btnPrevious.tbAutoSizeEx = True
        Me.btnPrevious.tbBackgroundImage = Nothing
        Me.btnPrevious.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnPrevious.tbBadgeNumber = 0
        Me.btnPrevious.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrevious.tbEndEllipsis = False
        Me.btnPrevious.tbIconHoldPlace = True
        Me.btnPrevious.tbIconImage = My.Resources.Resources.contact_btn_down
        Me.btnPrevious.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnPrevious.tbIconMore = False
        Me.btnPrevious.tbIconMouseDown = Nothing
        Me.btnPrevious.tbIconMouseHover = Nothing
        Me.btnPrevious.tbIconMouseLeave = My.Resources.Resources.contact_btn_down
        Me.btnPrevious.tbIconPlaceText = 2
        Me.btnPrevious.tbImageMouseDown = My.Resources.Resources.contact_btn_hover
        Me.btnPrevious.tbImageMouseHover = My.Resources.Resources.contact_btn_down
        Me.btnPrevious.tbImageMouseLeave = Nothing
        Me.btnPrevious.tbShadow = False
        Me.btnPrevious.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPrevious.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPrevious.tbShowToolTipOnButton = False
        Me.btnPrevious.tbSplit = False
        Me.btnPrevious.tbText = "上一个"
        Me.btnPrevious.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrevious.tbTextColor = System.Drawing.Color.Black
        Me.btnPrevious.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnPrevious.tbTextColorDown = System.Drawing.Color.Black
        Me.btnPrevious.tbTextColorHover = System.Drawing.Color.Black
        Me.btnPrevious.tbTextColorShadow = False
        Me.btnPrevious.tbTextMouseDownPlace = 0
        Me.btnPrevious.tbToolTip = ""
        Me.btnPrevious.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrevious.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnPrevious.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BindingForm = Nothing
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.Location = New System.Drawing.Point(297, 8)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNext.Selectable = True
        Me.btnNext.Size = New System.Drawing.Size(69, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.tbAdriftIconWhenHover = False
        Me.btnNext.tbAutoSize = False
        Me.btnNext.tbAutoSizeEx = True
        Me.btnNext.tbBackgroundImage = Nothing
        Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnNext.tbBadgeNumber = 0
        Me.btnNext.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNext.tbEndEllipsis = False
        Me.btnNext.tbIconHoldPlace = True
        Me.btnNext.tbIconImage = My.Resources.Resources.file_icon_searchnext
        Me.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNext.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnNext.tbIconMore = False
        Me.btnNext.tbIconMouseDown = Nothing
        Me.btnNext.tbIconMouseHover = Nothing
        Me.btnNext.tbIconMouseLeave = My.Resources.Resources.file_icon_searchnext
        Me.btnNext.tbIconPlaceText = 2
        Me.btnNext.tbImageMouseDown = My.Resources.Resources.contact_btn_hover
        Me.btnNext.tbImageMouseHover = My.Resources.Resources.contact_btn_down
        Me.btnNext.tbImageMouseLeave = Nothing
        Me.btnNext.tbShadow = False
        Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnNext.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnNext.tbShowToolTipOnButton = False
        Me.btnNext.tbSplit = False
        Me.btnNext.tbText = "下一个"
        Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbTextColor = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnNext.tbTextColorDown = System.Drawing.Color.Black
        Me.btnNext.tbTextColorHover = System.Drawing.Color.Black
        Me.btnNext.tbReadOnly = False
        Me.btnNext.tbTextMouseDownPlace = 0
        Me.btnNext.tbToolTip = ""
        Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNext.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnNext.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLookUp
        '
        Me.lblLookUp.AutoSize = True
        Me.lblLookUp.Location = New System.Drawing.Point(13, 13)
        Me.lblLookUp.Name = "lblLookUp"
        Me.lblLookUp.Size = New System.Drawing.Size(41, 12)
        Me.lblLookUp.TabIndex = 2
        Me.lblLookUp.Text = "查找："
        '
        'btnCloseLookUp
        '
        Me.btnCloseLookUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseLookUp.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseLookUp.BindingForm = Nothing
        Me.btnCloseLookUp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCloseLookUp.Location = New System.Drawing.Point(820, 12)
        Me.btnCloseLookUp.Name = "btnCloseLookUp"
        Me.btnCloseLookUp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCloseLookUp.Selectable = True
        Me.btnCloseLookUp.Size = New System.Drawing.Size(15, 15)
        Me.btnCloseLookUp.TabIndex = 0
        Me.btnCloseLookUp.tbAdriftIconWhenHover = False
        Me.btnCloseLookUp.tbAutoSize = True
        Me.btnCloseLookUp.tbAutoSizeEx = False
        Me.btnCloseLookUp.tbBackgroundImage = My.Resources.Resources.contact_btn_trans
        Me.btnCloseLookUp.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCloseLookUp.tbBadgeNumber = 0
        Me.btnCloseLookUp.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCloseLookUp.tbEndEllipsis = False
        Me.btnCloseLookUp.tbIconHoldPlace = True
        Me.btnCloseLookUp.tbIconImage = Nothing
        Me.btnCloseLookUp.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCloseLookUp.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCloseLookUp.tbIconMore = False
        Me.btnCloseLookUp.tbIconMouseDown = Nothing
        Me.btnCloseLookUp.tbIconMouseHover = Nothing
        Me.btnCloseLookUp.tbIconMouseLeave = Nothing
        Me.btnCloseLookUp.tbIconPlaceText = 2
        Me.btnCloseLookUp.tbImageMouseDown = Nothing
        Me.btnCloseLookUp.tbImageMouseHover = Nothing
        Me.btnCloseLookUp.tbImageMouseLeave = Nothing
        Me.btnCloseLookUp.tbShadow = False
        Me.btnCloseLookUp.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCloseLookUp.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCloseLookUp.tbShowToolTipOnButton = False
        Me.btnCloseLookUp.tbSplit = False
        Me.btnCloseLookUp.tbText = ""
        Me.btnCloseLookUp.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCloseLookUp.tbTextColor = System.Drawing.Color.White
        Me.btnCloseLookUp.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCloseLookUp.tbTextColorDown = System.Drawing.Color.White
        Me.btnCloseLookUp.tbTextColorHover = System.Drawing.Color.White
        Me.btnCloseLookUp.tbTextColorShadow = False
        Me.btnCloseLookUp.tbTextMouseDownPlace = 0
        Me.btnCloseLookUp.tbToolTip = ""
        Me.btnCloseLookUp.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCloseLookUp.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnCloseLookUp.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rtbShowFile
        '
        Me.rtbShowFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbShowFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbShowFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbShowFile.HideSelection = False
        Me.rtbShowFile.Location = New System.Drawing.Point(0, 0)
        Me.rtbShowFile.Margin = New System.Windows.Forms.Padding(0)
        Me.rtbShowFile.Name = "rtbShowFile"
        Me.rtbShowFile.Size = New System.Drawing.Size(846, 486)
        Me.rtbShowFile.TabIndex = 17
        Me.rtbShowFile.TabStop = False
        Me.rtbShowFile.Text = ""
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.Controls.Add(Me.btnSaveToDevice)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.btnSave)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Location = New System.Drawing.Point(1, 32)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(846, 31)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Content
        Me.pnlTop.TabIndex = 19
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = True
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlign = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkPosition = New System.Drawing.Point(0, 0)
        '
        'btnSaveToDevice
        '
        Me.btnSaveToDevice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSaveToDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveToDevice.BindingForm = Nothing
        Me.btnSaveToDevice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSaveToDevice.Location = New System.Drawing.Point(11, 4)
        Me.btnSaveToDevice.Name = "btnSaveToDevice"
        Me.btnSaveToDevice.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSaveToDevice.Selectable = True
        Me.btnSaveToDevice.Size = New System.Drawing.Size(39, 23)
        Me.btnSaveToDevice.TabIndex = 16
        Me.btnSaveToDevice.tbAdriftIconWhenHover = False
        Me.btnSaveToDevice.tbAutoSize = False
        Me.btnSaveToDevice.tbAutoSizeEx = True
        Me.btnSaveToDevice.tbBackgroundImage = Nothing
        Me.btnSaveToDevice.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSaveToDevice.tbBadgeNumber = 0
        Me.btnSaveToDevice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSaveToDevice.tbEndEllipsis = False
        Me.btnSaveToDevice.tbIconHoldPlace = True
        Me.btnSaveToDevice.tbIconImage = Nothing
        Me.btnSaveToDevice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveToDevice.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnSaveToDevice.tbIconMore = False
        Me.btnSaveToDevice.tbIconMouseDown = Nothing
        Me.btnSaveToDevice.tbIconMouseHover = Nothing
        Me.btnSaveToDevice.tbIconMouseLeave = Nothing
        Me.btnSaveToDevice.tbIconPlaceText = 2
        Me.btnSaveToDevice.tbImageMouseDown = Nothing
        Me.btnSaveToDevice.tbImageMouseHover = Nothing
        Me.btnSaveToDevice.tbImageMouseLeave = Nothing
        Me.btnSaveToDevice.tbShadow = False
        Me.btnSaveToDevice.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSaveToDevice.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSaveToDevice.tbShowToolTipOnButton = False
        Me.btnSaveToDevice.tbSplit = True
        Me.btnSaveToDevice.tbText = "更多"
        Me.btnSaveToDevice.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveToDevice.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnSaveToDevice.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSaveToDevice.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSaveToDevice.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSaveToDevice.tbReadOnly = False
        Me.btnSaveToDevice.tbTextMouseDownPlace = 2
        Me.btnSaveToDevice.tbToolTip = ""
        Me.btnSaveToDevice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSaveToDevice.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnSaveToDevice.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSearch.BindingForm = Nothing
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(108, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSearch.Selectable = True
        Me.btnSearch.Size = New System.Drawing.Size(39, 23)
        Me.btnSearch.TabIndex = 15
        Me.btnSearch.tbAdriftIconWhenHover = False
        Me.btnSearch.tbAutoSize = False
        Me.btnSearch.tbAutoSizeEx = True
        Me.btnSearch.tbBackgroundImage = Nothing
        Me.btnSearch.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSearch.tbBadgeNumber = 0
        Me.btnSearch.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSearch.tbEndEllipsis = False
        Me.btnSearch.tbIconHoldPlace = True
        Me.btnSearch.tbIconImage = Nothing
        Me.btnSearch.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSearch.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnSearch.tbIconMore = False
        Me.btnSearch.tbIconMouseDown = Nothing
        Me.btnSearch.tbIconMouseHover = Nothing
        Me.btnSearch.tbIconMouseLeave = Nothing
        Me.btnSearch.tbIconPlaceText = 2
        Me.btnSearch.tbImageMouseDown = Nothing
        Me.btnSearch.tbImageMouseHover = Nothing
        Me.btnSearch.tbImageMouseLeave = Nothing
        Me.btnSearch.tbShadow = False
        Me.btnSearch.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSearch.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSearch.tbShowToolTipOnButton = False
        Me.btnSearch.tbSplit = True
        Me.btnSearch.tbText = "搜索"
        Me.btnSearch.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSearch.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnSearch.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSearch.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSearch.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSearch.tbReadOnly = False
        Me.btnSearch.tbTextMouseDownPlace = 2
        Me.btnSearch.tbToolTip = ""
        Me.btnSearch.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSearch.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnSearch.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BindingForm = Nothing
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.Location = New System.Drawing.Point(59, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSave.Selectable = True
        Me.btnSave.Size = New System.Drawing.Size(16, 23)
        Me.btnSave.TabIndex = 14
        Me.btnSave.tbAdriftIconWhenHover = False
        Me.btnSave.tbAutoSize = False
        Me.btnSave.tbAutoSizeEx = True
        Me.btnSave.tbBackgroundImage = Nothing
        Me.btnSave.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSave.tbBadgeNumber = 0
        Me.btnSave.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSave.tbEndEllipsis = False
        Me.btnSave.tbIconHoldPlace = True
        Me.btnSave.tbIconImage = Nothing
        Me.btnSave.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnSave.tbIconMore = True
        Me.btnSave.tbIconMouseDown = Nothing
        Me.btnSave.tbIconMouseHover = Nothing
        Me.btnSave.tbIconMouseLeave = Nothing
        Me.btnSave.tbIconPlaceText = 2
        Me.btnSave.tbImageMouseDown = Nothing
        Me.btnSave.tbImageMouseHover = Nothing
        Me.btnSave.tbImageMouseLeave = Nothing
        Me.btnSave.tbShadow = False
        Me.btnSave.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSave.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSave.tbShowToolTipOnButton = False
        Me.btnSave.tbSplit = True
        Me.btnSave.tbText = "保存"
        Me.btnSave.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSave.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnSave.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSave.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSave.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSave.tbReadOnly = False
        Me.btnSave.tbTextMouseDownPlace = 2
        Me.btnSave.tbToolTip = ""
        Me.btnSave.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSave.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnSave.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(819, 7)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = My.Resources.Resources.contact_btn_close
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbEndEllipsis = False
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Nothing
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Nothing
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbImageMouseDown = Nothing
        Me.btnRefresh.tbImageMouseHover = Nothing
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = False
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorShadow = False
        Me.btnRefresh.tbTextMouseDownPlace = 0
        Me.btnRefresh.tbToolTip = "关闭"
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(37, 593)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(775, 16)
        Me.lblStatus.TabIndex = 21
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(821, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 24
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = False
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Nothing
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.OneState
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
        Me.btn_close.tbSplit = False
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextColorShadow = False
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = "           "
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_normal
        '
        Me.btn_normal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_normal.BackColor = System.Drawing.Color.Transparent
        Me.btn_normal.BindingForm = Nothing
        Me.btn_normal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_normal.Location = New System.Drawing.Point(791, 2)
        Me.btn_normal.Name = "btn_normal"
        Me.btn_normal.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_normal.Selectable = True
        Me.btn_normal.Size = New System.Drawing.Size(24, 24)
        Me.btn_normal.TabIndex = 23
        Me.btn_normal.tbAdriftIconWhenHover = False
        Me.btn_normal.tbAutoSize = False
        Me.btn_normal.tbAutoSizeEx = False
        Me.btn_normal.tbBackgroundImage = Nothing
        Me.btn_normal.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btn_normal.tbBadgeNumber = 0
        Me.btn_normal.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_normal.tbEndEllipsis = False
        Me.btn_normal.tbIconHoldPlace = True
        Me.btn_normal.tbIconImage = Nothing
        Me.btn_normal.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_normal.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_normal.tbIconMore = False
        Me.btn_normal.tbIconMouseDown = Nothing
        Me.btn_normal.tbIconMouseHover = Nothing
        Me.btn_normal.tbIconMouseLeave = Nothing
        Me.btn_normal.tbIconPlaceText = 2
        Me.btn_normal.tbImageMouseDown = Nothing
        Me.btn_normal.tbImageMouseHover = Nothing
        Me.btn_normal.tbImageMouseLeave = Nothing
        Me.btn_normal.tbShadow = False
        Me.btn_normal.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_normal.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_normal.tbShowToolTipOnButton = False
        Me.btn_normal.tbSplit = False
        Me.btn_normal.tbText = ""
        Me.btn_normal.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_normal.tbTextColor = System.Drawing.Color.White
        Me.btn_normal.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_normal.tbTextColorDown = System.Drawing.Color.White
        Me.btn_normal.tbTextColorHover = System.Drawing.Color.White
        Me.btn_normal.tbReadOnly = False
        Me.btn_normal.tbTextMouseDownPlace = 0
        Me.btn_normal.tbToolTip = ""
        Me.btn_normal.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_normal.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btn_normal.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_minimize
        '
        Me.btn_minimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_minimize.BackColor = System.Drawing.Color.Transparent
        Me.btn_minimize.BindingForm = Nothing
        Me.btn_minimize.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_minimize.Location = New System.Drawing.Point(761, 2)
        Me.btn_minimize.Name = "btn_minimize"
        Me.btn_minimize.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_minimize.Selectable = True
        Me.btn_minimize.Size = New System.Drawing.Size(24, 24)
        Me.btn_minimize.TabIndex = 22
        Me.btn_minimize.tbAdriftIconWhenHover = False
        Me.btn_minimize.tbAutoSize = False
        Me.btn_minimize.tbAutoSizeEx = False
        Me.btn_minimize.tbBackgroundImage = Nothing
        Me.btn_minimize.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btn_minimize.tbBadgeNumber = 0
        Me.btn_minimize.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_minimize.tbEndEllipsis = False
        Me.btn_minimize.tbIconHoldPlace = True
        Me.btn_minimize.tbIconImage = Nothing
        Me.btn_minimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_minimize.tbIconMore = False
        Me.btn_minimize.tbIconMouseDown = Nothing
        Me.btn_minimize.tbIconMouseHover = Nothing
        Me.btn_minimize.tbIconMouseLeave = Nothing
        Me.btn_minimize.tbIconPlaceText = 2
        Me.btn_minimize.tbImageMouseDown = Nothing
        Me.btn_minimize.tbImageMouseHover = Nothing
        Me.btn_minimize.tbImageMouseLeave = Nothing
        Me.btn_minimize.tbShadow = False
        Me.btn_minimize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_minimize.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_minimize.tbShowToolTipOnButton = False
        Me.btn_minimize.tbSplit = False
        Me.btn_minimize.tbText = ""
        Me.btn_minimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbTextColor = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorDown = System.Drawing.Color.White
        Me.btn_minimize.tbTextColorHover = System.Drawing.Color.White
        Me.btn_minimize.tbReadOnly = False
        Me.btn_minimize.tbTextMouseDownPlace = 0
        Me.btn_minimize.tbToolTip = ""
        Me.btn_minimize.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_minimize.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btn_minimize.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'munSave
        '
        Me.munSave.DropShadowEnabled = False
        Me.munSave.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSaveAndClose, Me.menuSaveToPC})
        Me.munSave.Name = "munSave"
        Me.munSave.Size = New System.Drawing.Size(135, 48)
        Me.munSave.tbBackColor = System.Drawing.Color.White
        Me.munSave.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.munSave.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.munSave.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'menuSaveAndClose
        '
        Me.menuSaveAndClose.Name = "menuSaveAndClose"
        Me.menuSaveAndClose.Size = New System.Drawing.Size(134, 22)
        Me.menuSaveAndClose.Text = "保存并关闭"
        '
        'menuSaveToPC
        '
        Me.menuSaveToPC.Name = "menuSaveToPC"
        Me.menuSaveToPC.Size = New System.Drawing.Size(134, 22)
        Me.menuSaveToPC.Text = "保存到电脑"
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.BackColor = System.Drawing.Color.Transparent
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.rtbShowFile, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnlLookUp, 0, 1)
        Me.tlpMain.Location = New System.Drawing.Point(1, 63)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpMain.Size = New System.Drawing.Size(846, 525)
        Me.tlpMain.TabIndex = 26
        '
        'frmPlistEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(848, 615)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_normal)
        Me.Controls.Add(Me.btn_minimize)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.tlpMain)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MinimumSize = New System.Drawing.Size(20, 66)
        Me.Name = "frmPlistEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbBackgroundImage = My.Resources.Resources.frm_bg_state
        Me.tbShowTitleOnForm = True
        Me.tbTitalHeight = 31
        Me.tbTitleBackColor = System.Drawing.Color.Transparent
        Me.Text = "属性列表编辑器"
        Me.pnlLookUp.ResumeLayout(False)
        Me.pnlLookUp.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.munSave.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRefresh As Welmero.Components.tbButton

    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btn_normal As Welmero.Components.tbButton
    Friend WithEvents munSave As Welmero.Components.tbContextMenuStrip
    Friend WithEvents menuSaveAndClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSaveToPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnNext As Welmero.Components.tbButton
    Friend WithEvents cbxMatchCase As Welmero.Components.tbCheckBox
    Friend WithEvents btnPrevious As Welmero.Components.tbButton
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents rtbShowFile As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSaveToDevice As Welmero.Components.tbButton
    Friend WithEvents btnSearch As Welmero.Components.tbButton
    Friend WithEvents btnSave As Welmero.Components.tbButton
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents txtLookUp As Welmero.Components.tbTextBoxPath
    Friend WithEvents btnCloseLookUp As Welmero.Components.tbButton
    Friend WithEvents lblLookUp As System.Windows.Forms.Label
    Friend WithEvents pnlLookUp As System.Windows.Forms.Panel
    Friend WithEvents btn_minimize As Welmero.Components.tbButton
End Class
End Namespace
