Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmiTunes
    Inherits frmDeviceBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmiTunes))
        Me.lblTitle = New Welmero.Components.tbLabel()
        Me.lblDescription = New Welmero.Components.tbLabel()
        Me.lblFollow = New Welmero.Components.tbLabel()
        Me.btnSplit = New Welmero.Components.tbButton()
        Me.picDowniTunes = New System.Windows.Forms.PictureBox()
        Me.btnDowniTunes = New Welmero.Components.tbButton()
        Me.picInstalliTunes = New System.Windows.Forms.PictureBox()
        Me.btnInstalliTunes = New Welmero.Components.tbButton()
        Me.picRefresh = New System.Windows.Forms.PictureBox()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.lblProgress = New Welmero.Components.tbLabel()
        Me.barProgress = New Welmero.Components.tbControlBar()
        Me.step1 = New quameVik.tbStepView()
        Me.step2 = New quameVik.tbStepView()
        Me.step3 = New quameVik.tbStepView()
        Me.tmrCheck = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picDowniTunes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInstalliTunes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.step1.SuspendLayout()
        Me.step2.SuspendLayout()
        Me.step3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(692, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(668, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_minimize.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(644, 0)
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(33, 22)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(651, 46)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.tbAdriftWhenHover = False
        Me.lblTitle.tbAutoEllipsis = False
        Me.lblTitle.tbAutoSize = False
        Me.lblTitle.tbHideImage = False
        Me.lblTitle.tbIconImage = Nothing
        Me.lblTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.tbIconPlaceText = 5
        Me.lblTitle.tbShadow = False
        Me.lblTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblTitle.tbShowScrolling = False
        Me.lblTitle.Text = ""
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(35, 79)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(646, 23)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.tbAdriftWhenHover = False
        Me.lblDescription.tbAutoEllipsis = False
        Me.lblDescription.tbAutoSize = False
        Me.lblDescription.tbHideImage = False
        Me.lblDescription.tbIconImage = Nothing
        Me.lblDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDescription.tbIconPlaceText = 5
        Me.lblDescription.tbShadow = False
        Me.lblDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblDescription.tbShowScrolling = False
        Me.lblDescription.Text = ""
        '
        'lblFollow
        '
        Me.lblFollow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFollow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblFollow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblFollow.Location = New System.Drawing.Point(35, 162)
        Me.lblFollow.Name = "lblFollow"
        Me.lblFollow.Size = New System.Drawing.Size(646, 23)
        Me.lblFollow.TabIndex = 1
        Me.lblFollow.tbAdriftWhenHover = False
        Me.lblFollow.tbAutoEllipsis = False
        Me.lblFollow.tbAutoSize = False
        Me.lblFollow.tbHideImage = False
        Me.lblFollow.tbIconImage = Nothing
        Me.lblFollow.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFollow.tbIconPlaceText = 5
        Me.lblFollow.tbShadow = False
        Me.lblFollow.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblFollow.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblFollow.tbShowScrolling = False
        Me.lblFollow.Text = ""
        '
        'btnSplit
        '
        Me.btnSplit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSplit.BackColor = System.Drawing.Color.Transparent
        Me.btnSplit.BindingForm = Nothing
        Me.btnSplit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSplit.Location = New System.Drawing.Point(35, 120)
        Me.btnSplit.Name = "btnSplit"
        Me.btnSplit.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSplit.Selectable = True
        Me.btnSplit.Size = New System.Drawing.Size(646, 2)
        Me.btnSplit.TabIndex = 2
        Me.btnSplit.tbAdriftIconWhenHover = False
        Me.btnSplit.tbAutoSize = False
        Me.btnSplit.tbAutoSizeEx = False
        Me.btnSplit.tbBackgroundImage = My.Resources.welcome_btn_split
        Me.btnSplit.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnSplit.tbBadgeNumber = 0
        Me.btnSplit.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSplit.tbEndEllipsis = False
        Me.btnSplit.tbIconHoldPlace = True
        Me.btnSplit.tbIconImage = Nothing
        Me.btnSplit.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnSplit.tbIconMore = False
        Me.btnSplit.tbIconMouseDown = Nothing
        Me.btnSplit.tbIconMouseHover = Nothing
        Me.btnSplit.tbIconMouseLeave = Nothing
        Me.btnSplit.tbIconPlaceText = 2
        Me.btnSplit.tbIconReadOnly = Nothing
        Me.btnSplit.tbImageMouseDown = Nothing
        Me.btnSplit.tbImageMouseHover = Nothing
        Me.btnSplit.tbImageMouseLeave = Nothing
        Me.btnSplit.tbReadOnly = False
        Me.btnSplit.tbShadow = False
        Me.btnSplit.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSplit.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSplit.tbShowNew = False
        Me.btnSplit.tbShowToolTipOnButton = False
        Me.btnSplit.tbSplit = ""
        Me.btnSplit.tbText = ""
        Me.btnSplit.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbTextColor = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDown = System.Drawing.Color.White
        Me.btnSplit.tbTextColorHover = System.Drawing.Color.White
        Me.btnSplit.tbTextMouseDownPlace = 0
        Me.btnSplit.tbToolTip = ""
        Me.btnSplit.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSplit.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnSplit.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picDowniTunes
        '
        Me.picDowniTunes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picDowniTunes.BackColor = System.Drawing.Color.Transparent
        Me.picDowniTunes.BackgroundImage = My.Resources.step_download
        Me.picDowniTunes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDowniTunes.Location = New System.Drawing.Point(36, 42)
        Me.picDowniTunes.Name = "picDowniTunes"
        Me.picDowniTunes.Size = New System.Drawing.Size(78, 78)
        Me.picDowniTunes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDowniTunes.TabIndex = 4
        Me.picDowniTunes.TabStop = False
        '
        'btnDowniTunes
        '
        Me.btnDowniTunes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDowniTunes.BackColor = System.Drawing.Color.Transparent
        Me.btnDowniTunes.BindingForm = Nothing
        Me.btnDowniTunes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDowniTunes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDowniTunes.Location = New System.Drawing.Point(4, 152)
        Me.btnDowniTunes.Name = "btnDowniTunes"
        Me.btnDowniTunes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDowniTunes.Selectable = True
        Me.btnDowniTunes.Size = New System.Drawing.Size(138, 23)
        Me.btnDowniTunes.TabIndex = 5
        Me.btnDowniTunes.tbAdriftIconWhenHover = False
        Me.btnDowniTunes.tbAutoSize = False
        Me.btnDowniTunes.tbAutoSizeEx = False
        Me.btnDowniTunes.tbBackgroundImage = Nothing
        Me.btnDowniTunes.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnDowniTunes.tbBadgeNumber = 0
        Me.btnDowniTunes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDowniTunes.tbEndEllipsis = False
        Me.btnDowniTunes.tbIconHoldPlace = True
        Me.btnDowniTunes.tbIconImage = Nothing
        Me.btnDowniTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDowniTunes.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnDowniTunes.tbIconMore = False
        Me.btnDowniTunes.tbIconMouseDown = Nothing
        Me.btnDowniTunes.tbIconMouseHover = Nothing
        Me.btnDowniTunes.tbIconMouseLeave = Nothing
        Me.btnDowniTunes.tbIconPlaceText = 0
        Me.btnDowniTunes.tbIconReadOnly = Nothing
        Me.btnDowniTunes.tbImageMouseDown = Nothing
        Me.btnDowniTunes.tbImageMouseHover = Nothing
        Me.btnDowniTunes.tbImageMouseLeave = Nothing
        Me.btnDowniTunes.tbReadOnly = False
        Me.btnDowniTunes.tbShadow = False
        Me.btnDowniTunes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDowniTunes.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDowniTunes.tbShowNew = False
        Me.btnDowniTunes.tbShowToolTipOnButton = False
        Me.btnDowniTunes.tbSplit = Nothing
        Me.btnDowniTunes.tbText = Nothing
        Me.btnDowniTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDowniTunes.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnDowniTunes.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnDowniTunes.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnDowniTunes.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnDowniTunes.tbTextMouseDownPlace = 2
        Me.btnDowniTunes.tbToolTip = ""
        Me.btnDowniTunes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDowniTunes.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnDowniTunes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picInstalliTunes
        '
        Me.picInstalliTunes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picInstalliTunes.BackColor = System.Drawing.Color.Transparent
        Me.picInstalliTunes.BackgroundImage = My.Resources.step_install
        Me.picInstalliTunes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picInstalliTunes.Location = New System.Drawing.Point(36, 42)
        Me.picInstalliTunes.Name = "picInstalliTunes"
        Me.picInstalliTunes.Size = New System.Drawing.Size(78, 78)
        Me.picInstalliTunes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picInstalliTunes.TabIndex = 4
        Me.picInstalliTunes.TabStop = False
        '
        'btnInstalliTunes
        '
        Me.btnInstalliTunes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnInstalliTunes.BackColor = System.Drawing.Color.Transparent
        Me.btnInstalliTunes.BindingForm = Nothing
        Me.btnInstalliTunes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInstalliTunes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstalliTunes.Location = New System.Drawing.Point(4, 152)
        Me.btnInstalliTunes.Name = "btnInstalliTunes"
        Me.btnInstalliTunes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstalliTunes.Selectable = True
        Me.btnInstalliTunes.Size = New System.Drawing.Size(138, 23)
        Me.btnInstalliTunes.TabIndex = 5
        Me.btnInstalliTunes.tbAdriftIconWhenHover = False
        Me.btnInstalliTunes.tbAutoSize = False
        Me.btnInstalliTunes.tbAutoSizeEx = False
        Me.btnInstalliTunes.tbBackgroundImage = Nothing
        Me.btnInstalliTunes.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnInstalliTunes.tbBadgeNumber = 0
        Me.btnInstalliTunes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstalliTunes.tbEndEllipsis = False
        Me.btnInstalliTunes.tbIconHoldPlace = True
        Me.btnInstalliTunes.tbIconImage = Nothing
        Me.btnInstalliTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstalliTunes.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnInstalliTunes.tbIconMore = False
        Me.btnInstalliTunes.tbIconMouseDown = Nothing
        Me.btnInstalliTunes.tbIconMouseHover = Nothing
        Me.btnInstalliTunes.tbIconMouseLeave = Nothing
        Me.btnInstalliTunes.tbIconPlaceText = 2
        Me.btnInstalliTunes.tbIconReadOnly = Nothing
        Me.btnInstalliTunes.tbImageMouseDown = Nothing
        Me.btnInstalliTunes.tbImageMouseHover = Nothing
        Me.btnInstalliTunes.tbImageMouseLeave = Nothing
        Me.btnInstalliTunes.tbReadOnly = False
        Me.btnInstalliTunes.tbShadow = False
        Me.btnInstalliTunes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnInstalliTunes.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnInstalliTunes.tbShowNew = False
        Me.btnInstalliTunes.tbShowToolTipOnButton = False
        Me.btnInstalliTunes.tbSplit = Nothing
        Me.btnInstalliTunes.tbText = Nothing
        Me.btnInstalliTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstalliTunes.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnInstalliTunes.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnInstalliTunes.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnInstalliTunes.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnInstalliTunes.tbTextMouseDownPlace = 0
        Me.btnInstalliTunes.tbToolTip = ""
        Me.btnInstalliTunes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstalliTunes.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnInstalliTunes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picRefresh
        '
        Me.picRefresh.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picRefresh.BackColor = System.Drawing.Color.Transparent
        Me.picRefresh.BackgroundImage = My.Resources.step_restart
        Me.picRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picRefresh.Location = New System.Drawing.Point(36, 42)
        Me.picRefresh.Name = "picRefresh"
        Me.picRefresh.Size = New System.Drawing.Size(78, 78)
        Me.picRefresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picRefresh.TabIndex = 4
        Me.picRefresh.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(4, 152)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(138, 23)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = False
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.OneImage
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbEndEllipsis = False
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Nothing
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneImage
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Nothing
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbIconReadOnly = Nothing
        Me.btnRefresh.tbImageMouseDown = Nothing
        Me.btnRefresh.tbImageMouseHover = Nothing
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbReadOnly = False
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRefresh.tbShowNew = False
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = Nothing
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnRefresh.tbTextMouseDownPlace = 2
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblProgress.Location = New System.Drawing.Point(80, 413)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(191, 16)
        Me.lblProgress.TabIndex = 22
        Me.lblProgress.tbAdriftWhenHover = False
        Me.lblProgress.tbAutoEllipsis = False
        Me.lblProgress.tbAutoSize = False
        Me.lblProgress.tbHideImage = False
        Me.lblProgress.tbIconImage = Nothing
        Me.lblProgress.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgress.tbIconPlaceText = 5
        Me.lblProgress.tbShadow = False
        Me.lblProgress.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblProgress.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblProgress.tbShowScrolling = False
        Me.lblProgress.Text = ""
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgress.Visible = False
        '
        'barProgress
        '
        Me.barProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.barProgress.BackColor = System.Drawing.Color.Transparent
        Me.barProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.barProgress.Location = New System.Drawing.Point(14, 158)
        Me.barProgress.Name = "barProgress"
        Me.barProgress.Size = New System.Drawing.Size(120, 10)
        Me.barProgress.TabIndex = 26
        Me.barProgress.tbBackgroundImage = CType(resources.GetObject("barProgress.tbBackgroundImage"), System.Drawing.Image)
        Me.barProgress.tbCanDragValue = False
        Me.barProgress.tbDirection = Welmero.Components.tbControlBar.tbBarDirection.RightToLeft
        Me.barProgress.tbDotImage = CType(resources.GetObject("barProgress.tbDotImage"), System.Drawing.Image)
        Me.barProgress.tbDotImageState = Welmero.Components.ImageState.FourImageOrientation_m_m
        Me.barProgress.tbDotMouseDown = Nothing
        Me.barProgress.tbDotMouseHover = Nothing
        Me.barProgress.tbDotMouseLeave = Nothing
        Me.barProgress.tbDownloadImage = My.Resources.app_progress_background
        Me.barProgress.tbDownMax = 100
        Me.barProgress.tbDownMin = 0
        Me.barProgress.tbDownValue = 0
        Me.barProgress.tbIsWaiting = False
        Me.barProgress.tbPlayImage = My.Resources.app_progress_value
        Me.barProgress.tbPlayMax = 100
        Me.barProgress.tbPlayMin = 0
        Me.barProgress.tbPlayValue = 50
        Me.barProgress.tbShowDot = False
        Me.barProgress.tbShowText = True
        Me.barProgress.tbSplit = Nothing
        Me.barProgress.Text = ""
        Me.barProgress.Visible = False
        '
        'step1
        '
        Me.step1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.step1.Controls.Add(Me.picDowniTunes)
        Me.step1.Controls.Add(Me.barProgress)
        Me.step1.Controls.Add(Me.btnDowniTunes)
        Me.step1.Location = New System.Drawing.Point(78, 217)
        Me.step1.Name = "step1"
        Me.step1.Size = New System.Drawing.Size(157, 189)
        Me.step1.StepCompleted = False
        Me.step1.StepNumber = 1
        Me.step1.StepSelected = True
        Me.step1.TabIndex = 27
        Me.step1.Text = ""
        '
        'step2
        '
        Me.step2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.step2.Controls.Add(Me.picInstalliTunes)
        Me.step2.Controls.Add(Me.btnInstalliTunes)
        Me.step2.Location = New System.Drawing.Point(287, 217)
        Me.step2.Name = "step2"
        Me.step2.Size = New System.Drawing.Size(157, 189)
        Me.step2.StepCompleted = False
        Me.step2.StepNumber = 2
        Me.step2.StepSelected = False
        Me.step2.TabIndex = 28
        '
        'step3
        '
        Me.step3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.step3.Controls.Add(Me.picRefresh)
        Me.step3.Controls.Add(Me.btnRefresh)
        Me.step3.Location = New System.Drawing.Point(496, 217)
        Me.step3.Name = "step3"
        Me.step3.Size = New System.Drawing.Size(157, 189)
        Me.step3.StepCompleted = False
        Me.step3.StepNumber = 3
        Me.step3.StepSelected = False
        Me.step3.TabIndex = 28
        '
        'tmrCheck
        '
        Me.tmrCheck.Interval = 500
        '
        'frmiTunes
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(716, 570)
        Me.Controls.Add(Me.btnSplit)
        Me.Controls.Add(Me.step1)
        Me.Controls.Add(Me.lblFollow)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.step3)
        Me.Controls.Add(Me.step2)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmiTunes"
        Me.Controls.SetChildIndex(Me.lblTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDescription, 0)
        Me.Controls.SetChildIndex(Me.step2, 0)
        Me.Controls.SetChildIndex(Me.step3, 0)
        Me.Controls.SetChildIndex(Me.lblProgress, 0)
        Me.Controls.SetChildIndex(Me.lblFollow, 0)
        Me.Controls.SetChildIndex(Me.step1, 0)
        Me.Controls.SetChildIndex(Me.btnSplit, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        CType(Me.picDowniTunes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInstalliTunes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.step1.ResumeLayout(False)
        Me.step2.ResumeLayout(False)
        Me.step3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Welmero.Components.tbLabel
    Friend WithEvents lblDescription As Welmero.Components.tbLabel
    Friend WithEvents lblFollow As Welmero.Components.tbLabel
    Friend WithEvents btnSplit As Welmero.Components.tbButton
    Friend WithEvents picDowniTunes As System.Windows.Forms.PictureBox
    Friend WithEvents btnDowniTunes As Welmero.Components.tbButton
    Friend WithEvents picInstalliTunes As System.Windows.Forms.PictureBox
    Friend WithEvents btnInstalliTunes As Welmero.Components.tbButton
    Friend WithEvents picRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents lblProgress As Welmero.Components.tbLabel
    Friend WithEvents barProgress As Welmero.Components.tbControlBar
    Friend WithEvents step1 As quameVik.tbStepView
    Friend WithEvents step2 As quameVik.tbStepView
    Friend WithEvents step3 As quameVik.tbStepView
    Friend WithEvents tmrCheck As System.Windows.Forms.Timer
End Class
End Namespace
