Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm

#Region " Windows 窗体设计器生成的代码 "

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlContainer = New Panel()
        Me.btnRefresh = New tbButton()
        Me.main_Timer = New Timer(Me.components)
        Me.pnlInfo = New Panel()
        Me.pbIcon = New PictureBox()
        Me.btnBack = New tbButton()
        Me.lblSoftInfo = New Label()
        Me.menuDownload = New ContextMenuStrip(Me.components)
        Me.pnlTop = New Panel()
        Me.btnUpdateBatch = New tbButton()
        Me.lblInfo = New tbLabel()
        Me.pnlInfo.SuspendLayout()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.pnlContainer.BackColor = Color.White
        Me.pnlContainer.Location = New Point(0, 27)
        Me.pnlContainer.Margin = New Padding(0)
        Me.pnlContainer.Name = ""
        Me.pnlContainer.Size = New Size(810, 583)
        Me.pnlContainer.TabIndex = 24
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New Point(12, 2)
        Me.btnRefresh.Name = ""
        Me.btnRefresh.Padding = New Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New Size(83, 23)
        Me.btnRefresh.TabIndex = 26
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = ImageState.OneState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = My.Resources.button_refresh
        Me.btnRefresh.tbIconImageAlign = ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = ImageState.OneState
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Nothing
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnRefresh.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = Color.FromArgb(50, 131, 156)
        Me.btnRefresh.tbShadowOffset = New Point(0, -1)
        Me.btnRefresh.tbShowDot = False
        Me.btnRefresh.tbSplit = ""
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = ContentAlignment.MiddleLeft
        Me.btnRefresh.tbTextColor = Color.Black
        Me.btnRefresh.tbTextColorDisable = SystemColors.ControlText
        Me.btnRefresh.tbTextColorDown = SystemColors.ControlText
        Me.btnRefresh.tbTextColorHover = SystemColors.ControlText
        Me.btnRefresh.tbTextEnable = False
        Me.btnRefresh.tbTextFont = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = Color.FromArgb(122, 117, 117)
        Me.btnRefresh.tbToolTipFont = New Font("", 9.0!)
        '
        'main_Timer
        '
        Me.main_Timer.Interval = 5000
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = Color.Transparent
        Me.pnlInfo.Controls.Add(Me.pbIcon)
        Me.pnlInfo.Controls.Add(Me.btnBack)
        Me.pnlInfo.Controls.Add(Me.lblSoftInfo)
        Me.pnlInfo.Location = New Point(236, 1)
        Me.pnlInfo.Name = ""
        Me.pnlInfo.Size = New Size(452, 25)
        Me.pnlInfo.TabIndex = 35
        '
        'pbIcon
        '
        Me.pbIcon.Location = New Point(64, 2)
        Me.pbIcon.Name = ""
        Me.pbIcon.Size = New Size(21, 21)
        Me.pbIcon.TabIndex = 32
        Me.pbIcon.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = Color.Transparent
        Me.btnBack.BindingForm = Nothing
        Me.btnBack.Font = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnBack.Location = New Point(3, 5)
        Me.btnBack.Name = ""
        Me.btnBack.Padding = New Padding(5, 2, 5, 2)
        Me.btnBack.Selectable = True
        Me.btnBack.Size = New Size(48, 17)
        Me.btnBack.TabIndex = 34
        Me.btnBack.tbAdriftIconWhenHover = False
        Me.btnBack.tbAutoSize = False
        Me.btnBack.tbAutoSizeEx = False
        Me.btnBack.tbBackgroundImage = My.Resources.back_fourstate
        Me.btnBack.tbBackgroundImageState = ImageState.FourState
        Me.btnBack.tbBadgeNumber = 0
        Me.btnBack.tbBadgeNumberOffset = New Point(0, 0)
        Me.btnBack.tbIconHoldPlace = True
        Me.btnBack.tbIconImage = Nothing
        Me.btnBack.tbIconImageAlign = ContentAlignment.MiddleLeft
        Me.btnBack.tbIconImageState = ImageState.OneState
        Me.btnBack.tbIconMore = False
        Me.btnBack.tbIconMouseDown = Nothing
        Me.btnBack.tbIconMouseHover = Nothing
        Me.btnBack.tbIconMouseLeave = Nothing
        Me.btnBack.tbIconPlaceText = 2
        Me.btnBack.tbImageDisabled = Nothing
        Me.btnBack.tbImageMouseDown = Nothing
        Me.btnBack.tbImageMouseHover = Nothing
        Me.btnBack.tbImageMouseLeave = Nothing
        Me.btnBack.tbShadow = False
        Me.btnBack.tbShadowColor = Color.FromArgb(218, 143, 32)
        Me.btnBack.tbShadowOffset = New Point(0, -1)
        Me.btnBack.tbShowDot = False
        Me.btnBack.tbSplit = ""
        Me.btnBack.tbText = ""
        Me.btnBack.tbTextAlign = ContentAlignment.MiddleRight
        Me.btnBack.tbTextColor = Color.Black
        Me.btnBack.tbTextColorDisable = Color.Black
        Me.btnBack.tbTextColorDown = Color.Black
        Me.btnBack.tbTextColorHover = Color.Black
        Me.btnBack.tbTextEnable = False
        Me.btnBack.tbTextFont = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnBack.tbToolTip = ""
        Me.btnBack.tbToolTipColor = Color.FromArgb(122, 117, 117)
        Me.btnBack.tbToolTipFont = New Font("", 9.0!)
        Me.btnBack.Visible = False
        '
        'lblSoftInfo
        '
        Me.lblSoftInfo.BackColor = Color.Transparent
        Me.lblSoftInfo.ForeColor = Color.Black
        Me.lblSoftInfo.Location = New Point(94, 2)
        Me.lblSoftInfo.Margin = New Padding(0)
        Me.lblSoftInfo.Name = ""
        Me.lblSoftInfo.Size = New Size(341, 21)
        Me.lblSoftInfo.TabIndex = 31
        Me.lblSoftInfo.Text = ""
        Me.lblSoftInfo.TextAlign = ContentAlignment.MiddleLeft
        '
        'menuDownload
        '
        Me.menuDownload.Name = ""
        Me.menuDownload.Size = New Size(61, 4)
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.pnlTop.BackColor = Color.Transparent
        Me.pnlTop.Controls.Add(Me.btnUpdateBatch)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.pnlInfo)
        Me.pnlTop.Location = New Point(0, 0)
        Me.pnlTop.Margin = New Padding(0)
        Me.pnlTop.Name = ""
        Me.pnlTop.Size = New Size(810, 27)
        Me.pnlTop.TabIndex = 0
        '
        'btnUpdateBatch
        '
        Me.btnUpdateBatch.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.btnUpdateBatch.BackColor = Color.Transparent
        Me.btnUpdateBatch.BindingForm = Nothing
        Me.btnUpdateBatch.Font = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnUpdateBatch.Location = New Point(722, 2)
        Me.btnUpdateBatch.Name = ""
        Me.btnUpdateBatch.Padding = New Padding(5, 2, 5, 2)
        Me.btnUpdateBatch.Selectable = True
        Me.btnUpdateBatch.Size = New Size(83, 23)
        Me.btnUpdateBatch.TabIndex = 36
        Me.btnUpdateBatch.tbAdriftIconWhenHover = False
        Me.btnUpdateBatch.tbAutoSize = False
        Me.btnUpdateBatch.tbAutoSizeEx = True
        Me.btnUpdateBatch.tbBackgroundImage = Nothing
        Me.btnUpdateBatch.tbBackgroundImageState = ImageState.OneState
        Me.btnUpdateBatch.tbBadgeNumber = 0
        Me.btnUpdateBatch.tbBadgeNumberOffset = New Point(0, 0)
        Me.btnUpdateBatch.tbIconHoldPlace = True
        Me.btnUpdateBatch.tbIconImage = My.Resources.btn_update_all
        Me.btnUpdateBatch.tbIconImageAlign = ContentAlignment.MiddleLeft
        Me.btnUpdateBatch.tbIconImageState = ImageState.OneState
        Me.btnUpdateBatch.tbIconMore = False
        Me.btnUpdateBatch.tbIconMouseDown = Nothing
        Me.btnUpdateBatch.tbIconMouseHover = Nothing
        Me.btnUpdateBatch.tbIconMouseLeave = Nothing
        Me.btnUpdateBatch.tbIconPlaceText = 2
        Me.btnUpdateBatch.tbImageDisabled = Nothing
        Me.btnUpdateBatch.tbImageMouseDown = My.Resources.button_mousedown
        Me.btnUpdateBatch.tbImageMouseHover = My.Resources.button_mousemove
        Me.btnUpdateBatch.tbImageMouseLeave = Nothing
        Me.btnUpdateBatch.tbShadow = False
        Me.btnUpdateBatch.tbShadowColor = Color.FromArgb(50, 131, 156)
        Me.btnUpdateBatch.tbShadowOffset = New Point(0, -1)
        Me.btnUpdateBatch.tbShowDot = False
        Me.btnUpdateBatch.tbSplit = ""
        Me.btnUpdateBatch.tbText = ""
        Me.btnUpdateBatch.tbTextAlign = ContentAlignment.MiddleLeft
        Me.btnUpdateBatch.tbTextColor = Color.Black
        Me.btnUpdateBatch.tbTextColorDisable = SystemColors.ControlText
        Me.btnUpdateBatch.tbTextColorDown = SystemColors.ControlText
        Me.btnUpdateBatch.tbTextColorHover = SystemColors.ControlText
        Me.btnUpdateBatch.tbTextEnable = False
        Me.btnUpdateBatch.tbTextFont = New Font("", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
        Me.btnUpdateBatch.tbToolTip = ""
        Me.btnUpdateBatch.tbToolTipColor = Color.FromArgb(122, 117, 117)
        Me.btnUpdateBatch.tbToolTipFont = New Font("", 9.0!)
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.lblInfo.BackColor = Color.Transparent
        Me.lblInfo.ForeColor = Color.DimGray
        Me.lblInfo.Location = New Point(1, 610)
        Me.lblInfo.Margin = New Padding(0)
        Me.lblInfo.Name = ""
        Me.lblInfo.Padding = New Padding(5, 0, 0, 0)
        Me.lblInfo.Size = New Size(809, 20)
        Me.lblInfo.TabIndex = 25
        Me.lblInfo.tbAdriftWhenHover = False
        Me.lblInfo.tbAutoEllipsis = False
        Me.lblInfo.tbAutoSize = False
        Me.lblInfo.tbHideImage = False
        Me.lblInfo.tbIconImage = My.Resources.info_16
        Me.lblInfo.tbIconImageAlign = ContentAlignment.MiddleLeft
        Me.lblInfo.tbIconPlaceText = 5
        Me.lblInfo.tbShadow = True
        Me.lblInfo.tbShadowColor = Color.White
        Me.lblInfo.tbShadowOffset = New Point(0, 1)
        Me.lblInfo.tbShowScrolling = False
        Me.lblInfo.TextAlign = ContentAlignment.MiddleLeft
        '
        'iPhoneUpdateForm
        '
        Me.AutoScaleMode = AutoScaleMode.None
        Me.BackColor = Color.White
        Me.ClientSize = New Size(810, 630)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.MinimumSize = New Size(6, 30)
        Me.Name = ""
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = My.Resources.form_bg_sub
        Me.tbGuiWatermark = Nothing
        Me.tbSplit = ""
        Me.Text = ""
        Me.pnlInfo.ResumeLayout(False)
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
