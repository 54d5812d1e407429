Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIconManage
    Inherits quameVik.frmDeviceBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIconManage))
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.btnSync = New Welmero.Components.tbButton
        Me.btnCategory = New Welmero.Components.tbButton
        Me.btnRestore = New Welmero.Components.tbButton
        Me.btnReload = New Welmero.Components.tbButton
        Me.btnBackup = New Welmero.Components.tbButton
        Me.bgwLoadCategory = New System.ComponentModel.BackgroundWorker
        Me.lblLoadCategory = New Welmero.Components.tbLabel
        Me.pnlCenter = New Welmero.Components.tbPanel
        Me.pnlLoading = New Welmero.Components.tbPanel
        Me.lblLoading = New Welmero.Components.tbLabel
        Me.pbLoading = New System.Windows.Forms.PictureBox
        Me.pnlTop.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(786, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(762, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(738, 0)
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnSync)
        Me.pnlTop.Controls.Add(Me.btnCategory)
        Me.pnlTop.Controls.Add(Me.btnRestore)
        Me.pnlTop.Controls.Add(Me.btnReload)
        Me.pnlTop.Controls.Add(Me.btnBackup)
        Me.pnlTop.Location = New System.Drawing.Point(2, 32)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(807, 33)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlTop.TabIndex = 14
        Me.pnlTop.tbBackgroundImage = Global.My.Resources.Resources.pnl_bg_navigation
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = "|"
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnSync
        '
        Me.btnSync.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSync.BackColor = System.Drawing.Color.Transparent
        Me.btnSync.BindingForm = Nothing
        Me.btnSync.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSync.Location = New System.Drawing.Point(16, 5)
        Me.btnSync.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Padding = New System.Windows.Forms.Padding(2)
        Me.btnSync.Selectable = True
        Me.btnSync.Size = New System.Drawing.Size(53, 23)
        Me.btnSync.TabIndex = 27
        Me.btnSync.tbAdriftIconWhenHover = False
        Me.btnSync.tbAutoSize = False
        Me.btnSync.tbAutoSizeEx = True
        Me.btnSync.tbBackgroundImage = Nothing
        Me.btnSync.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnSync.tbBadgeNumber = 0
        Me.btnSync.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSync.tbEndEllipsis = False
        Me.btnSync.tbIconHoldPlace = True
        Me.btnSync.tbIconImage = Global.My.Resources.Resources.btn_save_4
        Me.btnSync.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSync.tbIconImageState = Welmero.Components.ImageState.RollOver
        Me.btnSync.tbIconMore = False
        Me.btnSync.tbIconMouseDown = Nothing
        Me.btnSync.tbIconMouseHover = Nothing
        Me.btnSync.tbIconMouseLeave = Nothing
        Me.btnSync.tbIconPlaceText = 2
        Me.btnSync.tbIconReadOnly = Nothing
        Me.btnSync.tbImageMouseDown = Nothing
        Me.btnSync.tbImageMouseHover = Nothing
        Me.btnSync.tbImageMouseLeave = Nothing
        Me.btnSync.tbReadOnly = False
        Me.btnSync.tbShadow = False
        Me.btnSync.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnSync.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSync.tbShowToolTipOnButton = False
        Me.btnSync.tbSplit = "|"
        Me.btnSync.tbText = ""
        Me.btnSync.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSync.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnSync.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSync.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSync.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnSync.tbTextMouseDownPlace = 2
        Me.btnSync.tbToolTip = ""
        Me.btnSync.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSync.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnSync.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCategory
        '
        Me.btnCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCategory.BackColor = System.Drawing.Color.Transparent
        Me.btnCategory.BindingForm = Nothing
        Me.btnCategory.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCategory.Location = New System.Drawing.Point(252, 5)
        Me.btnCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCategory.Selectable = True
        Me.btnCategory.Size = New System.Drawing.Size(61, 23)
        Me.btnCategory.TabIndex = 26
        Me.btnCategory.tbAdriftIconWhenHover = False
        Me.btnCategory.tbAutoSize = False
        Me.btnCategory.tbAutoSizeEx = True
        Me.btnCategory.tbBackgroundImage = Nothing
        Me.btnCategory.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnCategory.tbBadgeNumber = 0
        Me.btnCategory.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCategory.tbEndEllipsis = False
        Me.btnCategory.tbIconHoldPlace = True
        Me.btnCategory.tbIconImage = Global.My.Resources.Resources.btn_sort_4
        Me.btnCategory.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCategory.tbIconImageState = Welmero.Components.ImageState.RollOver
        Me.btnCategory.tbIconMore = False
        Me.btnCategory.tbIconMouseDown = Nothing
        Me.btnCategory.tbIconMouseHover = Nothing
        Me.btnCategory.tbIconMouseLeave = Nothing
        Me.btnCategory.tbIconPlaceText = 2
        Me.btnCategory.tbIconReadOnly = Nothing
        Me.btnCategory.tbImageMouseDown = Nothing
        Me.btnCategory.tbImageMouseHover = Nothing
        Me.btnCategory.tbImageMouseLeave = Nothing
        Me.btnCategory.tbReadOnly = False
        Me.btnCategory.tbShadow = False
        Me.btnCategory.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCategory.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCategory.tbShowToolTipOnButton = False
        Me.btnCategory.tbSplit = "|"
        Me.btnCategory.tbText = ""
        Me.btnCategory.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCategory.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnCategory.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnCategory.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnCategory.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnCategory.tbTextMouseDownPlace = 2
        Me.btnCategory.tbToolTip = ""
        Me.btnCategory.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCategory.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnCategory.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRestore
        '
        Me.btnRestore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRestore.BackColor = System.Drawing.Color.Transparent
        Me.btnRestore.BindingForm = Nothing
        Me.btnRestore.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnRestore.Location = New System.Drawing.Point(121, 5)
        Me.btnRestore.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Padding = New System.Windows.Forms.Padding(2)
        Me.btnRestore.Selectable = True
        Me.btnRestore.Size = New System.Drawing.Size(53, 23)
        Me.btnRestore.TabIndex = 25
        Me.btnRestore.tbAdriftIconWhenHover = False
        Me.btnRestore.tbAutoSize = False
        Me.btnRestore.tbAutoSizeEx = True
        Me.btnRestore.tbBackgroundImage = Nothing
        Me.btnRestore.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnRestore.tbBadgeNumber = 0
        Me.btnRestore.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRestore.tbEndEllipsis = False
        Me.btnRestore.tbIconHoldPlace = True
        Me.btnRestore.tbIconImage = Global.My.Resources.Resources.btn_revert_4
        Me.btnRestore.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.tbIconImageState = Welmero.Components.ImageState.RollOver
        Me.btnRestore.tbIconMore = False
        Me.btnRestore.tbIconMouseDown = Nothing
        Me.btnRestore.tbIconMouseHover = Nothing
        Me.btnRestore.tbIconMouseLeave = Nothing
        Me.btnRestore.tbIconPlaceText = 2
        Me.btnRestore.tbIconReadOnly = Nothing
        Me.btnRestore.tbImageMouseDown = Nothing
        Me.btnRestore.tbImageMouseHover = Nothing
        Me.btnRestore.tbImageMouseLeave = Nothing
        Me.btnRestore.tbReadOnly = False
        Me.btnRestore.tbShadow = False
        Me.btnRestore.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRestore.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRestore.tbShowToolTipOnButton = False
        Me.btnRestore.tbSplit = "|"
        Me.btnRestore.tbText = ""
        Me.btnRestore.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRestore.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnRestore.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnRestore.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRestore.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRestore.tbTextMouseDownPlace = 2
        Me.btnRestore.tbToolTip = ""
        Me.btnRestore.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRestore.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnRestore.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BindingForm = Nothing
        Me.btnReload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnReload.Location = New System.Drawing.Point(775, 8)
        Me.btnReload.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Padding = New System.Windows.Forms.Padding(2)
        Me.btnReload.Selectable = True
        Me.btnReload.Size = New System.Drawing.Size(16, 16)
        Me.btnReload.TabIndex = 20
        Me.btnReload.tbAdriftIconWhenHover = False
        Me.btnReload.tbAutoSize = True
        Me.btnReload.tbAutoSizeEx = True
        Me.btnReload.tbBackgroundImage = Global.My.Resources.Resources.btn_4_refresh
        Me.btnReload.tbBackgroundImageState = Welmero.Components.ImageState.RollOver
        Me.btnReload.tbBadgeNumber = 0
        Me.btnReload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnReload.tbEndEllipsis = False
        Me.btnReload.tbIconHoldPlace = True
        Me.btnReload.tbIconImage = Nothing
        Me.btnReload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnReload.tbIconMore = False
        Me.btnReload.tbIconMouseDown = Nothing
        Me.btnReload.tbIconMouseHover = Nothing
        Me.btnReload.tbIconMouseLeave = Nothing
        Me.btnReload.tbIconPlaceText = 2
        Me.btnReload.tbIconReadOnly = Nothing
        Me.btnReload.tbImageMouseDown = Nothing
        Me.btnReload.tbImageMouseHover = Nothing
        Me.btnReload.tbImageMouseLeave = Nothing
        Me.btnReload.tbReadOnly = False
        Me.btnReload.tbShadow = False
        Me.btnReload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnReload.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnReload.tbShowToolTipOnButton = False
        Me.btnReload.tbSplit = "|"
        Me.btnReload.tbText = ""
        Me.btnReload.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnReload.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnReload.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnReload.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnReload.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnReload.tbTextMouseDownPlace = 2
        Me.btnReload.tbToolTip = ""
        Me.btnReload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnReload.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnReload.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBackup
        '
        Me.btnBackup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BindingForm = Nothing
        Me.btnBackup.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBackup.Location = New System.Drawing.Point(189, 5)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Padding = New System.Windows.Forms.Padding(2)
        Me.btnBackup.Selectable = True
        Me.btnBackup.Size = New System.Drawing.Size(53, 23)
        Me.btnBackup.TabIndex = 18
        Me.btnBackup.tbAdriftIconWhenHover = False
        Me.btnBackup.tbAutoSize = False
        Me.btnBackup.tbAutoSizeEx = True
        Me.btnBackup.tbBackgroundImage = Nothing
        Me.btnBackup.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnBackup.tbBadgeNumber = 0
        Me.btnBackup.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackup.tbEndEllipsis = False
        Me.btnBackup.tbIconHoldPlace = True
        Me.btnBackup.tbIconImage = Global.My.Resources.Resources.btn_backup_4
        Me.btnBackup.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.tbIconImageState = Welmero.Components.ImageState.RollOver
        Me.btnBackup.tbIconMore = False
        Me.btnBackup.tbIconMouseDown = Nothing
        Me.btnBackup.tbIconMouseHover = Nothing
        Me.btnBackup.tbIconMouseLeave = Nothing
        Me.btnBackup.tbIconPlaceText = 2
        Me.btnBackup.tbIconReadOnly = Nothing
        Me.btnBackup.tbImageMouseDown = Nothing
        Me.btnBackup.tbImageMouseHover = Nothing
        Me.btnBackup.tbImageMouseLeave = Nothing
        Me.btnBackup.tbReadOnly = False
        Me.btnBackup.tbShadow = False
        Me.btnBackup.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnBackup.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnBackup.tbShowToolTipOnButton = False
        Me.btnBackup.tbSplit = "|"
        Me.btnBackup.tbText = "备份"
        Me.btnBackup.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBackup.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnBackup.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnBackup.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnBackup.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnBackup.tbTextMouseDownPlace = 2
        Me.btnBackup.tbToolTip = ""
        Me.btnBackup.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBackup.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnBackup.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bgwLoadCategory
        '
        Me.bgwLoadCategory.WorkerSupportsCancellation = True
        '
        'lblLoadCategory
        '
        Me.lblLoadCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoadCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadCategory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblLoadCategory.Location = New System.Drawing.Point(13, 610)
        Me.lblLoadCategory.Name = "lblLoadCategory"
        Me.lblLoadCategory.Size = New System.Drawing.Size(785, 18)
        Me.lblLoadCategory.TabIndex = 22
        Me.lblLoadCategory.tbAdriftWhenHover = False
        Me.lblLoadCategory.tbAutoEllipsis = False
        Me.lblLoadCategory.tbAutoSize = False
        Me.lblLoadCategory.tbHideImage = False
        Me.lblLoadCategory.tbIconImage = Nothing
        Me.lblLoadCategory.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoadCategory.tbIconPlaceText = 5
        Me.lblLoadCategory.tbShadow = False
        Me.lblLoadCategory.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblLoadCategory.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblLoadCategory.tbShowScrolling = False
        Me.lblLoadCategory.Text = ""
        Me.lblLoadCategory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCenter
        '
        Me.pnlCenter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlCenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlCenter.Controls.Add(Me.pnlLoading)
        Me.pnlCenter.Location = New System.Drawing.Point(2, 65)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(807, 541)
        Me.pnlCenter.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlCenter.TabIndex = 23
        Me.pnlCenter.tbBackgroundImage = Nothing
        Me.pnlCenter.tbShowWatermark = False
        Me.pnlCenter.tbSplit = "|"
        Me.pnlCenter.tbWatermark = Nothing
        Me.pnlCenter.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlCenter.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(10, 13)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(234, 104)
        Me.pnlLoading.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlLoading.TabIndex = 28
        Me.pnlLoading.tbBackgroundImage = Nothing
        Me.pnlLoading.tbShowWatermark = False
        Me.pnlLoading.tbSplit = "|"
        Me.pnlLoading.tbWatermark = Nothing
        Me.pnlLoading.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlLoading.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(114, 34)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(128, 37)
        Me.lblLoading.TabIndex = 27
        Me.lblLoading.tbAdriftWhenHover = False
        Me.lblLoading.tbAutoEllipsis = False
        Me.lblLoading.tbAutoSize = False
        Me.lblLoading.tbHideImage = False
        Me.lblLoading.tbIconImage = Nothing
        Me.lblLoading.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoading.tbIconPlaceText = 5
        Me.lblLoading.tbShadow = False
        Me.lblLoading.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblLoading.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblLoading.tbShowScrolling = False
        Me.lblLoading.Text = "正在获取数据..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = Global.My.Resources.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(20, 5)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 26
        Me.pbLoading.TabStop = False
        '
        'frmIconManage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(810, 633)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.lblLoadCategory)
        Me.Controls.Add(Me.pnlTop)
        Me.MinimumSize = New System.Drawing.Size(40, 66)
        Me.Name = "frmIconManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.tbSplit = "|"
        Me.Text = "图标管理"
        Me.Controls.SetChildIndex(Me.pnlTop, 0)
        Me.Controls.SetChildIndex(Me.lblLoadCategory, 0)
        Me.Controls.SetChildIndex(Me.pnlCenter, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents btnBackup As Welmero.Components.tbButton
    Friend WithEvents btnRestore As Welmero.Components.tbButton
    Friend WithEvents btnCategory As Welmero.Components.tbButton
    Friend WithEvents bgwLoadCategory As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSync As Welmero.Components.tbButton
    Friend WithEvents lblLoadCategory As Welmero.Components.tbLabel
    Friend WithEvents pnlCenter As Welmero.Components.tbPanel
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents lblLoading As Welmero.Components.tbLabel
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
End Class
End Namespace
