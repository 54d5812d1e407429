Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhotoInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhotoInfo))
        Me.btn_close = New Welmero.Components.tbButton
        Me.btnOk = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.lblMessage = New Welmero.Components.tbLabel
        Me.lblStep1 = New Welmero.Components.tbLabel
        Me.lblStep2 = New Welmero.Components.tbLabel
        Me.picHome = New Welmero.Components.tbPictureBox
        Me.picCloseApp = New Welmero.Components.tbPictureBox
        Me.cbxNoShow = New Welmero.Components.tbCheckBox
        CType(Me.picHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCloseApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(433, 3)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 8
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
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
        Me.btn_close.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.BindingForm = Nothing
        Me.btnOk.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOk.Location = New System.Drawing.Point(268, 339)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOk.Selectable = True
        Me.btnOk.Size = New System.Drawing.Size(77, 25)
        Me.btnOk.TabIndex = 9
        Me.btnOk.tbAdriftIconWhenHover = False
        Me.btnOk.tbAutoSize = False
        Me.btnOk.tbAutoSizeEx = False
        Me.btnOk.tbBackgroundImage = Global.My.Resources.Resources.btn_4_white
        Me.btnOk.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOk.tbBadgeNumber = 0
        Me.btnOk.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOk.tbEndEllipsis = False
        Me.btnOk.tbIconHoldPlace = True
        Me.btnOk.tbIconImage = Nothing
        Me.btnOk.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOk.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOk.tbIconMore = False
        Me.btnOk.tbIconMouseDown = Nothing
        Me.btnOk.tbIconMouseHover = Nothing
        Me.btnOk.tbIconMouseLeave = Nothing
        Me.btnOk.tbIconPlaceText = 2
        Me.btnOk.tbIconReadOnly = Nothing
        Me.btnOk.tbImageMouseDown = Nothing
        Me.btnOk.tbImageMouseHover = Nothing
        Me.btnOk.tbImageMouseLeave = Nothing
        Me.btnOk.tbReadOnly = False
        Me.btnOk.tbShadow = False
        Me.btnOk.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOk.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOk.tbShowToolTipOnButton = False
        Me.btnOk.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        Me.btnOk.tbText = "OK"
        Me.btnOk.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOk.tbTextColor = System.Drawing.Color.Black
        Me.btnOk.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOk.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOk.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOk.tbTextMouseDownPlace = 0
        Me.btnOk.tbToolTip = ""
        Me.btnOk.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOk.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnOk.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(351, 339)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = Global.My.Resources.Resources.btn_4_white
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbEndEllipsis = False
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbIconReadOnly = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        Me.btnCancel.tbText = "Cancel"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.Location = New System.Drawing.Point(18, 50)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(425, 36)
        Me.lblMessage.TabIndex = 11
        Me.lblMessage.tbAdriftWhenHover = False
        Me.lblMessage.tbAutoEllipsis = False
        Me.lblMessage.tbAutoSize = True
        Me.lblMessage.tbHideImage = False
        Me.lblMessage.tbIconImage = Nothing
        Me.lblMessage.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.tbIconPlaceText = 5
        Me.lblMessage.tbShadow = False
        Me.lblMessage.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblMessage.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblMessage.tbShowScrolling = False
        Me.lblMessage.Text = "Message"
        '
        'lblStep1
        '
        Me.lblStep1.BackColor = System.Drawing.Color.Transparent
        Me.lblStep1.Location = New System.Drawing.Point(34, 271)
        Me.lblStep1.Name = "lblStep1"
        Me.lblStep1.Size = New System.Drawing.Size(197, 51)
        Me.lblStep1.TabIndex = 12
        Me.lblStep1.tbAdriftWhenHover = False
        Me.lblStep1.tbAutoEllipsis = False
        Me.lblStep1.tbAutoSize = False
        Me.lblStep1.tbHideImage = False
        Me.lblStep1.tbIconImage = Global.My.Resources.Resources.icon_step1
        Me.lblStep1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStep1.tbIconPlaceText = 5
        Me.lblStep1.tbShadow = False
        Me.lblStep1.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblStep1.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblStep1.tbShowScrolling = False
        Me.lblStep1.Text = "在iPhone上使用ItunesAssistant，备份iPhone！"
        Me.lblStep1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStep2
        '
        Me.lblStep2.BackColor = System.Drawing.Color.Transparent
        Me.lblStep2.Location = New System.Drawing.Point(236, 271)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(216, 51)
        Me.lblStep2.TabIndex = 13
        Me.lblStep2.tbAdriftWhenHover = False
        Me.lblStep2.tbAutoEllipsis = False
        Me.lblStep2.tbAutoSize = False
        Me.lblStep2.tbHideImage = False
        Me.lblStep2.tbIconImage = Global.My.Resources.Resources.icon_step2
        Me.lblStep2.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStep2.tbIconPlaceText = 5
        Me.lblStep2.tbShadow = False
        Me.lblStep2.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblStep2.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblStep2.tbShowScrolling = False
        Me.lblStep2.Text = "务必：在iTunes上备份iPhone！"
        Me.lblStep2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picHome
        '
        Me.picHome.BackColor = System.Drawing.Color.Transparent
        Me.picHome.BackgroundImage = Global.My.Resources.Resources.icon_home
        Me.picHome.Location = New System.Drawing.Point(40, 145)
        Me.picHome.Name = "picHome"
        Me.picHome.Size = New System.Drawing.Size(110, 110)
        Me.picHome.TabIndex = 14
        Me.picHome.TabStop = False
        Me.picHome.tbAutoSize = False
        Me.picHome.tbBackgroundImage = Nothing
        Me.picHome.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        '
        'picCloseApp
        '
        Me.picCloseApp.BackColor = System.Drawing.Color.Transparent
        Me.picCloseApp.BackgroundImage = Global.My.Resources.Resources.close_app
        Me.picCloseApp.Location = New System.Drawing.Point(238, 128)
        Me.picCloseApp.Name = "picCloseApp"
        Me.picCloseApp.Size = New System.Drawing.Size(188, 127)
        Me.picCloseApp.TabIndex = 15
        Me.picCloseApp.TabStop = False
        Me.picCloseApp.tbAutoSize = False
        Me.picCloseApp.tbBackgroundImage = Nothing
        Me.picCloseApp.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        '
        'cbxNoShow
        '
        Me.cbxNoShow.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbxNoShow.BackColor = System.Drawing.Color.Transparent
        Me.cbxNoShow.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.cbxNoShow.Location = New System.Drawing.Point(18, 340)
        Me.cbxNoShow.Name = "cbxNoShow"
        Me.cbxNoShow.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.cbxNoShow.Size = New System.Drawing.Size(208, 22)
        Me.cbxNoShow.TabIndex = 22
        Me.cbxNoShow.tbAdriftIconWhenHover = False
        Me.cbxNoShow.tbAutoSize = False
        Me.cbxNoShow.tbAutoSizeEx = False
        Me.cbxNoShow.tbIconChecked = CType(resources.GetObject("cbxNoShow.tbIconChecked"), System.Drawing.Image)
        Me.cbxNoShow.tbIconCheckedMouseDown = Nothing
        Me.cbxNoShow.tbIconCheckedMouseHover = Nothing
        Me.cbxNoShow.tbIconCheckedMouseLeave = Nothing
        Me.cbxNoShow.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxNoShow.tbIconHoldPlace = True
        Me.cbxNoShow.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxNoShow.tbIconPlaceText = 1
        Me.cbxNoShow.tbIconUnChecked = CType(resources.GetObject("cbxNoShow.tbIconUnChecked"), System.Drawing.Image)
        Me.cbxNoShow.tbIconUnCheckedMouseDown = Nothing
        Me.cbxNoShow.tbIconUnCheckedMouseHover = Nothing
        Me.cbxNoShow.tbIconUnCheckedMouseLeave = Nothing
        Me.cbxNoShow.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxNoShow.tbImageBackground = Nothing
        Me.cbxNoShow.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.cbxNoShow.tbImageCheckedMouseDown = Nothing
        Me.cbxNoShow.tbImageCheckedMouseHover = Nothing
        Me.cbxNoShow.tbImageCheckedMouseLeave = Nothing
        Me.cbxNoShow.tbImageUnCheckedMouseDown = Nothing
        Me.cbxNoShow.tbImageUnCheckedMouseHover = Nothing
        Me.cbxNoShow.tbImageUnCheckedMouseLeave = Nothing
        Me.cbxNoShow.tbReadOnly = False
        Me.cbxNoShow.tbShadow = False
        Me.cbxNoShow.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.cbxNoShow.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.cbxNoShow.tbSplit = Global.Microsoft.VisualBasic.ChrW(7).ToString
        Me.cbxNoShow.tbToolTip = ""
        Me.cbxNoShow.Text = "No longer show"
        Me.cbxNoShow.UseVisualStyleBackColor = False
        '
        'frmPhotoInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 386)
        Me.Controls.Add(Me.cbxNoShow)
        Me.Controls.Add(Me.picCloseApp)
        Me.Controls.Add(Me.picHome)
        Me.Controls.Add(Me.lblStep2)
        Me.Controls.Add(Me.lblStep1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btn_close)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmPhotoInfo"
        Me.tbGuiBackground = Global.My.Resources.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = "vista"
        Me.tbTitleBackColor = System.Drawing.Color.Transparent
        Me.tbTitleForeColor = System.Drawing.Color.Black
        Me.Text = "Advice"
        CType(Me.picHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCloseApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnOk As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents lblMessage As Welmero.Components.tbLabel
    Friend WithEvents lblStep1 As Welmero.Components.tbLabel
    Friend WithEvents lblStep2 As Welmero.Components.tbLabel
    Friend WithEvents picHome As Welmero.Components.tbPictureBox
    Friend WithEvents picCloseApp As Welmero.Components.tbPictureBox
    Friend WithEvents cbxNoShow As Welmero.Components.tbCheckBox
End Class
End Namespace
