Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhotoInfo
    Inherits Welmero.Components.tbBaseGuiForm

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMessage = New Welmero.Components.tbLabel()
        Me.picHome = New Welmero.AppUnion.ImageSearch.tbPicBox()
        Me.picCloseBackstage = New Welmero.AppUnion.ImageSearch.tbPicBox()
        Me.lblStep1 = New Welmero.Components.tbLabel()
        Me.lblStep2 = New Welmero.Components.tbLabel()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnOk = New Welmero.Components.tbButton()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.picSplitLeft = New System.Windows.Forms.PictureBox()
        CType(Me.picSplitLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblMessage.Location = New System.Drawing.Point(20, 58)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(426, 62)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.tbAdriftWhenHover = False
        Me.lblMessage.tbAutoEllipsis = False
        Me.lblMessage.tbAutoSize = False
        Me.lblMessage.tbHideImage = False
        Me.lblMessage.tbIconImage = Nothing
        Me.lblMessage.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.tbIconPlaceText = 5
        Me.lblMessage.tbShadow = False
        Me.lblMessage.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblMessage.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblMessage.tbShowScrolling = False
        Me.lblMessage.Text = "将照片从原来的位置移动到新的位置："
        '
        'picHome
        '
        Me.picHome.BackColor = System.Drawing.Color.Transparent
        Me.picHome.BackgroundImage = My.Resources.icon_home
        Me.picHome.IsChecked = False
        Me.picHome.Location = New System.Drawing.Point(40, 145)
        Me.picHome.Name = "picHome"
        Me.picHome.Size = New System.Drawing.Size(110, 110)
        Me.picHome.TabIndex = 1
        '
        'picCloseBackstage
        '
        Me.picCloseBackstage.BackColor = System.Drawing.Color.Transparent
        Me.picCloseBackstage.BackgroundImage = My.Resources.close_backstage
        Me.picCloseBackstage.IsChecked = False
        Me.picCloseBackstage.Location = New System.Drawing.Point(238, 128)
        Me.picCloseBackstage.Name = "picCloseBackstage"
        Me.picCloseBackstage.Size = New System.Drawing.Size(188, 127)
        Me.picCloseBackstage.TabIndex = 2
        '
        'lblStep1
        '
        Me.lblStep1.BackColor = System.Drawing.Color.Transparent
        Me.lblStep1.Location = New System.Drawing.Point(34, 284)
        Me.lblStep1.Name = "lblStep1"
        Me.lblStep1.Size = New System.Drawing.Size(177, 26)
        Me.lblStep1.TabIndex = 3
        Me.lblStep1.tbAdriftWhenHover = False
        Me.lblStep1.tbAutoEllipsis = False
        Me.lblStep1.tbAutoSize = False
        Me.lblStep1.tbHideImage = False
        Me.lblStep1.tbIconImage = My.Resources.icon_step1
        Me.lblStep1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStep1.tbIconPlaceText = 5
        Me.lblStep1.tbShadow = False
        Me.lblStep1.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblStep1.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblStep1.tbShowScrolling = False
        Me.lblStep1.Text = "按住键盘上的 Command  键将文件从："
        Me.lblStep1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStep2
        '
        Me.lblStep2.BackColor = System.Drawing.Color.Transparent
        Me.lblStep2.Location = New System.Drawing.Point(236, 284)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(212, 26)
        Me.lblStep2.TabIndex = 4
        Me.lblStep2.tbAdriftWhenHover = False
        Me.lblStep2.tbAutoEllipsis = False
        Me.lblStep2.tbAutoSize = False
        Me.lblStep2.tbHideImage = False
        Me.lblStep2.tbIconImage = My.Resources.icon_step2
        Me.lblStep2.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStep2.tbIconPlaceText = 5
        Me.lblStep2.tbShadow = False
        Me.lblStep2.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblStep2.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblStep2.tbShowScrolling = False
        Me.lblStep2.Text = "然后用鼠标将它拖放到："
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(358, 338)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbImageDisabled = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "取消"
        Me.btnCancel.tbText = "取消"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.BindingForm = Nothing
        Me.btnOk.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOk.Location = New System.Drawing.Point(267, 338)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOk.Selectable = True
        Me.btnOk.Size = New System.Drawing.Size(77, 25)
        Me.btnOk.TabIndex = 12
        Me.btnOk.tbAdriftIconWhenHover = False
        Me.btnOk.tbAutoSize = False
        Me.btnOk.tbAutoSizeEx = False
        Me.btnOk.tbBackgroundImage = My.Resources.ButtonStyle1
        Me.btnOk.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOk.tbBadgeNumber = 0
        Me.btnOk.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOk.tbIconHoldPlace = True
        Me.btnOk.tbIconImage = Nothing
        Me.btnOk.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOk.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOk.tbIconMore = False
        Me.btnOk.tbIconMouseDown = Nothing
        Me.btnOk.tbIconMouseHover = Nothing
        Me.btnOk.tbIconMouseLeave = Nothing
        Me.btnOk.tbIconPlaceText = 2
        Me.btnOk.tbImageDisabled = Nothing
        Me.btnOk.tbImageMouseDown = Nothing
        Me.btnOk.tbImageMouseHover = Nothing
        Me.btnOk.tbImageMouseLeave = Nothing
        Me.btnOk.tbShadow = False
        Me.btnOk.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOk.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOk.tbShowToolTipOnButton = False
        Me.btnOk.tbSplit = "进入文件夹"
        Me.btnOk.tbText = ""
        Me.btnOk.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOk.tbTextColor = System.Drawing.Color.White
        Me.btnOk.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOk.tbTextColorDown = System.Drawing.Color.White
        Me.btnOk.tbTextColorHover = System.Drawing.Color.White
        Me.btnOk.tbTextEnable = False
        Me.btnOk.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOk.tbToolTip = ""
        Me.btnOk.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOk.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(434, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 14
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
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
        Me.btn_close.tbSplit = "关闭"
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
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'picSplitLeft
        '
        Me.picSplitLeft.BackColor = System.Drawing.Color.Transparent
        Me.picSplitLeft.Image = My.Resources.top_split
        Me.picSplitLeft.Location = New System.Drawing.Point(429, 4)
        Me.picSplitLeft.Name = "picSplitLeft"
        Me.picSplitLeft.Size = New System.Drawing.Size(2, 22)
        Me.picSplitLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSplitLeft.TabIndex = 27
        Me.picSplitLeft.TabStop = False
        '
        'PhotoInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(460, 386)
        Me.Controls.Add(Me.picSplitLeft)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblStep2)
        Me.Controls.Add(Me.lblStep1)
        Me.Controls.Add(Me.picCloseBackstage)
        Me.Controls.Add(Me.picHome)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Name = "PhotoInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbGuiWatermark = Nothing
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "添加图片"
        CType(Me.picSplitLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As Welmero.Components.tbLabel
    Friend WithEvents picHome As Welmero.AppUnion.ImageSearch.tbPicBox
    Friend WithEvents picCloseBackstage As Welmero.AppUnion.ImageSearch.tbPicBox
    Friend WithEvents lblStep1 As Welmero.Components.tbLabel
    Friend WithEvents lblStep2 As Welmero.Components.tbLabel
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOk As Welmero.Components.tbButton
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents picSplitLeft As System.Windows.Forms.PictureBox
End Class
End Namespace
