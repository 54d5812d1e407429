Namespace Welmero.AppUnion
Partial Class LocalSoftUpdateForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.btnBack = New Welmero.Components.tbButton()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.lblSoftInfo = New System.Windows.Forms.Label()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.menuDownload = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AaaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AafdfdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FdfdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnUpdateBatch = New Welmero.Components.tbButton()
        Me.pnlInfo.SuspendLayout()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuDownload.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Location = New System.Drawing.Point(0, 27)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(810, 603)
        Me.pnlContainer.TabIndex = 24
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.BindingForm = Nothing
        Me.btnBack.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBack.Location = New System.Drawing.Point(3, 5)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBack.Selectable = True
        Me.btnBack.Size = New System.Drawing.Size(48, 17)
        Me.btnBack.TabIndex = 28
        Me.btnBack.TabStop = False
        Me.btnBack.tbAdriftIconWhenHover = False
        Me.btnBack.tbAutoSize = False
        Me.btnBack.tbAutoSizeEx = False
        Me.btnBack.tbBackgroundImage = My.Resources.Resources.back_fourstate
        Me.btnBack.tbBackgroundImageState = Welmero.Components.ImageState.ImageState_4_Status
        Me.btnBack.tbBadgeNumber = 0
        Me.btnBack.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBack.tbIconHoldPlace = True
        Me.btnBack.tbIconImage = Nothing
        Me.btnBack.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBack.tbIconImageState = Welmero.Components.ImageState.ImageStateMouseProof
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
        Me.btnBack.tbShadowColor = System.Drawing.Color.Empty
        Me.btnBack.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnBack.tbShowToolTipOnButton = False
        Me.btnBack.tbSplit = Nothing
        Me.btnBack.tbText = "返回"
        Me.btnBack.tbTextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBack.tbTextColor = System.Drawing.Color.Black
        Me.btnBack.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBack.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBack.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBack.tbTextEnable = False
        Me.btnBack.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBack.tbToolTip = ""
        Me.btnBack.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBack.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlInfo.Controls.Add(Me.btnBack)
        Me.pnlInfo.Controls.Add(Me.pbIcon)
        Me.pnlInfo.Controls.Add(Me.lblSoftInfo)
        Me.pnlInfo.Location = New System.Drawing.Point(95, 1)
        Me.pnlInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(552, 25)
        Me.pnlInfo.TabIndex = 36
        '
        'pbIcon
        '
        Me.pbIcon.BackColor = System.Drawing.Color.Transparent
        Me.pbIcon.Location = New System.Drawing.Point(61, 1)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(21, 21)
        Me.pbIcon.TabIndex = 32
        Me.pbIcon.TabStop = False
        '
        'lblSoftInfo
        '
        Me.lblSoftInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblSoftInfo.ForeColor = System.Drawing.Color.Black
        Me.lblSoftInfo.Location = New System.Drawing.Point(91, 1)
        Me.lblSoftInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSoftInfo.Name = "lblSoftInfo"
        Me.lblSoftInfo.Size = New System.Drawing.Size(401, 21)
        Me.lblSoftInfo.TabIndex = 31
        Me.lblSoftInfo.Text = "您刚刚更新了"
        Me.lblSoftInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(12, 2)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(83, 23)
        Me.btnRefresh.TabIndex = 37
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.ImageStateMouseProof
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.ImageStateMouseProof
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = My.Resources.Resources.button_refresh
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = My.Resources.Resources.button_refresh
        Me.btnRefresh.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = Nothing
        Me.btnRefresh.tbText = "Hello"
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.tbTextColorDisable = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.tbTextColorDown = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.tbTextColorHover = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.tbTextEnable = False
        Me.btnRefresh.tbTextFont = New System.Drawing.Font("MS Shell Dlg 2", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'menuDownload
        '
        Me.menuDownload.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AaaToolStripMenuItem, Me.FdfdToolStripMenuItem})
        Me.menuDownload.Name = "menuDownload"
        Me.menuDownload.Size = New System.Drawing.Size(95, 48)
        '
        'AaaToolStripMenuItem
        '
        Me.AaaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AafdfdToolStripMenuItem})
        Me.AaaToolStripMenuItem.Name = "AaaToolStripMenuItem"
        Me.AaaToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.AaaToolStripMenuItem.Text = "全部"
        '
        'AafdfdToolStripMenuItem
        '
        Me.AafdfdToolStripMenuItem.Name = "AafdfdToolStripMenuItem"
        Me.AafdfdToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.AafdfdToolStripMenuItem.Text = "全部"
        '
        'FdfdToolStripMenuItem
        '
        Me.FdfdToolStripMenuItem.Name = "FdfdToolStripMenuItem"
        Me.FdfdToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.FdfdToolStripMenuItem.Text = "全部"
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.btnUpdateBatch)
        Me.pnlTop.Controls.Add(Me.pnlInfo)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(808, 27)
        Me.pnlTop.TabIndex = 36
        '
        'btnUpdateBatch
        '
        Me.btnUpdateBatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateBatch.BackColor = System.Drawing.Color.Transparent
        Me.btnUpdateBatch.BindingForm = Nothing
        Me.btnUpdateBatch.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUpdateBatch.Location = New System.Drawing.Point(718, 2)
        Me.btnUpdateBatch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUpdateBatch.Name = "btnUpdateBatch"
        Me.btnUpdateBatch.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnUpdateBatch.Selectable = True
        Me.btnUpdateBatch.Size = New System.Drawing.Size(83, 23)
        Me.btnUpdateBatch.TabIndex = 38
        Me.btnUpdateBatch.TabStop = False
        Me.btnUpdateBatch.tbAutoSize = False
        Me.btnUpdateBatch.tbAutoSizeEx = True
        Me.btnUpdateBatch.tbBackgroundImage = Nothing
        Me.btnUpdateBatch.tbBackgroundImageState = Welmero.Components.ImageState.ImageStateMouseProof
        Me.btnUpdateBatch.tbBadgeNumber = 0
        Me.btnUpdateBatch.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUpdateBatch.tbIconHoldPlace = True
        Me.btnUpdateBatch.tbIconImage = My.Resources.Resources.btn_update_all
        Me.btnUpdateBatch.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateBatch.tbIconImageState = Welmero.Components.ImageState.ImageStateMouseProof
        Me.btnUpdateBatch.tbIconMore = False
        Me.btnUpdateBatch.tbIconMouseDown = Nothing
        Me.btnUpdateBatch.tbIconMouseHover = Nothing
        Me.btnUpdateBatch.tbIconMouseLeave = Nothing
        Me.btnUpdateBatch.tbIconPlaceText = 2
        Me.btnUpdateBatch.tbImageDisabled = Nothing
        Me.btnUpdateBatch.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnUpdateBatch.tbImageMouseHover = My.Resources.Resources.button_mousehover
        Me.btnUpdateBatch.tbImageMouseLeave = Nothing
        Me.btnUpdateBatch.tbShadow = False
        Me.btnUpdateBatch.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnUpdateBatch.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnUpdateBatch.tbShowToolTipOnButton = False
        Me.btnUpdateBatch.tbSplit = Nothing
        Me.btnUpdateBatch.tbText = Nothing
        Me.btnUpdateBatch.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateBatch.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdateBatch.tbTextColorDisable = System.Drawing.SystemColors.ControlText
        Me.btnUpdateBatch.tbTextColorDown = System.Drawing.SystemColors.ControlText
        Me.btnUpdateBatch.tbTextColorHover = System.Drawing.SystemColors.ControlText
        Me.btnUpdateBatch.tbTextEnable = False
        Me.btnUpdateBatch.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUpdateBatch.tbToolTip = ""
        Me.btnUpdateBatch.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnUpdateBatch.tbToolTipFont = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        '
        'LocalSoftUpdateForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "LocalSoftUpdateForm"
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbGuiWatermark = Nothing
        Me.tbSplit = Nothing
        Me.tbTitleForeColor = System.Drawing.Color.Black
        Me.Text = "LocalSoftUpdateForm"
        Me.pnlInfo.ResumeLayout(False)
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuDownload.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnUpdateBatch As Components.tbButton
    Friend WithEvents menuDownload As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AaaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AafdfdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FdfdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents btnRefresh As Components.tbButton
End Class
End Namespace
