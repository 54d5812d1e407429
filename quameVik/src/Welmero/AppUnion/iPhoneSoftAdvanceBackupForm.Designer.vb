Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneSoftAdvanceBackupForm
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
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.btnIcon = New Welmero.Components.tbButton
        Me.lblIdentifier = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.gpbSelectItem = New System.Windows.Forms.GroupBox
        Me.ckbRemoveAfterBackup = New System.Windows.Forms.CheckBox
        Me.ckbBackAllRecord = New System.Windows.Forms.CheckBox
        Me.btn_close = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnOK = New Welmero.Components.tbButton
        Me.llblHow2Install = New System.Windows.Forms.LinkLabel
        Me.picBulb = New System.Windows.Forms.PictureBox
        Me.pnlMain.SuspendLayout()
        Me.gpbSelectItem.SuspendLayout()
        CType(Me.picBulb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.btnIcon)
        Me.pnlMain.Controls.Add(Me.lblIdentifier)
        Me.pnlMain.Controls.Add(Me.lblVersion)
        Me.pnlMain.Controls.Add(Me.lblName)
        Me.pnlMain.Controls.Add(Me.gpbSelectItem)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(398, 205)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 1
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "1,#e1e1e1"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnIcon
        '
        Me.btnIcon.BackColor = System.Drawing.Color.Transparent
        Me.btnIcon.BindingForm = Nothing
        Me.btnIcon.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIcon.Location = New System.Drawing.Point(26, 12)
        Me.btnIcon.Name = "btnIcon"
        Me.btnIcon.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnIcon.Selectable = True
        Me.btnIcon.Size = New System.Drawing.Size(76, 76)
        Me.btnIcon.TabIndex = 26
        Me.btnIcon.tbAdriftIconWhenHover = False
        Me.btnIcon.tbAutoSize = False
        Me.btnIcon.tbAutoSizeEx = False
        Me.btnIcon.tbBackgroundImage = Nothing
        Me.btnIcon.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnIcon.tbBadgeNumber = 0
        Me.btnIcon.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIcon.tbIconHoldPlace = True
        Me.btnIcon.tbIconImage = Nothing
        Me.btnIcon.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnIcon.tbIconMore = False
        Me.btnIcon.tbIconMouseDown = Nothing
        Me.btnIcon.tbIconMouseHover = Nothing
        Me.btnIcon.tbIconMouseLeave = Nothing
        Me.btnIcon.tbIconPlaceText = 2
        Me.btnIcon.tbImageDisabled = Nothing
        Me.btnIcon.tbImageMouseDown = Nothing
        Me.btnIcon.tbImageMouseHover = Nothing
        Me.btnIcon.tbImageMouseLeave = Nothing
        Me.btnIcon.tbShadow = False
        Me.btnIcon.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnIcon.tbShowToolTipOnButton = False
        Me.btnIcon.tbSplit = ""
        Me.btnIcon.tbText = ""
        Me.btnIcon.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbTextColor = System.Drawing.Color.White
        Me.btnIcon.tbTextColorDisable = System.Drawing.Color.White
        Me.btnIcon.tbTextColorDown = System.Drawing.Color.White
        Me.btnIcon.tbTextColorHover = System.Drawing.Color.White
        Me.btnIcon.tbTextEnable = False
        Me.btnIcon.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIcon.tbToolTip = ""
        Me.btnIcon.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnIcon.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblIdentifier
        '
        Me.lblIdentifier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIdentifier.Location = New System.Drawing.Point(107, 65)
        Me.lblIdentifier.Name = "lblIdentifier"
        Me.lblIdentifier.Size = New System.Drawing.Size(284, 14)
        Me.lblIdentifier.TabIndex = 25
        Me.lblIdentifier.Text = "com.00k.welmero"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Location = New System.Drawing.Point(107, 51)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(284, 13)
        Me.lblVersion.TabIndex = 25
        Me.lblVersion.Text = "应用版本:"
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblName.Location = New System.Drawing.Point(107, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(284, 14)
        Me.lblName.TabIndex = 25
        Me.lblName.Text = "App名称:"
        '
        'gpbSelectItem
        '
        Me.gpbSelectItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbSelectItem.Controls.Add(Me.ckbRemoveAfterBackup)
        Me.gpbSelectItem.Controls.Add(Me.ckbBackAllRecord)
        Me.gpbSelectItem.Location = New System.Drawing.Point(33, 94)
        Me.gpbSelectItem.Name = "gpbSelectItem"
        Me.gpbSelectItem.Size = New System.Drawing.Size(333, 103)
        Me.gpbSelectItem.TabIndex = 6
        Me.gpbSelectItem.TabStop = False
        Me.gpbSelectItem.Text = "选择项"
        '
        'ckbRemoveAfterBackup
        '
        Me.ckbRemoveAfterBackup.AutoSize = True
        Me.ckbRemoveAfterBackup.Location = New System.Drawing.Point(33, 63)
        Me.ckbRemoveAfterBackup.Name = "ckbRemoveAfterBackup"
        Me.ckbRemoveAfterBackup.Size = New System.Drawing.Size(180, 16)
        Me.ckbRemoveAfterBackup.TabIndex = 1
        Me.ckbRemoveAfterBackup.Text = ""
        Me.ckbRemoveAfterBackup.UseVisualStyleBackColor = True
        '
        'ckbBackAllRecord
        '
        Me.ckbBackAllRecord.AutoSize = True
        Me.ckbBackAllRecord.Checked = True
        Me.ckbBackAllRecord.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbBackAllRecord.Location = New System.Drawing.Point(33, 31)
        Me.ckbBackAllRecord.Name = "ckbBackAllRecord"
        Me.ckbBackAllRecord.Size = New System.Drawing.Size(162, 16)
        Me.ckbBackAllRecord.TabIndex = 0
        Me.ckbBackAllRecord.Text = ""
        Me.ckbBackAllRecord.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(376, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 10
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.Resources.btn_close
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
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(299, 250)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.Resources.ButtonStyle_White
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
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = ""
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
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(222, 250)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(73, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBackgroundImage = My.Resources.Resources.ButtonStyle1
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbIconPlaceText = 2
        Me.btnOK.tbImageDisabled = Nothing
        Me.btnOK.tbImageMouseDown = Nothing
        Me.btnOK.tbImageMouseHover = Nothing
        Me.btnOK.tbImageMouseLeave = Nothing
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = "1,#31623b,1"
        Me.btnOK.tbText = "立即备份"
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOK.tbTextColorDown = System.Drawing.Color.White
        Me.btnOK.tbTextColorHover = System.Drawing.Color.White
        Me.btnOK.tbTextEnable = False
        Me.btnOK.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'llblHow2Install
        '
        Me.llblHow2Install.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llblHow2Install.AutoSize = True
        Me.llblHow2Install.BackColor = System.Drawing.Color.Transparent
        Me.llblHow2Install.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.llblHow2Install.Location = New System.Drawing.Point(33, 256)
        Me.llblHow2Install.Name = "llblHow2Install"
        Me.llblHow2Install.Size = New System.Drawing.Size(173, 12)
        Me.llblHow2Install.TabIndex = 11
        Me.llblHow2Install.TabStop = True
        Me.llblHow2Install.Text = "这个版本如何安装老版本程序?"
        Me.llblHow2Install.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picBulb
        '
        Me.picBulb.BackColor = System.Drawing.Color.Transparent
        Me.picBulb.Image = My.Resources.Resources.icon_bulb
        Me.picBulb.Location = New System.Drawing.Point(15, 254)
        Me.picBulb.Name = "picBulb"
        Me.picBulb.Size = New System.Drawing.Size(16, 16)
        Me.picBulb.TabIndex = 27
        Me.picBulb.TabStop = False
        '
        'iPhoneSoftAdvanceBackupForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.picBulb)
        Me.Controls.Add(Me.llblHow2Install)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "iPhoneSoftAdvanceBackupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.Resources.subForm_bg
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "同步助手"
        Me.pnlMain.ResumeLayout(False)
        Me.gpbSelectItem.ResumeLayout(False)
        Me.gpbSelectItem.PerformLayout()
        CType(Me.picBulb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents gpbSelectItem As System.Windows.Forms.GroupBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblIdentifier As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents ckbBackAllRecord As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRemoveAfterBackup As System.Windows.Forms.CheckBox
    Friend WithEvents llblHow2Install As System.Windows.Forms.LinkLabel
    Friend WithEvents picBulb As System.Windows.Forms.PictureBox
    Friend WithEvents btnIcon As Welmero.Components.tbButton
End Class
End Namespace
