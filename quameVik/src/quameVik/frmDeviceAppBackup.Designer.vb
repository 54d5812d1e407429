Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeviceAppBackup
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeviceAppBackup))
        Me.btnIcon = New Welmero.Components.tbButton()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.ckbBackAllRecord = New Welmero.Components.tbCheckBox()
        Me.btnBackupFolder = New Welmero.Components.tbButton()
        Me.lblBackupFolder = New System.Windows.Forms.Label()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnOK = New Welmero.Components.tbButton()
        Me.txtBackupFolder = New Welmero.Components.tbTextBox()
        Me.SuspendLayout()
        '
        'btnIcon
        '
        Me.btnIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnIcon.BackColor = System.Drawing.Color.Transparent
        Me.btnIcon.BindingForm = Nothing
        Me.btnIcon.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIcon.Location = New System.Drawing.Point(17, 29)
        Me.btnIcon.Name = "btnIcon"
        Me.btnIcon.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnIcon.Selectable = True
        Me.btnIcon.Size = New System.Drawing.Size(73, 70)
        Me.btnIcon.TabIndex = 26
        Me.btnIcon.tbAdriftIconWhenHover = False
        Me.btnIcon.tbAutoSize = False
        Me.btnIcon.tbAutoSizeEx = False
        Me.btnIcon.tbBackgroundImage = Nothing
        Me.btnIcon.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnIcon.tbBadgeNumber = 0
        Me.btnIcon.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIcon.tbEndEllipsis = False
        Me.btnIcon.tbIconHoldPlace = True
        Me.btnIcon.tbIconImage = Nothing
        Me.btnIcon.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnIcon.tbIconMore = False
        Me.btnIcon.tbIconMouseDown = Nothing
        Me.btnIcon.tbIconMouseHover = Nothing
        Me.btnIcon.tbIconMouseLeave = Nothing
        Me.btnIcon.tbIconPlaceText = 2
        Me.btnIcon.tbImageMouseDown = Nothing
        Me.btnIcon.tbImageMouseHover = Nothing
        Me.btnIcon.tbImageMouseLeave = Nothing
        Me.btnIcon.tbShadow = False
        Me.btnIcon.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnIcon.tbShowToolTipOnButton = False
        Me.btnIcon.tbSplit = "0,0,0,0"
        Me.btnIcon.tbText = ""
        Me.btnIcon.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbTextColor = System.Drawing.Color.White
        Me.btnIcon.tbTextColorDisable = System.Drawing.Color.White
        Me.btnIcon.tbTextColorDown = System.Drawing.Color.White
        Me.btnIcon.tbTextColorHover = System.Drawing.Color.White
        Me.btnIcon.tbReadOnly = False
        Me.btnIcon.tbTextMouseDownPlace = 0
        Me.btnIcon.tbToolTip = ""
        Me.btnIcon.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnIcon.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnIcon.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(95, 64)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(240, 13)
        Me.lblVersion.TabIndex = 25
        Me.lblVersion.Text = "UsbMux Service"
        '
        'lblName
        '
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(95, 45)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(240, 14)
        Me.lblName.TabIndex = 25
        Me.lblName.Text = "UsbMux Service"
        '
        'ckbBackAllRecord
        '
        Me.ckbBackAllRecord.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbBackAllRecord.BackColor = System.Drawing.Color.Transparent
        Me.ckbBackAllRecord.Checked = True
        Me.ckbBackAllRecord.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbBackAllRecord.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.ckbBackAllRecord.ForeColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.ckbBackAllRecord.ForeColor_Checked = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.ckbBackAllRecord.Location = New System.Drawing.Point(21, 197)
        Me.ckbBackAllRecord.Name = "ckbBackAllRecord"
        Me.ckbBackAllRecord.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ckbBackAllRecord.Size = New System.Drawing.Size(158, 18)
        Me.ckbBackAllRecord.TabIndex = 5
        Me.ckbBackAllRecord.tbAdriftIconWhenHover = False
        Me.ckbBackAllRecord.tbAutoSize = False
        Me.ckbBackAllRecord.tbAutoSizeEx = True
        Me.ckbBackAllRecord.tbIconChecked = CType(resources.GetObject("ckbBackAllRecord.tbIconChecked"), System.Drawing.Image)
        Me.ckbBackAllRecord.tbIconCheckedMouseDown = Nothing
        Me.ckbBackAllRecord.tbIconCheckedMouseHover = Nothing
        Me.ckbBackAllRecord.tbIconCheckedMouseLeave = Nothing
        Me.ckbBackAllRecord.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.ckbBackAllRecord.tbIconHoldPlace = True
        Me.ckbBackAllRecord.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ckbBackAllRecord.tbIconPlaceText = 1
        Me.ckbBackAllRecord.tbIconUnChecked = CType(resources.GetObject("ckbBackAllRecord.tbIconUnChecked"), System.Drawing.Image)
        Me.ckbBackAllRecord.tbIconUnCheckedMouseDown = Nothing
        Me.ckbBackAllRecord.tbIconUnCheckedMouseHover = Nothing
        Me.ckbBackAllRecord.tbIconUnCheckedMouseLeave = Nothing
        Me.ckbBackAllRecord.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.ckbBackAllRecord.tbImageBackground = Nothing
        Me.ckbBackAllRecord.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.ckbBackAllRecord.tbImageCheckedMouseDown = Nothing
        Me.ckbBackAllRecord.tbImageCheckedMouseHover = Nothing
        Me.ckbBackAllRecord.tbImageCheckedMouseLeave = Nothing
        Me.ckbBackAllRecord.tbImageUnCheckedMouseDown = Nothing
        Me.ckbBackAllRecord.tbImageUnCheckedMouseHover = Nothing
        Me.ckbBackAllRecord.tbImageUnCheckedMouseLeave = Nothing
        Me.ckbBackAllRecord.tbReadOnly = False
        Me.ckbBackAllRecord.tbShadow = False
        Me.ckbBackAllRecord.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.ckbBackAllRecord.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.ckbBackAllRecord.tbSplit = "0,0,0,0"
        Me.ckbBackAllRecord.tbToolTip = ""
        Me.ckbBackAllRecord.Text = "Back up all records"
        Me.ckbBackAllRecord.UseVisualStyleBackColor = False
        '
        'btnBackupFolder
        '
        Me.btnBackupFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackupFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnBackupFolder.BindingForm = Nothing
        Me.btnBackupFolder.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackupFolder.Location = New System.Drawing.Point(301, 133)
        Me.btnBackupFolder.Name = "btnBackupFolder"
        Me.btnBackupFolder.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnBackupFolder.Selectable = True
        Me.btnBackupFolder.Size = New System.Drawing.Size(65, 23)
        Me.btnBackupFolder.TabIndex = 4
        Me.btnBackupFolder.tbAdriftIconWhenHover = False
        Me.btnBackupFolder.tbAutoSize = False
        Me.btnBackupFolder.tbAutoSizeEx = False
        Me.btnBackupFolder.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnBackupFolder.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnBackupFolder.tbBadgeNumber = 0
        Me.btnBackupFolder.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackupFolder.tbEndEllipsis = False
        Me.btnBackupFolder.tbIconHoldPlace = True
        Me.btnBackupFolder.tbIconImage = Nothing
        Me.btnBackupFolder.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackupFolder.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnBackupFolder.tbIconMore = False
        Me.btnBackupFolder.tbIconMouseDown = Nothing
        Me.btnBackupFolder.tbIconMouseHover = Nothing
        Me.btnBackupFolder.tbIconMouseLeave = Nothing
        Me.btnBackupFolder.tbIconPlaceText = 2
        Me.btnBackupFolder.tbImageMouseDown = Nothing
        Me.btnBackupFolder.tbImageMouseHover = Nothing
        Me.btnBackupFolder.tbImageMouseLeave = Nothing
        Me.btnBackupFolder.tbShadow = False
        Me.btnBackupFolder.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnBackupFolder.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBackupFolder.tbShowToolTipOnButton = False
        Me.btnBackupFolder.tbSplit = "0,0,0,0"
        Me.btnBackupFolder.tbText = "Browse"
        Me.btnBackupFolder.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackupFolder.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnBackupFolder.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnBackupFolder.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnBackupFolder.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnBackupFolder.tbReadOnly = False
        Me.btnBackupFolder.tbTextMouseDownPlace = 0
        Me.btnBackupFolder.tbToolTip = ""
        Me.btnBackupFolder.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBackupFolder.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnBackupFolder.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackupFolder
        '
        Me.lblBackupFolder.AutoSize = True
        Me.lblBackupFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblBackupFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.lblBackupFolder.Location = New System.Drawing.Point(24, 109)
        Me.lblBackupFolder.Name = "lblBackupFolder"
        Me.lblBackupFolder.Size = New System.Drawing.Size(53, 12)
        Me.lblBackupFolder.TabIndex = 1
        Me.lblBackupFolder.Text = "application"
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(361, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 10
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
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
        Me.btn_close.tbSplit = "0,0,0,0"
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
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(301, 195)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.btn_4_white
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
        Me.btnCancel.tbSplit = "0,0,0,0"
        Me.btnCancel.tbText = "Cancel"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(227, 195)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(65, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBackgroundImage = My.Resources.btn_4_blue
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbEndEllipsis = False
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbIconPlaceText = 2
        Me.btnOK.tbImageMouseDown = Nothing
        Me.btnOK.tbImageMouseHover = Nothing
        Me.btnOK.tbImageMouseLeave = Nothing
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = "0,0,0,0"
        Me.btnOK.tbText = "OK"
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOK.tbTextColorDown = System.Drawing.Color.White
        Me.btnOK.tbTextColorHover = System.Drawing.Color.White
        Me.btnOK.tbReadOnly = False
        Me.btnOK.tbTextMouseDownPlace = 0
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnOK.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBackupFolder
        '
        Me.txtBackupFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBackupFolder.BackColor = System.Drawing.Color.White
        Me.txtBackupFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.txtBackupFolder.BorderColorFocus = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtBackupFolder.BorderColorFocusIn = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtBackupFolder.BorderStyle = Welmero.Components.tbBorderStyle.Rectangle
        Me.txtBackupFolder.ForeColor = System.Drawing.Color.Black
        Me.txtBackupFolder.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBackupFolder.Location = New System.Drawing.Point(26, 134)
        Me.txtBackupFolder.MaxLength = 256
        Me.txtBackupFolder.Name = "txtBackupFolder"
        Me.txtBackupFolder.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtBackupFolder.Size = New System.Drawing.Size(266, 21)
        Me.txtBackupFolder.TabIndex = 28
        Me.txtBackupFolder.Tag = Nothing
        Me.txtBackupFolder.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtBackupFolder.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtBackupFolder.tbSelMark = True
        Me.txtBackupFolder.tbTextBind = ""
        Me.txtBackupFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtBackupFolder.TextFormat = Welmero.Components.tbTextFormat.None
        Me.txtBackupFolder.TextTip = ""
        '
        'frmDeviceAppBackup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(385, 250)
        Me.Controls.Add(Me.txtBackupFolder)
        Me.Controls.Add(Me.btnBackupFolder)
        Me.Controls.Add(Me.ckbBackAllRecord)
        Me.Controls.Add(Me.lblBackupFolder)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnIcon)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblName)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmDeviceAppBackup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.pnl_bg_info
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbSplit = "0,0,0,0"
        Me.tbTitleBackColor = System.Drawing.Color.White
        Me.tbTitleFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.tbTitleForeColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.Text = "frmDeviceAppBackstep"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnIcon As Welmero.Components.tbButton
    Friend WithEvents btnBackupFolder As Welmero.Components.tbButton
    Friend WithEvents lblBackupFolder As System.Windows.Forms.Label
    Friend WithEvents ckbBackAllRecord As Welmero.Components.tbCheckBox
    Friend WithEvents txtBackupFolder As Welmero.Components.tbTextBox
End Class
End Namespace
