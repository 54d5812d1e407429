Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents lblCopyright As Welmero.Components.tbLabel
    Friend WithEvents lblVersion As Welmero.Components.tbLabel
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_close = New Welmero.Components.tbButton
        Me.lblCopyright = New Welmero.Components.tbLabel
        Me.lblVersion = New Welmero.Components.tbLabel
        Me.lblHomeValue = New System.Windows.Forms.LinkLabel
        Me.lblSescription = New Welmero.Components.tbLabel
        Me.pnlBottom = New Welmero.Components.tbPanel
        Me.lblWelmero = New Welmero.Components.tbLabel
        Me.lblAttention = New Welmero.Components.tbLabel
        Me.pciQQweibo = New System.Windows.Forms.PictureBox
        Me.pciSinaweibo = New System.Windows.Forms.PictureBox
        Me.pnlBottom.SuspendLayout()
        CType(Me.pciQQweibo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pciSinaweibo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(586, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 8
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = False
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.LeaveFocusState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.HoverState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbIconReadOnly = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbReadOnly = False
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "0,0,0,0"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = Global.System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = Global.System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = Global.System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = Global.System.Drawing.Color.White
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Arial Unicode MS", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCopyright
        '
        Me.lblCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.ForeColor = System.Drawing.Color.White
        Me.lblCopyright.Location = New System.Drawing.Point(92, 48)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(429, 18)
        Me.lblCopyright.TabIndex = 42
        Me.lblCopyright.tbAdriftWhenHover = False
        Me.lblCopyright.tbAutoEllipsis = False
        Me.lblCopyright.tbAutoSize = False
        Me.lblCopyright.tbHideImage = False
        Me.lblCopyright.tbIconImage = Nothing
        Me.lblCopyright.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCopyright.tbIconPlaceText = 5
        Me.lblCopyright.tbShadow = False
        Me.lblCopyright.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblCopyright.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblCopyright.tbShowScrolling = False
        Me.lblCopyright.Text = "Copyright © 2009-2010 quameVik.org All Right Reserved"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(67, 46)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(232, 27)
        Me.lblVersion.TabIndex = 45
        Me.lblVersion.tbAdriftWhenHover = False
        Me.lblVersion.tbAutoEllipsis = False
        Me.lblVersion.tbAutoSize = False
        Me.lblVersion.tbHideImage = False
        Me.lblVersion.tbIconImage = Nothing
        Me.lblVersion.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVersion.tbIconPlaceText = 5
        Me.lblVersion.tbShadow = False
        Me.lblVersion.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblVersion.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblVersion.tbShowScrolling = False
        Me.lblVersion.Text = "版本：v{0}.{1}.{2}"
        '
        'lblHomeValue
        '
        Me.lblHomeValue.BackColor = System.Drawing.Color.Transparent
        Me.lblHomeValue.LinkColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.lblHomeValue.Location = New System.Drawing.Point(67, 227)
        Me.lblHomeValue.Name = "lblHomeValue"
        Me.lblHomeValue.Size = New System.Drawing.Size(191, 15)
        Me.lblHomeValue.TabIndex = 46
        Me.lblHomeValue.TabStop = True
        Me.lblHomeValue.Text = "http://www.vendor.example"
        '
        'lblSescription
        '
        Me.lblSescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSescription.BackColor = System.Drawing.Color.Transparent
        Me.lblSescription.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!)
        Me.lblSescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lblSescription.Location = New System.Drawing.Point(67, 92)
        Me.lblSescription.Name = "lblSescription"
        Me.lblSescription.Size = New System.Drawing.Size(494, 86)
        Me.lblSescription.TabIndex = 49
        Me.lblSescription.tbAdriftWhenHover = False
        Me.lblSescription.tbAutoEllipsis = False
        Me.lblSescription.tbAutoSize = False
        Me.lblSescription.tbHideImage = False
        Me.lblSescription.tbIconImage = Nothing
        Me.lblSescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSescription.tbIconPlaceText = 5
        Me.lblSescription.tbShadow = False
        Me.lblSescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblSescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblSescription.tbShowScrolling = False
        Me.lblSescription.Text = "欢迎你使用iTong.org iOS手机管理系统，它是一款专业、管理iOS手机CoreFoundation文件的图形工具，可以一站式打造你的手机，将你的手机做到极致的个性化，可以快速手起，应用，视频，铃音等各种手机资源，完全满足你的无限的要求。"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblWelmero)
        Me.pnlBottom.Controls.Add(Me.lblCopyright)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 268)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(612, 82)
        Me.pnlBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Autofit
        Me.pnlBottom.TabIndex = 50
        Me.pnlBottom.tbBackgroundImage = Global.My.Resources.Resources.pnl_bg_about_bottom
        Me.pnlBottom.tbShowWatermark = False
        Me.pnlBottom.tbSplit = "0,0,0,0"
        Me.pnlBottom.tbWatermark = Nothing
        Me.pnlBottom.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlBottom.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblWelmero
        '
        Me.lblWelmero.AutoSize = True
        Me.lblWelmero.BackColor = System.Drawing.Color.Transparent
        Me.lblWelmero.ForeColor = System.Drawing.Color.White
        Me.lblWelmero.Location = New System.Drawing.Point(241, 28)
        Me.lblWelmero.Name = "lblWelmero"
        Me.lblWelmero.Size = New System.Drawing.Size(130, 13)
        Me.lblWelmero.TabIndex = 51
        Me.lblWelmero.tbAdriftWhenHover = False
        Me.lblWelmero.tbAutoEllipsis = False
        Me.lblWelmero.tbAutoSize = True
        Me.lblWelmero.tbHideImage = False
        Me.lblWelmero.tbIconImage = Global.My.Resources.Resources.logo_13
        Me.lblWelmero.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWelmero.tbIconPlaceText = 5
        Me.lblWelmero.tbShadow = False
        Me.lblWelmero.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblWelmero.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblWelmero.tbShowScrolling = False
        Me.lblWelmero.Text = "quameVik.org"
        '
        'lblAttention
        '
        Me.lblAttention.AutoSize = True
        Me.lblAttention.BackColor = System.Drawing.Color.Transparent
        Me.lblAttention.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblAttention.Location = New System.Drawing.Point(67, 200)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(53, 12)
        Me.lblAttention.TabIndex = 51
        Me.lblAttention.tbAdriftWhenHover = False
        Me.lblAttention.tbAutoEllipsis = False
        Me.lblAttention.tbAutoSize = True
        Me.lblAttention.tbHideImage = False
        Me.lblAttention.tbIconImage = Nothing
        Me.lblAttention.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAttention.tbIconPlaceText = 5
        Me.lblAttention.tbShadow = False
        Me.lblAttention.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblAttention.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblAttention.tbShowScrolling = False
        Me.lblAttention.Text = "关注iTong.org"
        '
        'pciQQweibo
        '
        Me.pciQQweibo.BackColor = System.Drawing.Color.Transparent
        Me.pciQQweibo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pciQQweibo.Image = Global.My.Resources.Resources.icon_qqweibo
        Me.pciQQweibo.Location = New System.Drawing.Point(152, 198)
        Me.pciQQweibo.Name = "pciQQweibo"
        Me.pciQQweibo.Size = New System.Drawing.Size(15, 15)
        Me.pciQQweibo.TabIndex = 52
        Me.pciQQweibo.TabStop = False
        '
        'pciSinaweibo
        '
        Me.pciSinaweibo.BackColor = System.Drawing.Color.Transparent
        Me.pciSinaweibo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pciSinaweibo.Image = Global.My.Resources.Resources.icon_sinaweibo
        Me.pciSinaweibo.Location = New System.Drawing.Point(126, 198)
        Me.pciSinaweibo.Name = "pciSinaweibo"
        Me.pciSinaweibo.Size = New System.Drawing.Size(15, 15)
        Me.pciSinaweibo.TabIndex = 53
        Me.pciSinaweibo.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 350)
        Me.Controls.Add(Me.pciSinaweibo)
        Me.Controls.Add(Me.pciQQweibo)
        Me.Controls.Add(Me.lblAttention)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lblSescription)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblHomeValue)
        Me.Controls.Add(Me.btn_close)
        Me.MinimumSize = New System.Drawing.Size(11, 40)
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbAutoSetFormSize = True
        Me.tbGuiBackground = Global.My.Resources.Resources.pnl_bg_about
        Me.tbSplit = "0,7"
        Me.tbTitleLocation = New System.Drawing.Point(4, 7)
        Me.Text = "关于"
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.pciQQweibo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pciSinaweibo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHomeValue As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSescription As Welmero.Components.tbLabel
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents lblWelmero As Welmero.Components.tbLabel
    Friend WithEvents lblAttention As Welmero.Components.tbLabel
    Friend WithEvents pciQQweibo As System.Windows.Forms.PictureBox
    Friend WithEvents pciSinaweibo As System.Windows.Forms.PictureBox
End Class
End Namespace
