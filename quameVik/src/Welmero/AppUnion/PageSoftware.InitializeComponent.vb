Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class PageSoftware
    Inherits tbBaseGuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageSoftware))
        Me.txtSearch = New Welmero.Components.tbSearch
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.btnIntroduce = New Welmero.Components.tbRadioButton
        Me.btnNotice = New Welmero.Components.tbRadioButton
        Me.lblRequirements = New System.Windows.Forms.Label
        Me.btnInstallTo = New Welmero.Components.tbButton
        Me.btnOpen = New Welmero.Components.tbButton
        Me.btnDelete = New Welmero.Components.tbButton
        Me.btnViewOniTunes = New Welmero.Components.tbButton
        Me.menuSoftware = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemGetIdentifier = New System.Windows.Forms.ToolStripMenuItem
        Me.menuItemShareApp = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlBottom = New Welmero.Components.tbPanel
        Me.menuInstall = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnClearEmptyRecord = New Welmero.Components.tbButton
        Me.pnlMain.SuspendLayout()
        Me.menuSoftware.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.ForeColor = System.Drawing.Color.White
        Me.txtSearch.Location = New System.Drawing.Point(527, -1)
        Me.txtSearch.MinimumSize = New System.Drawing.Size(60, 30)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = ""
        Me.txtSearch.ShowClear = True
        Me.txtSearch.Size = New System.Drawing.Size(229, 30)
        Me.txtSearch.TabIndex = 0
        Me.txtSearch.TabStop = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.btnIntroduce)
        Me.pnlMain.Controls.Add(Me.btnNotice)
        Me.pnlMain.Location = New System.Drawing.Point(0, 27)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(758, 456)
        Me.pnlMain.TabIndex = 16
        '
        'btnIntroduce
        '
        Me.btnIntroduce.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnIntroduce.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnIntroduce.BackColor = System.Drawing.Color.Transparent
        Me.btnIntroduce.ForeColor = System.Drawing.Color.White
        Me.btnIntroduce.ForeColorChecked = System.Drawing.Color.Black
        Me.btnIntroduce.Location = New System.Drawing.Point(209, 166)
        Me.btnIntroduce.Name = "btnIntroduce"
        Me.btnIntroduce.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.btnIntroduce.Size = New System.Drawing.Size(160, 66)
        Me.btnIntroduce.TabIndex = 25
        Me.btnIntroduce.tbAutoSize = False
        Me.btnIntroduce.tbBadgeNumber = 0
        Me.btnIntroduce.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIntroduce.tbIconImage = My.Resources.Resources.icon_introduce
        Me.btnIntroduce.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIntroduce.tbImageCheckedMouseDown = My.Resources.Resources.btn_tab_bg
        Me.btnIntroduce.tbImageCheckedMouseHover = Nothing
        Me.btnIntroduce.tbImageCheckedMouseLeave = Nothing
        Me.btnIntroduce.tbImageCheckedThreeState = Nothing
        Me.btnIntroduce.tbImageMouseDown = Nothing
        Me.btnIntroduce.tbImageMouseHover = Nothing
        Me.btnIntroduce.tbImageMouseLeave = My.Resources.Resources.btn_tab_bg
        Me.btnIntroduce.tbImageUnCheckedMouseHover = My.Resources.Resources.btn_tab_bg_hover
        Me.btnIntroduce.tbImageUnCheckedMouseLeave = Nothing
        Me.btnIntroduce.tbShadow = True
        Me.btnIntroduce.tbShadowColor = System.Drawing.Color.White
        Me.btnIntroduce.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnIntroduce.tbSpace = 7
        Me.btnIntroduce.tbSplit = ""
        Me.btnIntroduce.tbToolTip = ""
        Me.btnIntroduce.Text = ""
        Me.btnIntroduce.UseVisualStyleBackColor = False
        Me.btnIntroduce.Visible = False
        '
        'btnNotice
        '
        Me.btnNotice.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNotice.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnNotice.BackColor = System.Drawing.Color.Transparent
        Me.btnNotice.ForeColor = System.Drawing.Color.White
        Me.btnNotice.ForeColorChecked = System.Drawing.Color.White
        Me.btnNotice.Location = New System.Drawing.Point(375, 166)
        Me.btnNotice.Name = "btnNotice"
        Me.btnNotice.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.btnNotice.Size = New System.Drawing.Size(160, 66)
        Me.btnNotice.TabIndex = 26
        Me.btnNotice.tbAutoSize = False
        Me.btnNotice.tbBadgeNumber = 0
        Me.btnNotice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNotice.tbIconImage = My.Resources.Resources.icon_notice
        Me.btnNotice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNotice.tbImageCheckedMouseDown = My.Resources.Resources.btn_tab_bg
        Me.btnNotice.tbImageCheckedMouseHover = Nothing
        Me.btnNotice.tbImageCheckedMouseLeave = Nothing
        Me.btnNotice.tbImageCheckedThreeState = Nothing
        Me.btnNotice.tbImageMouseDown = Nothing
        Me.btnNotice.tbImageMouseHover = Nothing
        Me.btnNotice.tbImageMouseLeave = My.Resources.Resources.btn_tab_bg
        Me.btnNotice.tbImageUnCheckedMouseHover = My.Resources.Resources.btn_tab_bg_hover
        Me.btnNotice.tbImageUnCheckedMouseLeave = Nothing
        Me.btnNotice.tbShadow = True
        Me.btnNotice.tbShadowColor = System.Drawing.Color.White
        Me.btnNotice.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnNotice.tbSpace = 10
        Me.btnNotice.tbSplit = ""
        Me.btnNotice.tbToolTip = ""
        Me.btnNotice.Text = ""
        Me.btnNotice.UseVisualStyleBackColor = False
        Me.btnNotice.Visible = False
        '
        'lblRequirements
        '
        Me.lblRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequirements.AutoEllipsis = True
        Me.lblRequirements.BackColor = System.Drawing.Color.Transparent
        Me.lblRequirements.ForeColor = System.Drawing.Color.Black
        Me.lblRequirements.Location = New System.Drawing.Point(10, 20)
        Me.lblRequirements.Name = "lblRequirements"
        Me.lblRequirements.Size = New System.Drawing.Size(739, 64)
        Me.lblRequirements.TabIndex = 0
        Me.lblRequirements.Text = ""
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(114, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(63, 23)
        Me.btnDelete.TabIndex = 24
        Me.btnDelete.TabStop = False
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = False
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbEndEllipsis = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.f_del
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = My.Resources.Resources.f_del
        Me.btnDelete.tbIconPlaceText = 5
        Me.btnDelete.tbIconThreeState = Nothing
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbMouseImageFourState = Nothing
        Me.btnDelete.tbMouseImageThreeState = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = ""
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.White
        Me.btnDelete.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BindingForm = Nothing
        Me.btnOpen.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.Location = New System.Drawing.Point(8, 2)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOpen.Selectable = True
        Me.btnOpen.Size = New System.Drawing.Size(100, 23)
        Me.btnOpen.TabIndex = 23
        Me.btnOpen.TabStop = False
        Me.btnOpen.tbAdriftIconWhenHover = False
        Me.btnOpen.tbAutoSize = False
        Me.btnOpen.tbAutoSizeEx = False
        Me.btnOpen.tbBadgeNumber = 0
        Me.btnOpen.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpen.tbEndEllipsis = True
        Me.btnOpen.tbIconImage = My.Resources.Resources.f_open
        Me.btnOpen.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbIconMore = False
        Me.btnOpen.tbIconMouseDown = Nothing
        Me.btnOpen.tbIconMouseHover = Nothing
        Me.btnOpen.tbIconMouseLeave = My.Resources.Resources.f_open
        Me.btnOpen.tbIconPlaceText = 5
        Me.btnOpen.tbIconThreeState = Nothing
        Me.btnOpen.tbImageDisabled = Nothing
        Me.btnOpen.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseLeave = Nothing
        Me.btnOpen.tbMouseImageFourState = Nothing
        Me.btnOpen.tbMouseImageThreeState = Nothing
        Me.btnOpen.tbShadow = False
        Me.btnOpen.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpen.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpen.tbShowToolTipOnButton = False
        Me.btnOpen.tbSplit = "left"
        Me.btnOpen.tbText = "打开"
        Me.btnOpen.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbTextColor = System.Drawing.Color.Black
        Me.btnOpen.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.tbToolTip = ""
        Me.btnOpen.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpen.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnInstallTo
        '
        Me.btnInstallTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstallTo.BackColor = System.Drawing.Color.Transparent
        Me.btnInstallTo.BindingForm = Nothing
        Me.btnInstallTo.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallTo.Location = New System.Drawing.Point(533, 57)
        Me.btnInstallTo.Name = "btnInstallTo"
        Me.btnInstallTo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstallTo.Selectable = True
        Me.btnInstallTo.Size = New System.Drawing.Size(90, 25)
        Me.btnInstallTo.TabIndex = 26
        Me.btnInstallTo.TabStop = False
        Me.btnInstallTo.tbAdriftIconWhenHover = False
        Me.btnInstallTo.tbAutoSize = False
        Me.btnInstallTo.tbAutoSizeEx = False
        Me.btnInstallTo.tbBadgeNumber = 0
        Me.btnInstallTo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstallTo.tbIconHoldPlace = True
        Me.btnInstallTo.tbIconImage = Nothing
        Me.btnInstallTo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstallTo.tbIconMore = False
        Me.btnInstallTo.tbIconMouseDown = Nothing
        Me.btnInstallTo.tbIconMouseHover = Nothing
        Me.btnInstallTo.tbIconMouseLeave = Nothing
        Me.btnInstallTo.tbIconPlaceText = 5
        Me.btnInstallTo.tbIconThreeState = Nothing
        Me.btnInstallTo.tbImageDisabled = CType(resources.GetObject("btnInstallTo.tbImageDisabled"), System.Drawing.Image)
        Me.btnInstallTo.tbImageMouseDown = CType(resources.GetObject("btnInstallTo.tbImageMouseDown"), System.Drawing.Image)
        Me.btnInstallTo.tbImageMouseHover = CType(resources.GetObject("btnInstallTo.tbImageMouseHover"), System.Drawing.Image)
        Me.btnInstallTo.tbImageMouseLeave = CType(resources.GetObject("btnInstallTo.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnInstallTo.tbMouseImageFourState = My.Resources.Resources.btn_4_white
        Me.btnInstallTo.tbMouseImageThreeState = Nothing
        Me.btnInstallTo.tbShadow = True
        Me.btnInstallTo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnInstallTo.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnInstallTo.tbShowToolTipOnButton = False
        Me.btnInstallTo.tbSplit = "left"
        Me.btnInstallTo.tbText = "一键安装"
        Me.btnInstallTo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstallTo.tbTextColor = System.Drawing.Color.Black
        Me.btnInstallTo.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstallTo.tbToolTip = ""
        Me.btnInstallTo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstallTo.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnViewOniTunes
        '
        Me.btnViewOniTunes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewOniTunes.BackColor = System.Drawing.Color.Transparent
        Me.btnViewOniTunes.BindingForm = Nothing
        Me.btnViewOniTunes.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnViewOniTunes.Location = New System.Drawing.Point(629, 57)
        Me.btnViewOniTunes.Name = "btnViewOniTunes"
        Me.btnViewOniTunes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnViewOniTunes.Selectable = True
        Me.btnViewOniTunes.Size = New System.Drawing.Size(119, 25)
        Me.btnViewOniTunes.TabIndex = 25
        Me.btnViewOniTunes.TabStop = False
        Me.btnViewOniTunes.tbAdriftIconWhenHover = False
        Me.btnViewOniTunes.tbAutoSize = False
        Me.btnViewOniTunes.tbAutoSizeEx = False
        Me.btnViewOniTunes.tbBadgeNumber = 0
        Me.btnViewOniTunes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnViewOniTunes.tbEndEllipsis = True
        Me.btnViewOniTunes.tbIconImage = Nothing
        Me.btnViewOniTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewOniTunes.tbIconMore = False
        Me.btnViewOniTunes.tbIconMouseDown = Nothing
        Me.btnViewOniTunes.tbIconMouseHover = Nothing
        Me.btnViewOniTunes.tbIconMouseLeave = Nothing
        Me.btnViewOniTunes.tbIconPlaceText = 5
        Me.btnViewOniTunes.tbIconThreeState = Nothing
        Me.btnViewOniTunes.tbImageDisabled = CType(resources.GetObject("btnViewOniTunes.tbImageDisabled"), System.Drawing.Image)
        Me.btnViewOniTunes.tbImageMouseDown = CType(resources.GetObject("btnViewOniTunes.tbImageMouseDown"), System.Drawing.Image)
        Me.btnViewOniTunes.tbImageMouseHover = CType(resources.GetObject("btnViewOniTunes.tbImageMouseHover"), System.Drawing.Image)
        Me.btnViewOniTunes.tbImageMouseLeave = CType(resources.GetObject("btnViewOniTunes.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnViewOniTunes.tbMouseImageFourState = My.Resources.Resources.ButtonStyle1
        Me.btnViewOniTunes.tbMouseImageThreeState = Nothing
        Me.btnViewOniTunes.tbShadow = True
        Me.btnViewOniTunes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnViewOniTunes.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnViewOniTunes.tbShowToolTipOnButton = False
        Me.btnViewOniTunes.tbSplit = ""
        Me.btnViewOniTunes.tbText = ""
        Me.btnViewOniTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnViewOniTunes.tbTextColor = System.Drawing.Color.Black
        Me.btnViewOniTunes.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnViewOniTunes.tbToolTip = ""
        Me.btnViewOniTunes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnViewOniTunes.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'menuSoftware
        '
        Me.menuSoftware.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemGetIdentifier, Me.menuItemShareApp})
        Me.menuSoftware.Name = "menuSoftware"
        Me.menuSoftware.Size = New System.Drawing.Size(202, 48)
        '
        'menuItemGetIdentifier
        '
        Me.menuItemGetIdentifier.Name = "menuItemGetIdentifier"
        Me.menuItemGetIdentifier.Size = New System.Drawing.Size(201, 22)
        Me.menuItemGetIdentifier.Text = "复制安装码"
        '
        'menuItemShareApp
        '
        Me.menuItemShareApp.Name = "menuItemShareApp"
        Me.menuItemShareApp.Size = New System.Drawing.Size(201, 22)
        Me.menuItemShareApp.Text = "分享软件"
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.Color.Silver
        Me.pnlBottom.Controls.Add(Me.btnViewOniTunes)
        Me.pnlBottom.Controls.Add(Me.btnInstallTo)
        Me.pnlBottom.Controls.Add(Me.lblRequirements)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 483)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(758, 89)
        Me.pnlBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlBottom.TabIndex = 27
        Me.pnlBottom.tbBackgroundImage = My.Resources.Resources.copy_all_bg
        Me.pnlBottom.tbSplit = "top"
        '
        'menuInstall
        '
        Me.menuInstall.Name = "menuInstall"
        Me.menuInstall.Size = New System.Drawing.Size(61, 4)
        '
        'btnClearEmptyRecord
        '
        Me.btnClearEmptyRecord.BackColor = System.Drawing.Color.Transparent
        Me.btnClearEmptyRecord.BindingForm = Nothing
        Me.btnClearEmptyRecord.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClearEmptyRecord.Location = New System.Drawing.Point(183, 2)
        Me.btnClearEmptyRecord.Name = "btnClearEmptyRecord"
        Me.btnClearEmptyRecord.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnClearEmptyRecord.Selectable = True
        Me.btnClearEmptyRecord.Size = New System.Drawing.Size(156, 23)
        Me.btnClearEmptyRecord.TabIndex = 27
        Me.btnClearEmptyRecord.TabStop = False
        Me.btnClearEmptyRecord.tbAdriftIconWhenHover = False
        Me.btnClearEmptyRecord.tbAutoSize = False
        Me.btnClearEmptyRecord.tbAutoSizeEx = False
        Me.btnClearEmptyRecord.tbBadgeNumber = 0
        Me.btnClearEmptyRecord.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnClearEmptyRecord.tbEndEllipsis = True
        Me.btnClearEmptyRecord.tbIconImage = My.Resources.Resources.f_del
        Me.btnClearEmptyRecord.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearEmptyRecord.tbIconMore = False
        Me.btnClearEmptyRecord.tbIconMouseDown = Nothing
        Me.btnClearEmptyRecord.tbIconMouseHover = Nothing
        Me.btnClearEmptyRecord.tbIconMouseLeave = My.Resources.Resources.f_del
        Me.btnClearEmptyRecord.tbIconPlaceText = 5
        Me.btnClearEmptyRecord.tbIconThreeState = Nothing
        Me.btnClearEmptyRecord.tbImageDisabled = Nothing
        Me.btnClearEmptyRecord.tbImageMouseDown = My.Resources.Resources.f_ButtonBg
        Me.btnClearEmptyRecord.tbImageMouseHover = My.Resources.Resources.f_ButtonBg
        Me.btnClearEmptyRecord.tbImageMouseLeave = Nothing
        Me.btnClearEmptyRecord.tbMouseImageFourState = Nothing
        Me.btnClearEmptyRecord.tbMouseImageThreeState = Nothing
        Me.btnClearEmptyRecord.tbShadow = False
        Me.btnClearEmptyRecord.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnClearEmptyRecord.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnClearEmptyRecord.tbShowToolTipOnButton = False
        Me.btnClearEmptyRecord.tbSplit = ""
        Me.btnClearEmptyRecord.tbText = ""
        Me.btnClearEmptyRecord.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearEmptyRecord.tbTextColor = System.Drawing.Color.White
        Me.btnClearEmptyRecord.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClearEmptyRecord.tbToolTip = ""
        Me.btnClearEmptyRecord.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnClearEmptyRecord.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'PageSoftware
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(758, 571)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnClearEmptyRecord)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "PageSoftware"
        Me.tbGuiBackground = My.Resources.Resources.frm_bg_sub
        Me.Text = ""
        Me.pnlMain.ResumeLayout(False)
        Me.menuSoftware.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
