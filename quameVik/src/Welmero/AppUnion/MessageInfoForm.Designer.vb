Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageInfoForm
    Inherits Global.Welmero.Components.tbBaseGuiForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageInfoForm))
        Me.cbxRememberChoice = New System.Windows.Forms.CheckBox
        Me.btnNo = New Global.Welmero.Components.tbButton
        Me.btnYes = New Global.Welmero.Components.tbButton
        Me.pnlMain = New Global.Welmero.Components.tbPanel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btn_close = New Global.Welmero.Components.tbButton
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxRememberChoice
        '
        Me.cbxRememberChoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxRememberChoice.BackColor = System.Drawing.Color.Transparent
        Me.cbxRememberChoice.ForeColor = System.Drawing.Color.Black
        Me.cbxRememberChoice.Location = New System.Drawing.Point(12, 164)
        Me.cbxRememberChoice.Name = "cbxRememberChoice"
        Me.cbxRememberChoice.Size = New System.Drawing.Size(150, 26)
        Me.cbxRememberChoice.TabIndex = 12
        Me.cbxRememberChoice.Text = "以后也按这个选项处理"
        Me.cbxRememberChoice.UseVisualStyleBackColor = False
        '
        'btnNo
        '
        Me.btnNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNo.BackColor = System.Drawing.Color.Transparent
        Me.btnNo.BindingForm = Nothing
        Me.btnNo.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNo.Location = New System.Drawing.Point(251, 165)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnNo.Selectable = True
        Me.btnNo.Size = New System.Drawing.Size(68, 25)
        Me.btnNo.TabIndex = 11
        Me.btnNo.tbAdriftIconWhenHover = False
        Me.btnNo.tbAutoSize = False
        Me.btnNo.tbAutoSizeEx = False
        Me.btnNo.tbBackgroundImage = My.Resources.Resources.ButtonStyle_White
        Me.btnNo.tbBackgroundImageState = Global.Welmero.Components.ImageState.FourState
        Me.btnNo.tbBadgeNumber = 0
        Me.btnNo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNo.tbIconHoldPlace = True
        Me.btnNo.tbIconImage = Nothing
        Me.btnNo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNo.tbIconImageState = Global.Welmero.Components.ImageState.ImageNormal
        Me.btnNo.tbIconMore = False
        Me.btnNo.tbIconMouseDown = Nothing
        Me.btnNo.tbIconMouseHover = Nothing
        Me.btnNo.tbIconMouseLeave = Nothing
        Me.btnNo.tbIconPlaceText = 2
        Me.btnNo.tbImageDisabled = Nothing
        Me.btnNo.tbImageMouseDown = Nothing
        Me.btnNo.tbImageMouseHover = Nothing
        Me.btnNo.tbImageMouseLeave = Nothing
        Me.btnNo.tbShadow = False
        Me.btnNo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnNo.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNo.tbShowToolTipOnButton = False
        Me.btnNo.tbSplit = "|"
        Me.btnNo.tbText = "否(&N)"
        Me.btnNo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNo.tbTextColor = System.Drawing.Color.Black
        Me.btnNo.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnNo.tbTextColorDown = System.Drawing.Color.Black
        Me.btnNo.tbTextColorHover = System.Drawing.Color.Black
        Me.btnNo.tbTextEnable = False
        Me.btnNo.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNo.tbToolTip = ""
        Me.btnNo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNo.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnYes
        '
        Me.btnYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYes.BackColor = System.Drawing.Color.Transparent
        Me.btnYes.BindingForm = Nothing
        Me.btnYes.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnYes.Location = New System.Drawing.Point(168, 165)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnYes.Selectable = True
        Me.btnYes.Size = New System.Drawing.Size(77, 25)
        Me.btnYes.TabIndex = 10
        Me.btnYes.tbAdriftIconWhenHover = False
        Me.btnYes.tbAutoSize = False
        Me.btnYes.tbAutoSizeEx = False
        Me.btnYes.tbBackgroundImage = My.Resources.Resources.ButtonStyle1
        Me.btnYes.tbBackgroundImageState = Global.Welmero.Components.ImageState.FourState
        Me.btnYes.tbBadgeNumber = 0
        Me.btnYes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnYes.tbIconHoldPlace = True
        Me.btnYes.tbIconImage = Nothing
        Me.btnYes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbIconImageState = Global.Welmero.Components.ImageState.ImageNormal
        Me.btnYes.tbIconMore = False
        Me.btnYes.tbIconMouseDown = Nothing
        Me.btnYes.tbIconMouseHover = Nothing
        Me.btnYes.tbIconMouseLeave = Nothing
        Me.btnYes.tbIconPlaceText = 2
        Me.btnYes.tbImageDisabled = Nothing
        Me.btnYes.tbImageMouseDown = Nothing
        Me.btnYes.tbImageMouseHover = Nothing
        Me.btnYes.tbImageMouseLeave = Nothing
        Me.btnYes.tbShadow = False
        Me.btnYes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnYes.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnYes.tbShowToolTipOnButton = False
        Me.btnYes.tbSplit = "|"
        Me.btnYes.tbText = "是(&Y)"
        Me.btnYes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbTextColor = System.Drawing.Color.White
        Me.btnYes.tbTextColorDisable = System.Drawing.Color.White
        Me.btnYes.tbTextColorDown = System.Drawing.Color.White
        Me.btnYes.tbTextColorHover = System.Drawing.Color.White
        Me.btnYes.tbTextEnable = False
        Me.btnYes.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnYes.tbToolTip = ""
        Me.btnYes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnYes.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.lblMessage)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(333, 116)
        Me.pnlMain.SizeMode = Global.Welmero.Components.tbPanel.tbSizeMode.zoneMode
        Me.pnlMain.TabIndex = 9
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "|"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(18, 21)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(297, 80)
        Me.lblMessage.TabIndex = 3
        Me.lblMessage.Tag = ""
        Me.lblMessage.Text = "label1"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(311, -1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 13
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Global.Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Global.Welmero.Components.ImageState.ImageNormal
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
        Me.btn_close.tbSplit = "|"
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
        'MessageInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 203)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.cbxRememberChoice)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MessageInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = ""
        Me.TopMost = True
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbxRememberChoice As System.Windows.Forms.CheckBox
    Friend WithEvents btnNo As Welmero.Components.tbButton
    Friend WithEvents btnYes As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
End Namespace
