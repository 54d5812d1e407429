Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScreenshotPreviewForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScreenshotPreviewForm))
        Me.pnlbg = New System.Windows.Forms.Panel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnSaveToPC = New Welmero.Components.tbButton
        Me.btnCopyToClipboard = New Welmero.Components.tbButton
        Me.pbScreenshot = New System.Windows.Forms.PictureBox
        Me.pnlScreenshot = New Welmero.Components.tbPanel
        Me.btnScreenshotSetUp = New Welmero.Components.tbButton
        Me.btnScreenshot = New Welmero.Components.tbButton
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.lblNotify = New System.Windows.Forms.Label
        Me.btn_close = New Welmero.Components.tbButton
        Me.picTopSplit = New System.Windows.Forms.PictureBox
        Me.munSetUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiScreenshot = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiScreenshotShell = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlbg.SuspendLayout()
        CType(Me.pbScreenshot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlScreenshot.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picTopSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.munSetUp.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlbg
        '
        Me.pnlbg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlbg.BackColor = System.Drawing.Color.White
        Me.pnlbg.Controls.Add(Me.lblMessage)
        Me.pnlbg.Controls.Add(Me.btnSaveToPC)
        Me.pnlbg.Controls.Add(Me.btnCopyToClipboard)
        Me.pnlbg.Controls.Add(Me.pbScreenshot)
        Me.pnlbg.Controls.Add(Me.pnlScreenshot)
        Me.pnlbg.Controls.Add(Me.pnlTop)
        Me.pnlbg.Location = New System.Drawing.Point(1, 30)
        Me.pnlbg.Name = "pnlbg"
        Me.pnlbg.Size = New System.Drawing.Size(468, 404)
        Me.pnlbg.TabIndex = 0
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Black
        Me.lblMessage.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.White
        Me.lblMessage.Location = New System.Drawing.Point(146, 135)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(176, 82)
        Me.lblMessage.TabIndex = 23
        Me.lblMessage.Text = "Label1"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.Visible = False
        '
        'btnSaveToPC
        '
        Me.btnSaveToPC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveToPC.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveToPC.BindingForm = Nothing
        Me.btnSaveToPC.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSaveToPC.Location = New System.Drawing.Point(240, 366)
        Me.btnSaveToPC.Name = "btnSaveToPC"
        Me.btnSaveToPC.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSaveToPC.Selectable = True
        Me.btnSaveToPC.Size = New System.Drawing.Size(115, 25)
        Me.btnSaveToPC.TabIndex = 22
        Me.btnSaveToPC.tbAdriftIconWhenHover = False
        Me.btnSaveToPC.tbAutoSize = False
        Me.btnSaveToPC.tbAutoSizeEx = False
        Me.btnSaveToPC.tbBackgroundImage = My.Resources.ButtonStyle1
        Me.btnSaveToPC.tbBackgroundImageState = Welmero.Components.ImageState.Dowm
        Me.btnSaveToPC.tbBadgeNumber = 0
        Me.btnSaveToPC.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSaveToPC.tbIconHoldPlace = True
        Me.btnSaveToPC.tbIconImage = Nothing
        Me.btnSaveToPC.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveToPC.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnSaveToPC.tbIconMore = False
        Me.btnSaveToPC.tbIconMouseDown = Nothing
        Me.btnSaveToPC.tbIconMouseHover = Nothing
        Me.btnSaveToPC.tbIconMouseLeave = Nothing
        Me.btnSaveToPC.tbIconPlaceText = 2
        Me.btnSaveToPC.tbImageDisabled = Nothing
        Me.btnSaveToPC.tbImageMouseDown = Nothing
        Me.btnSaveToPC.tbImageMouseHover = Nothing
        Me.btnSaveToPC.tbImageMouseLeave = Nothing
        Me.btnSaveToPC.tbShadow = False
        Me.btnSaveToPC.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnSaveToPC.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSaveToPC.tbShowToolTipOnButton = False
        Me.btnSaveToPC.tbSplit = ""
        Me.btnSaveToPC.tbText = ""
        Me.btnSaveToPC.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveToPC.tbTextColor = System.Drawing.Color.White
        Me.btnSaveToPC.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSaveToPC.tbTextColorDown = System.Drawing.Color.White
        Me.btnSaveToPC.tbTextColorHover = System.Drawing.Color.White
        Me.btnSaveToPC.tbTextEnable = False
        Me.btnSaveToPC.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSaveToPC.tbToolTip = ""
        Me.btnSaveToPC.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSaveToPC.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyToClipboard.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyToClipboard.BindingForm = Nothing
        Me.btnCopyToClipboard.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopyToClipboard.Location = New System.Drawing.Point(113, 366)
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.btnCopyToClipboard.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCopyToClipboard.Selectable = True
        Me.btnCopyToClipboard.Size = New System.Drawing.Size(115, 25)
        Me.btnCopyToClipboard.TabIndex = 21
        Me.btnCopyToClipboard.tbAdriftIconWhenHover = False
        Me.btnCopyToClipboard.tbAutoSize = False
        Me.btnCopyToClipboard.tbAutoSizeEx = False
        Me.btnCopyToClipboard.tbBackgroundImage = My.Resources.ButtonStyle1
        Me.btnCopyToClipboard.tbBackgroundImageState = Welmero.Components.ImageState.Dowm
        Me.btnCopyToClipboard.tbBadgeNumber = 0
        Me.btnCopyToClipboard.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCopyToClipboard.tbIconHoldPlace = True
        Me.btnCopyToClipboard.tbIconImage = Nothing
        Me.btnCopyToClipboard.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCopyToClipboard.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnCopyToClipboard.tbIconMore = False
        Me.btnCopyToClipboard.tbIconMouseDown = Nothing
        Me.btnCopyToClipboard.tbIconMouseHover = Nothing
        Me.btnCopyToClipboard.tbIconMouseLeave = Nothing
        Me.btnCopyToClipboard.tbIconPlaceText = 2
        Me.btnCopyToClipboard.tbImageDisabled = Nothing
        Me.btnCopyToClipboard.tbImageMouseDown = Nothing
        Me.btnCopyToClipboard.tbImageMouseHover = Nothing
        Me.btnCopyToClipboard.tbImageMouseLeave = Nothing
        Me.btnCopyToClipboard.tbShadow = False
        Me.btnCopyToClipboard.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnCopyToClipboard.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCopyToClipboard.tbShowToolTipOnButton = False
        Me.btnCopyToClipboard.tbSplit = ""
        Me.btnCopyToClipboard.tbText = ""
        Me.btnCopyToClipboard.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCopyToClipboard.tbTextColor = System.Drawing.Color.White
        Me.btnCopyToClipboard.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCopyToClipboard.tbTextColorDown = System.Drawing.Color.White
        Me.btnCopyToClipboard.tbTextColorHover = System.Drawing.Color.White
        Me.btnCopyToClipboard.tbTextEnable = False
        Me.btnCopyToClipboard.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopyToClipboard.tbToolTip = ""
        Me.btnCopyToClipboard.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCopyToClipboard.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'pbScreenshot
        '
        Me.pbScreenshot.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbScreenshot.Image = My.Resources.loading
        Me.pbScreenshot.Location = New System.Drawing.Point(4, 37)
        Me.pbScreenshot.Margin = New System.Windows.Forms.Padding(0)
        Me.pbScreenshot.Name = "pbScreenshot"
        Me.pbScreenshot.Size = New System.Drawing.Size(461, 278)
        Me.pbScreenshot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbScreenshot.TabIndex = 9
        Me.pbScreenshot.TabStop = False
        '
        'pnlScreenshot
        '
        Me.pnlScreenshot.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlScreenshot.Controls.Add(Me.btnScreenshotSetUp)
        Me.pnlScreenshot.Controls.Add(Me.btnScreenshot)
        Me.pnlScreenshot.Location = New System.Drawing.Point(194, 323)
        Me.pnlScreenshot.Name = "pnlScreenshot"
        Me.pnlScreenshot.Size = New System.Drawing.Size(80, 28)
        Me.pnlScreenshot.SizeMode = Welmero.Components.tbPanel.tbSizeMode.BackImage
        Me.pnlScreenshot.TabIndex = 8
        Me.pnlScreenshot.tbBackgroundImage = My.Resources.pnl_Screenshot_bg
        Me.pnlScreenshot.tbShowWatermark = False
        Me.pnlScreenshot.tbSplit = "..."
        Me.pnlScreenshot.tbWatermark = Nothing
        Me.pnlScreenshot.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlScreenshot.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnScreenshotSetUp
        '
        Me.btnScreenshotSetUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScreenshotSetUp.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshotSetUp.BindingForm = Nothing
        Me.btnScreenshotSetUp.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnScreenshotSetUp.Location = New System.Drawing.Point(47, 5)
        Me.btnScreenshotSetUp.Name = "btnScreenshotSetUp"
        Me.btnScreenshotSetUp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnScreenshotSetUp.Selectable = True
        Me.btnScreenshotSetUp.Size = New System.Drawing.Size(18, 18)
        Me.btnScreenshotSetUp.TabIndex = 3
        Me.btnScreenshotSetUp.TabStop = False
        Me.btnScreenshotSetUp.tbAdriftIconWhenHover = False
        Me.btnScreenshotSetUp.tbAutoSize = False
        Me.btnScreenshotSetUp.tbAutoSizeEx = False
        Me.btnScreenshotSetUp.tbBackgroundImage = My.Resources.btn_Setup
        Me.btnScreenshotSetUp.tbBackgroundImageState = Welmero.Components.ImageState.Hover
        Me.btnScreenshotSetUp.tbBadgeNumber = 0
        Me.btnScreenshotSetUp.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnScreenshotSetUp.tbIconHoldPlace = True
        Me.btnScreenshotSetUp.tbIconImage = Nothing
        Me.btnScreenshotSetUp.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnScreenshotSetUp.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnScreenshotSetUp.tbIconMore = False
        Me.btnScreenshotSetUp.tbIconMouseDown = Nothing
        Me.btnScreenshotSetUp.tbIconMouseHover = Nothing
        Me.btnScreenshotSetUp.tbIconMouseLeave = Nothing
        Me.btnScreenshotSetUp.tbIconPlaceText = 2
        Me.btnScreenshotSetUp.tbImageDisabled = Nothing
        Me.btnScreenshotSetUp.tbImageMouseDown = Nothing
        Me.btnScreenshotSetUp.tbImageMouseHover = Nothing
        Me.btnScreenshotSetUp.tbImageMouseLeave = Nothing
        Me.btnScreenshotSetUp.tbShadow = False
        Me.btnScreenshotSetUp.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnScreenshotSetUp.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnScreenshotSetUp.tbShowToolTipOnButton = False
        Me.btnScreenshotSetUp.tbSplit = ""
        Me.btnScreenshotSetUp.tbText = ""
        Me.btnScreenshotSetUp.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnScreenshotSetUp.tbTextColor = System.Drawing.Color.Black
        Me.btnScreenshotSetUp.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnScreenshotSetUp.tbTextColorDown = System.Drawing.Color.Black
        Me.btnScreenshotSetUp.tbTextColorHover = System.Drawing.Color.Black
        Me.btnScreenshotSetUp.tbTextEnable = False
        Me.btnScreenshotSetUp.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnScreenshotSetUp.tbToolTip = ""
        Me.btnScreenshotSetUp.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnScreenshotSetUp.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnScreenshot
        '
        Me.btnScreenshot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.BindingForm = Nothing
        Me.btnScreenshot.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnScreenshot.Location = New System.Drawing.Point(16, 5)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnScreenshot.Selectable = True
        Me.btnScreenshot.Size = New System.Drawing.Size(18, 18)
        Me.btnScreenshot.TabIndex = 0
        Me.btnScreenshot.TabStop = False
        Me.btnScreenshot.tbAdriftIconWhenHover = False
        Me.btnScreenshot.tbAutoSize = False
        Me.btnScreenshot.tbAutoSizeEx = False
        Me.btnScreenshot.tbBackgroundImage = My.Resources.btn_refresh
        Me.btnScreenshot.tbBackgroundImageState = Welmero.Components.ImageState.Hover
        Me.btnScreenshot.tbBadgeNumber = 0
        Me.btnScreenshot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnScreenshot.tbIconHoldPlace = True
        Me.btnScreenshot.tbIconImage = Nothing
        Me.btnScreenshot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnScreenshot.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnScreenshot.tbIconMore = False
        Me.btnScreenshot.tbIconMouseDown = Nothing
        Me.btnScreenshot.tbIconMouseHover = Nothing
        Me.btnScreenshot.tbIconMouseLeave = Nothing
        Me.btnScreenshot.tbIconPlaceText = 2
        Me.btnScreenshot.tbImageDisabled = Nothing
        Me.btnScreenshot.tbImageMouseDown = Nothing
        Me.btnScreenshot.tbImageMouseHover = Nothing
        Me.btnScreenshot.tbImageMouseLeave = Nothing
        Me.btnScreenshot.tbShadow = False
        Me.btnScreenshot.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnScreenshot.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnScreenshot.tbShowToolTipOnButton = False
        Me.btnScreenshot.tbSplit = ""
        Me.btnScreenshot.tbText = ""
        Me.btnScreenshot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnScreenshot.tbTextColor = System.Drawing.Color.Black
        Me.btnScreenshot.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnScreenshot.tbTextColorDown = System.Drawing.Color.Black
        Me.btnScreenshot.tbTextColorHover = System.Drawing.Color.Black
        Me.btnScreenshot.tbTextEnable = False
        Me.btnScreenshot.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnScreenshot.tbToolTip = ""
        Me.btnScreenshot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnScreenshot.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblNotify)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(468, 31)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.BackImage
        Me.pnlTop.TabIndex = 0
        Me.pnlTop.tbBackgroundImage = My.Resources.screenshot_msg_bg
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = ""
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlTop.Visible = False
        '
        'lblNotify
        '
        Me.lblNotify.AutoSize = True
        Me.lblNotify.BackColor = System.Drawing.Color.Transparent
        Me.lblNotify.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNotify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.lblNotify.Location = New System.Drawing.Point(20, 9)
        Me.lblNotify.Name = "lblNotify"
        Me.lblNotify.Size = New System.Drawing.Size(397, 13)
        Me.lblNotify.TabIndex = 19
        Me.lblNotify.Text = "截图已经完成，想要对截图做个简单设置？"
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(445, 1)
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
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.Hover
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.Normal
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
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'picTopSplit
        '
        Me.picTopSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTopSplit.BackColor = System.Drawing.Color.Transparent
        Me.picTopSplit.Image = My.Resources.top_split
        Me.picTopSplit.Location = New System.Drawing.Point(435, 4)
        Me.picTopSplit.Name = "picTopSplit"
        Me.picTopSplit.Size = New System.Drawing.Size(2, 22)
        Me.picTopSplit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTopSplit.TabIndex = 25
        Me.picTopSplit.TabStop = False
        '
        'munSetUp
        '
        Me.munSetUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiScreenshot, Me.tsmiScreenshotShell})
        Me.munSetUp.Name = "munSetUp"
        Me.munSetUp.Size = New System.Drawing.Size(143, 48)
        '
        'tsmiScreenshot
        '
        Me.tsmiScreenshot.Name = "tsmiScreenshot"
        Me.tsmiScreenshot.Size = New System.Drawing.Size(142, 22)
        Me.tsmiScreenshot.Text = "窗体截图"
        '
        'tsmiScreenshotShell
        '
        Me.tsmiScreenshotShell.Name = "tsmiScreenshotShell"
        Me.tsmiScreenshotShell.Size = New System.Drawing.Size(142, 22)
        Me.tsmiScreenshotShell.Text = "区域截图"
        '
        'ScreenshotPreviewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(470, 460)
        Me.Controls.Add(Me.picTopSplit)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.pnlbg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = CType(3, Byte)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScreenshotPreviewForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "截图预览"
        Me.pnlbg.ResumeLayout(False)
        CType(Me.pbScreenshot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlScreenshot.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.picTopSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.munSetUp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlbg As System.Windows.Forms.Panel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents picTopSplit As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents lblNotify As System.Windows.Forms.Label
    Friend WithEvents pnlScreenshot As Welmero.Components.tbPanel
    Friend WithEvents btnScreenshotSetUp As Welmero.Components.tbButton
    Friend WithEvents btnScreenshot As Welmero.Components.tbButton
    Friend WithEvents pbScreenshot As System.Windows.Forms.PictureBox
    Friend WithEvents btnCopyToClipboard As Welmero.Components.tbButton
    Friend WithEvents btnSaveToPC As Welmero.Components.tbButton
    Friend WithEvents munSetUp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiScreenshotShell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
End Namespace
