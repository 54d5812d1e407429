Namespace Welmero.AppUnion
Partial Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IAppleIntelligenceBackup

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnUnInstall = New Welmero.Components.tbButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.tbSearch = New Welmero.Components.tbSearch()
        Me.menuUnInInstalGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemGetIdentifier = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemShareApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBackup = New Welmero.Components.tbButton()
        Me.btnBackupList = New Welmero.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoading.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.menuUnInInstalGrid.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnUnInstall
        '
        Me.btnUnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnUnInstall.BindingForm = Nothing
        Me.btnUnInstall.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUnInstall.Location = New System.Drawing.Point(8, 2)
        Me.btnUnInstall.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUnInstall.Name = "btnUnInstall"
        Me.btnUnInstall.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnUnInstall.Selectable = True
        Me.btnUnInstall.Size = New System.Drawing.Size(120, 23)
        Me.btnUnInstall.TabIndex = 27
        Me.btnUnInstall.tbAdriftIconWhenHover = False
        Me.btnUnInstall.tbAutoSize = False
        Me.btnUnInstall.tbAutoSizeEx = True
        Me.btnUnInstall.tbBackgroundImage = Nothing
        Me.btnUnInstall.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnUnInstall.tbBadgeNumber = 0
        Me.btnUnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUnInstall.tbIconHoldPlace = True
        Me.btnUnInstall.tbIconImage = CType(My.Resources.button_uninstall, System.Drawing.Image)
        Me.btnUnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnInstall.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnUnInstall.tbIconMore = False
        Me.btnUnInstall.tbIconMouseDown = Nothing
        Me.btnUnInstall.tbIconMouseHover = Nothing
        Me.btnUnInstall.tbIconMouseLeave = CType(My.Resources.button_uninstall, System.Drawing.Image)
        Me.btnUnInstall.tbImageDisabled = Nothing
        Me.btnUnInstall.tbImageMouseDown = CType(My.Resources.button_mousedown, System.Drawing.Image)
        Me.btnUnInstall.tbImageMouseHover = CType(My.Resources.button_mousemove, System.Drawing.Image)
        Me.btnUnInstall.tbImageMouseLeave = Nothing
        Me.btnUnInstall.tbShadow = False
        Me.btnUnInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnUnInstall.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnUnInstall.tbShowToolTipOnButton = False
        Me.btnUnInstall.tbSplit = ""
        Me.btnUnInstall.tbText = ""
        Me.btnUnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUnInstall.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnUnInstall.tbTextEnable = False
        Me.btnUnInstall.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUnInstall.tbToolTip = ""
        Me.btnUnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnUnInstall.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(564, 2)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(62, 23)
        Me.btnRefresh.TabIndex = 25
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = Nothing
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = CType(My.Resources.button_refresh, System.Drawing.Image)
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = CType(My.Resources.button_refresh, System.Drawing.Image)
        Me.btnRefresh.tbImageDisabled = Nothing
        Me.btnRefresh.tbImageMouseDown = CType(My.Resources.button_mousedown, System.Drawing.Image)
        Me.btnRefresh.tbImageMouseHover = CType(My.Resources.button_mousemove, System.Drawing.Image)
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = ""
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.tbTextEnable = False
        Me.btnRefresh.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLoading.Image = CType(My.Resources.loading, System.Drawing.Image)
        Me.picLoading.Location = New System.Drawing.Point(66, 21)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(60, 60)
        Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLoading.TabIndex = 0
        Me.picLoading.TabStop = False
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.ForeColor = System.Drawing.Color.Black
        Me.lblLoading.Location = New System.Drawing.Point(10, 84)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(171, 53)
        Me.lblLoading.TabIndex = 1
        Me.lblLoading.Text = ""
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoading.BackColor = System.Drawing.Color.Transparent
        Me.pnlLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(309, 230)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(192, 142)
        Me.pnlLoading.TabIndex = 4
        Me.pnlLoading.Visible = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Controls.Add(Me.pnlLoading)
        Me.pnlContainer.Location = New System.Drawing.Point(0, 27)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(810, 603)
        Me.pnlContainer.TabIndex = 23
        '
        'tbSearch
        '
        Me.tbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearch.BackColor = System.Drawing.Color.Transparent
        Me.tbSearch.Location = New System.Drawing.Point(639, 2)
        Me.tbSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.tbSearch.MaxLength = 32767
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.ReadOnly = False
        Me.tbSearch.SearchText = ""
        Me.tbSearch.SearchTipText = ""
        Me.tbSearch.ShowClear = False
        Me.tbSearch.ShowMore = False
        Me.tbSearch.ShowSearch = True
        Me.tbSearch.Size = New System.Drawing.Size(170, 23)
        Me.tbSearch.TabIndex = 0
        Me.tbSearch.Timer = True
        Me.tbSearch.TimerInterval = 0.5R
        '
        'menuUnInInstalGrid
        '
        Me.menuUnInInstalGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemGetIdentifier, Me.menuItemShareApp})
        Me.menuUnInInstalGrid.Name = "menuUnInInstalGrid"
        Me.menuUnInInstalGrid.Size = New System.Drawing.Size(197, 48)
        '
        'menuItemGetIdentifier
        '
        Me.menuItemGetIdentifier.Name = "menuItemGetIdentifier"
        Me.menuItemGetIdentifier.Size = New System.Drawing.Size(196, 22)
        Me.menuItemGetIdentifier.Text = ""
        '
        'menuItemShareApp
        '
        Me.menuItemShareApp.Name = "menuItemShareApp"
        Me.menuItemShareApp.Size = New System.Drawing.Size(196, 22)
        Me.menuItemShareApp.Text = ""
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BindingForm = Nothing
        Me.btnBackup.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(128, 2)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBackup.Selectable = True
        Me.btnBackup.Size = New System.Drawing.Size(120, 23)
        Me.btnBackup.TabIndex = 28
        Me.btnBackup.tbAdriftIconWhenHover = False
        Me.btnBackup.tbAutoSize = False
        Me.btnBackup.tbAutoSizeEx = True
        Me.btnBackup.tbBackgroundImage = Nothing
        Me.btnBackup.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnBackup.tbBadgeNumber = 0
        Me.btnBackup.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackup.tbIconHoldPlace = True
        Me.btnBackup.tbIconImage = CType(My.Resources.apps_backup, System.Drawing.Image)
        Me.btnBackup.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnBackup.tbIconMore = False
        Me.btnBackup.tbIconMouseDown = Nothing
        Me.btnBackup.tbIconMouseHover = Nothing
        Me.btnBackup.tbIconMouseLeave = CType(My.Resources.apps_backup, System.Drawing.Image)
        Me.btnBackup.tbImageDisabled = Nothing
        Me.btnBackup.tbImageMouseDown = CType(My.Resources.button_mousedown, System.Drawing.Image)
        Me.btnBackup.tbImageMouseHover = CType(My.Resources.button_mousemove, System.Drawing.Image)
        Me.btnBackup.tbImageMouseLeave = Nothing
        Me.btnBackup.tbShadow = False
        Me.btnBackup.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnBackup.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBackup.tbShowToolTipOnButton = False
        Me.btnBackup.tbSplit = ""
        Me.btnBackup.tbText = ""
        Me.btnBackup.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackup.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnBackup.tbTextEnable = False
        Me.btnBackup.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.tbToolTip = ""
        Me.btnBackup.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBackup.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btnBackupList
        '
        Me.btnBackupList.BackColor = System.Drawing.Color.Transparent
        Me.btnBackupList.BindingForm = Nothing
        Me.btnBackupList.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackupList.Location = New System.Drawing.Point(248, 2)
        Me.btnBackupList.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBackupList.Name = "btnBackupList"
        Me.btnBackupList.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnBackupList.Selectable = True
        Me.btnBackupList.Size = New System.Drawing.Size(108, 23)
        Me.btnBackupList.TabIndex = 28
        Me.btnBackupList.tbAdriftIconWhenHover = False
        Me.btnBackupList.tbAutoSize = False
        Me.btnBackupList.tbAutoSizeEx = True
        Me.btnBackupList.tbBackgroundImage = Nothing
        Me.btnBackupList.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnBackupList.tbBadgeNumber = 0
        Me.btnBackupList.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackupList.tbIconHoldPlace = True
        Me.btnBackupList.tbIconImage = CType(My.Resources.apps_backup, System.Drawing.Image)
        Me.btnBackupList.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackupList.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnBackupList.tbIconMore = False
        Me.btnBackupList.tbIconMouseDown = Nothing
        Me.btnBackupList.tbIconMouseHover = Nothing
        Me.btnBackupList.tbIconMouseLeave = CType(My.Resources.apps_backup, System.Drawing.Image)
        Me.btnBackupList.tbImageDisabled = Nothing
        Me.btnBackupList.tbImageMouseDown = CType(My.Resources.button_mousedown, System.Drawing.Image)
        Me.btnBackupList.tbImageMouseHover = CType(My.Resources.button_mousemove, System.Drawing.Image)
        Me.btnBackupList.tbImageMouseLeave = Nothing
        Me.btnBackupList.tbShadow = False
        Me.btnBackupList.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnBackupList.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBackupList.tbShowToolTipOnButton = False
        Me.btnBackupList.tbSplit = ""
        Me.btnBackupList.tbText = ""
        Me.btnBackupList.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackupList.tbTextColor = System.Drawing.SystemColors.ControlText
        Me.btnBackupList.tbTextEnable = False
        Me.btnBackupList.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackupList.tbToolTip = ""
        Me.btnBackupList.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBackupList.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnBackupList.Visible = False
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.tbSearch)
        Me.pnlTop.Controls.Add(Me.btnBackup)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnBackupList)
        Me.pnlTop.Controls.Add(Me.btnUnInstall)
        Me.pnlTop.Location = New System.Drawing.Point(-1, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(811, 26)
        Me.pnlTop.TabIndex = 5
        '
        'iPhoneUnInstallForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "iPhoneUnInstallForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = CType(My.Resources.frm_bg, System.Drawing.Image)
        Me.tbSplit = ""
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        Me.pnlContainer.ResumeLayout(False)
        Me.menuUnInInstalGrid.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
