Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGuid
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnUsb = New Welmero.Components.tbButton
        Me.picUsb = New System.Windows.Forms.PictureBox
        Me.lblUSB = New Welmero.Components.tbLabel
        Me.lblUsbDescription = New Welmero.Components.tbLabel
        Me.lblTitle = New Welmero.Components.tbLabel
        CType(Me.picUsb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUsb
        '
        Me.btnUsb.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnUsb.BackColor = System.Drawing.Color.Transparent
        Me.btnUsb.BindingForm = Nothing
        Me.btnUsb.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUsb.Location = New System.Drawing.Point(191, 175)
        Me.btnUsb.Name = "btnUsb"
        Me.btnUsb.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnUsb.Selectable = True
        Me.btnUsb.Size = New System.Drawing.Size(344, 23)
        Me.btnUsb.TabIndex = 18
        Me.btnUsb.tbAdriftIconWhenHover = False
        Me.btnUsb.tbAutoSize = False
        Me.btnUsb.tbAutoSizeEx = False
        Me.btnUsb.tbBackgroundImage = Nothing
        Me.btnUsb.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnUsb.tbBadgeNumber = 0
        Me.btnUsb.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUsb.tbEndEllipsis = False
        Me.btnUsb.tbIconHoldPlace = True
        Me.btnUsb.tbIconImage = My.Resources.Resources.welcome_icon_arrow
        Me.btnUsb.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUsb.tbIconImageState = Welmero.Components.ImageState.Down
        Me.btnUsb.tbIconMore = False
        Me.btnUsb.tbIconMouseDown = Nothing
        Me.btnUsb.tbIconMouseHover = Nothing
        Me.btnUsb.tbIconMouseLeave = Nothing
        Me.btnUsb.tbIconPlaceText = 0
        Me.btnUsb.tbIconReadOnly = Nothing
        Me.btnUsb.tbImageMouseDown = Nothing
        Me.btnUsb.tbImageMouseHover = Nothing
        Me.btnUsb.tbImageMouseLeave = Nothing
        Me.btnUsb.tbReadOnly = False
        Me.btnUsb.tbShadow = False
        Me.btnUsb.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnUsb.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnUsb.tbShowToolTipOnButton = False
        Me.btnUsb.tbSplit = ""
        Me.btnUsb.tbText = ""
        Me.btnUsb.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUsb.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnUsb.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnUsb.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnUsb.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnUsb.tbTextMouseDownPlace = 2
        Me.btnUsb.tbToolTip = ""
        Me.btnUsb.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnUsb.tbToolTipFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnUsb.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picUsb
        '
        Me.picUsb.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picUsb.Image = CType(My.Resources.Resources.welcome_pic_usb_large, System.Drawing.Image)
        Me.picUsb.Location = New System.Drawing.Point(121, 178)
        Me.picUsb.Name = "picUsb"
        Me.picUsb.Size = New System.Drawing.Size(559, 743)
        Me.picUsb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picUsb.TabIndex = 15
        Me.picUsb.TabStop = False
        '
        'lblUSB
        '
        Me.lblUSB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUSB.BackColor = System.Drawing.Color.Transparent
        Me.lblUSB.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblUSB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.lblUSB.Location = New System.Drawing.Point(188, 20)
        Me.lblUSB.Name = "lblUSB"
        Me.lblUSB.Size = New System.Drawing.Size(347, 23)
        Me.lblUSB.TabIndex = 11
        Me.lblUSB.tbAdriftWhenHover = False
        Me.lblUSB.tbAutoEllipsis = False
        Me.lblUSB.tbAutoSize = False
        Me.lblUSB.tbHideImage = False
        Me.lblUSB.tbIconImage = CType(My.Resources.Resources.welcome_icon_usb_conn, System.Drawing.Image)
        Me.lblUSB.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUSB.tbIconPlaceText = 5
        Me.lblUSB.tbShadow = False
        Me.lblUSB.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblUSB.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblUSB.tbShowScrolling = False
        Me.lblUSB.Text = "USB调试模式功能已全面开启。"
        Me.lblUSB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUSB.Visible = False
        '
        'lblUsbDescription
        '
        Me.lblUsbDescription.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblUsbDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblUsbDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblUsbDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.lblUsbDescription.Location = New System.Drawing.Point(195, 144)
        Me.lblUsbDescription.Name = "lblUsbDescription"
        Me.lblUsbDescription.Size = New System.Drawing.Size(560, 23)
        Me.lblUsbDescription.TabIndex = 8
        Me.lblUsbDescription.tbAdriftWhenHover = False
        Me.lblUsbDescription.tbAutoEllipsis = False
        Me.lblUsbDescription.tbAutoSize = False
        Me.lblUsbDescription.tbHideImage = False
        Me.lblUsbDescription.tbIconImage = CType(My.Resources.Resources.welcome_icon_usb_conn, System.Drawing.Image)
        Me.lblUsbDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUsbDescription.tbIconPlaceText = 5
        Me.lblUsbDescription.tbShadow = False
        Me.lblUsbDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblUsbDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblUsbDescription.tbShowScrolling = False
        Me.lblUsbDescription.Text = "至iTunes助手客户端"
        Me.lblUsbDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(193, 88)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(452, 41)
        Me.lblTitle.TabIndex = 7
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
        Me.lblTitle.Text = "未检测到已连接的设备"
        '
        'frmGuid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.btnUsb)
        Me.Controls.Add(Me.lblUSB)
        Me.Controls.Add(Me.lblUsbDescription)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picUsb)
        Me.MinimumSize = New System.Drawing.Size(0, 4)
        Me.Name = "frmGuid"
        Me.tbGuiWatermarkLocation = New System.Drawing.Point(420, 92)
        Me.tbSplit = "|"
        Me.Text = "iTunes助手温馨提醒"
        CType(Me.picUsb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnUsb As Welmero.Components.tbButton
    Friend WithEvents picUsb As System.Windows.Forms.PictureBox
    Friend WithEvents lblUSB As Welmero.Components.tbLabel
    Friend WithEvents lblUsbDescription As Welmero.Components.tbLabel
    Friend WithEvents lblTitle As Welmero.Components.tbLabel

End Class
End Namespace
