Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IconManage
    Inherits Welmero.Components.tbBaseGuiForm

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
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.btnCategory = New Welmero.Components.tbButton()
        Me.btnRestore = New Welmero.Components.tbButton()
        Me.btnReload = New Welmero.Components.tbButton()
        Me.btnBackup = New Welmero.Components.tbButton()
        Me.lblLoadCategory = New System.Windows.Forms.Label()
        Me.bgwLoadCategory = New System.ComponentModel.BackgroundWorker()
        Me.btnSync = New Welmero.Components.tbButton()
        Me.pnlBottom = New Welmero.Components.tbPanel()
        Me.pnlCenter = New Welmero.Components.tbPanel()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.btnCategory)
        Me.pnlTop.Controls.Add(Me.btnRestore)
        Me.pnlTop.Controls.Add(Me.btnReload)
        Me.pnlTop.Controls.Add(Me.btnBackup)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(810, 27)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoOuterSize
        Me.pnlTop.TabIndex = 14
        Me.pnlTop.tbBackgroundImage = Nothing
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = "0|1"
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnCategory
        '
        Me.btnCategory.BackColor = System.Drawing.Color.Transparent
        Me.btnCategory.BindingForm = Nothing
        Me.btnCategory.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCategory.Location = New System.Drawing.Point(192, 2)
        Me.btnCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCategory.Selectable = True
        Me.btnCategory.Size = New System.Drawing.Size(77, 23)
        Me.btnCategory.TabIndex = 26
        Me.btnCategory.tbAdriftIconWhenHover = False
        Me.btnCategory.tbAutoSize = False
        Me.btnCategory.tbAutoSizeEx = True
        Me.btnCategory.tbBackgroundImage = Nothing
        Me.btnCategory.tbBackgroundImageState = Welmero.Components.ImageState.Enabled
        Me.btnCategory.tbBadgeNumber = 0
        Me.btnCategory.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCategory.tbIconHoldPlace = True
        Me.btnCategory.tbIconImage = My.Resources.Resources.icon_category
        Me.btnCategory.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCategory.tbIconImageState = Welmero.Components.ImageState.Enabled
        Me.btnCategory.tbIconMore = False
        Me.btnCategory.tbIconMouseDown = Nothing
        Me.btnCategory.tbIconMouseHover = Nothing
        Me.btnCategory.tbIconMouseLeave = Nothing
        Me.btnCategory.tbIconPlaceText = 2
        Me.btnCategory.tbImageDisabled = Nothing
        Me.btnCategory.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnCategory.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnCategory.tbImageMouseLeave = Nothing
        Me.btnCategory.tbShadow = False
        Me.btnCategory.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCategory.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCategory.tbShowToolTipOnButton = False
        Me.btnCategory.tbSplit = "7|1|08|18|20|7|115|5|51|5"
        Me.btnCategory.tbText = "类别"
        Me.btnCategory.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCategory.tbTextColor = System.Drawing.Color.Black
        Me.btnCategory.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCategory.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCategory.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCategory.tbTextEnable = False
        Me.btnCategory.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCategory.tbToolTip = ""
        Me.btnCategory.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCategory.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnRestore
        '
        Me.btnRestore.BackColor = System.Drawing.Color.Transparent
        Me.btnRestore.BindingForm = Nothing
        Me.btnRestore.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRestore.Location = New System.Drawing.Point(98, 2)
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
        Me.btnRestore.tbBackgroundImageState = Welmero.Components.ImageState.Enabled
        Me.btnRestore.tbBadgeNumber = 0
        Me.btnRestore.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRestore.tbIconHoldPlace = True
        Me.btnRestore.tbIconImage = My.Resources.Resources.icon_restore
        Me.btnRestore.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.tbIconImageState = Welmero.Components.ImageState.Enabled
        Me.btnRestore.tbIconMore = False
        Me.btnRestore.tbIconMouseDown = Nothing
        Me.btnRestore.tbIconMouseHover = Nothing
        Me.btnRestore.tbIconMouseLeave = Nothing
        Me.btnRestore.tbIconPlaceText = 2
        Me.btnRestore.tbImageDisabled = Nothing
        Me.btnRestore.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnRestore.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnRestore.tbImageMouseLeave = Nothing
        Me.btnRestore.tbShadow = False
        Me.btnRestore.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnRestore.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRestore.tbShowToolTipOnButton = False
        Me.btnRestore.tbSplit = "8|1|32|18|46|5|63|5|64|4"
        Me.btnRestore.tbText = "还原"
        Me.btnRestore.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.tbTextColor = System.Drawing.Color.Black
        Me.btnRestore.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRestore.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRestore.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRestore.tbTextEnable = False
        Me.btnRestore.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRestore.tbToolTip = ""
        Me.btnRestore.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRestore.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BindingForm = Nothing
        Me.btnReload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.Location = New System.Drawing.Point(721, 2)
        Me.btnReload.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Padding = New System.Windows.Forms.Padding(2)
        Me.btnReload.Selectable = True
        Me.btnReload.Size = New System.Drawing.Size(77, 23)
        Me.btnReload.TabIndex = 20
        Me.btnReload.tbAdriftIconWhenHover = False
        Me.btnReload.tbAutoSize = False
        Me.btnReload.tbAutoSizeEx = True
        Me.btnReload.tbBackgroundImage = Nothing
        Me.btnReload.tbBackgroundImageState = Welmero.Components.ImageState.Enabled
        Me.btnReload.tbBadgeNumber = 0
        Me.btnReload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnReload.tbIconHoldPlace = True
        Me.btnReload.tbIconImage = My.Resources.Resources.button_refresh
        Me.btnReload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbIconImageState = Welmero.Components.ImageState.Enabled
        Me.btnReload.tbIconMore = False
        Me.btnReload.tbIconMouseDown = Nothing
        Me.btnReload.tbIconMouseHover = Nothing
        Me.btnReload.tbIconMouseLeave = My.Resources.Resources.button_refresh
        Me.btnReload.tbIconPlaceText = 2
        Me.btnReload.tbImageDisabled = Nothing
        Me.btnReload.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnReload.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnReload.tbImageMouseLeave = Nothing
        Me.btnReload.tbShadow = False
        Me.btnReload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnReload.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnReload.tbShowToolTipOnButton = False
        Me.btnReload.tbSplit = "8|1|32|18|122|5|30|4|64|4"
        Me.btnReload.tbText = "刷新"
        Me.btnReload.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbTextColor = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDown = System.Drawing.Color.Black
        Me.btnReload.tbTextColorHover = System.Drawing.Color.Black
        Me.btnReload.tbTextEnable = False
        Me.btnReload.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.tbToolTip = ""
        Me.btnReload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnReload.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BindingForm = Nothing
        Me.btnBackup.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(9, 2)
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
        Me.btnBackup.tbBackgroundImageState = Welmero.Components.ImageState.Enabled
        Me.btnBackup.tbBadgeNumber = 0
        Me.btnBackup.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnBackup.tbIconHoldPlace = True
        Me.btnBackup.tbIconImage = My.Resources.Resources.icon_backup
        Me.btnBackup.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.tbIconImageState = Welmero.Components.ImageState.Enabled
        Me.btnBackup.tbIconMore = False
        Me.btnBackup.tbIconMouseDown = Nothing
        Me.btnBackup.tbIconMouseHover = Nothing
        Me.btnBackup.tbIconMouseLeave = Nothing
        Me.btnBackup.tbIconPlaceText = 2
        Me.btnBackup.tbImageDisabled = Nothing
        Me.btnBackup.tbImageMouseDown = My.Resources.Resources.button_mousedown
        Me.btnBackup.tbImageMouseHover = My.Resources.Resources.button_mousemove
        Me.btnBackup.tbImageMouseLeave = Nothing
        Me.btnBackup.tbShadow = False
        Me.btnBackup.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnBackup.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnBackup.tbShowToolTipOnButton = False
        Me.btnBackup.tbSplit = "8|1|32|18|118|5|23|4|64|1|64|4"
        Me.btnBackup.tbText = "备份"
        Me.btnBackup.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.tbTextColor = System.Drawing.Color.Black
        Me.btnBackup.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnBackup.tbTextColorDown = System.Drawing.Color.Black
        Me.btnBackup.tbTextColorHover = System.Drawing.Color.Black
        Me.btnBackup.tbTextEnable = False
        Me.btnBackup.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.tbToolTip = ""
        Me.btnBackup.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnBackup.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblLoadCategory
        '
        Me.lblLoadCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoadCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadCategory.Location = New System.Drawing.Point(12, 21)
        Me.lblLoadCategory.Name = "lblLoadCategory"
        Me.lblLoadCategory.Size = New System.Drawing.Size(632, 19)
        Me.lblLoadCategory.TabIndex = 27
        Me.lblLoadCategory.Text = "正在获取类别..."
        Me.lblLoadCategory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bgwLoadCategory
        '
        Me.bgwLoadCategory.WorkerSupportsCancellation = True
        '
        'btnSync
        '
        Me.btnSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSync.BackColor = System.Drawing.Color.Transparent
        Me.btnSync.BindingForm = Nothing
        Me.btnSync.Font = New System.Drawing.Font("微软雅黑", 9.25!)
        Me.btnSync.ForeColor = System.Drawing.Color.White
        Me.btnSync.Location = New System.Drawing.Point(668, 10)
        Me.btnSync.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSync.Selectable = True
        Me.btnSync.Size = New System.Drawing.Size(122, 41)
        Me.btnSync.TabIndex = 17
        Me.btnSync.tbAdriftIconWhenHover = False
        Me.btnSync.tbAutoSize = False
        Me.btnSync.tbAutoSizeEx = True
        Me.btnSync.tbBackgroundImage = My.Resources.Resources.btn_white_41
        Me.btnSync.tbBackgroundImageState = Welmero.Components.ImageState.MouseHover
        Me.btnSync.tbBadgeNumber = 0
        Me.btnSync.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSync.tbIconHoldPlace = True
        Me.btnSync.tbIconImage = My.Resources.Resources.icon_sync
        Me.btnSync.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSync.tbIconImageState = Welmero.Components.ImageState.Enabled
        Me.btnSync.tbIconMore = False
        Me.btnSync.tbIconMouseDown = Nothing
        Me.btnSync.tbIconMouseHover = Nothing
        Me.btnSync.tbIconMouseLeave = My.Resources.Resources.icon_sync
        Me.btnSync.tbIconPlaceText = 2
        Me.btnSync.tbImageDisabled = Nothing
        Me.btnSync.tbImageMouseDown = Nothing
        Me.btnSync.tbImageMouseHover = Nothing
        Me.btnSync.tbImageMouseLeave = Nothing
        Me.btnSync.tbShadow = False
        Me.btnSync.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnSync.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSync.tbShowToolTipOnButton = False
        Me.btnSync.tbSplit = "7|1|25|18|81|5|31|5|29|4"
        Me.btnSync.tbText = "同步"
        Me.btnSync.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSync.tbTextColor = System.Drawing.Color.Black
        Me.btnSync.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSync.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSync.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSync.tbTextEnable = False
        Me.btnSync.tbTextFont = New System.Drawing.Font("微软雅黑", 9.25!)
        Me.btnSync.tbToolTip = ""
        Me.btnSync.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSync.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Gray
        Me.pnlBottom.Controls.Add(Me.lblLoadCategory)
        Me.pnlBottom.Controls.Add(Me.btnSync)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 570)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(810, 60)
        Me.pnlBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoOuterSize
        Me.pnlBottom.TabIndex = 11
        Me.pnlBottom.tbBackgroundImage = My.Resources.Resources.panel_bg
        Me.pnlBottom.tbShowWatermark = False
        Me.pnlBottom.tbSplit = "0|1"
        Me.pnlBottom.tbWatermark = Nothing
        Me.pnlBottom.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlBottom.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlCenter
        '
        Me.pnlCenter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCenter.AutoScroll = True
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Location = New System.Drawing.Point(0, 27)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(810, 543)
        Me.pnlCenter.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoOuterSize
        Me.pnlCenter.TabIndex = 15
        Me.pnlCenter.tbBackgroundImage = Nothing
        Me.pnlCenter.tbShowWatermark = False
        Me.pnlCenter.tbSplit = "0|1"
        Me.pnlCenter.tbWatermark = Nothing
        Me.pnlCenter.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlCenter.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'IconManage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlCenter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "IconManage"
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbSplit = "29|1|234|5|308|1|219|5|433|1"
        Me.Text = "图标类别管理"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents btnBackup As Welmero.Components.tbButton
    Friend WithEvents btnRestore As Welmero.Components.tbButton
    Friend WithEvents btnCategory As Welmero.Components.tbButton
    Friend WithEvents bgwLoadCategory As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSync As Welmero.Components.tbButton
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents lblLoadCategory As System.Windows.Forms.Label
    Friend WithEvents pnlCenter As Welmero.Components.tbPanel
End Class
End Namespace
