Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactConfirm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContactConfirm))
        Me.btnCancel = New Welmero.Components.tbButton
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.lblContact = New System.Windows.Forms.Label
        Me.btnSkip = New Welmero.Components.tbButton
        Me.btnCreateNew = New Welmero.Components.tbButton
        Me.btnCover = New Welmero.Components.tbButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_close = New Welmero.Components.tbButton
        Me.chkUnPrompt = New System.Windows.Forms.CheckBox
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(397, 385)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.Resources.ButtonStyle1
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
        Me.btnCancel.tbImageDisabled = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = True
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = Nothing
        Me.btnCancel.tbText = Nothing
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.White
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblContact)
        Me.pnlMain.Controls.Add(Me.btnSkip)
        Me.pnlMain.Controls.Add(Me.btnCreateNew)
        Me.pnlMain.Controls.Add(Me.btnCover)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Location = New System.Drawing.Point(1, 35)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(481, 348)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 4
        Me.pnlMain.tbBackgroundImage = My.Resources.Resources.ContainerBackground
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = Nothing
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblContact.Location = New System.Drawing.Point(20, 316)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(76, 16)
        Me.lblContact.TabIndex = 8
        Me.lblContact.Text = "联系人数量"
        '
        'btnSkip
        '
        Me.btnSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnSkip.BindingForm = Nothing
        Me.btnSkip.Font = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnSkip.Location = New System.Drawing.Point(43, 239)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnSkip.Selectable = True
        Me.btnSkip.Size = New System.Drawing.Size(392, 69)
        Me.btnSkip.TabIndex = 7
        Me.btnSkip.tbAdriftIconWhenHover = False
        Me.btnSkip.tbAutoSize = False
        Me.btnSkip.tbAutoSizeEx = False
        Me.btnSkip.tbBackgroundImage = My.Resources.Resources.file_copy_button
        Me.btnSkip.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnSkip.tbBadgeNumber = 0
        Me.btnSkip.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSkip.tbIconHoldPlace = True
        Me.btnSkip.tbIconImage = My.Resources.Resources.file_arrow
        Me.btnSkip.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSkip.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSkip.tbIconMore = False
        Me.btnSkip.tbIconMouseDown = Nothing
        Me.btnSkip.tbIconMouseHover = Nothing
        Me.btnSkip.tbIconMouseLeave = My.Resources.Resources.file_arrow
        Me.btnSkip.tbImageDisabled = Nothing
        Me.btnSkip.tbImageMouseDown = Nothing
        Me.btnSkip.tbImageMouseHover = Nothing
        Me.btnSkip.tbImageMouseLeave = Nothing
        Me.btnSkip.tbShadow = False
        Me.btnSkip.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSkip.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSkip.tbShowToolTipOnButton = True
        Me.btnSkip.tbSplit = Nothing
        Me.btnSkip.tbText = Nothing
        Me.btnSkip.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSkip.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbTextEnable = False
        Me.btnSkip.tbTextFont = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnSkip.tbToolTip = "保留或忽略手机已有联系人"
        Me.btnSkip.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCreateNew
        '
        Me.btnCreateNew.BackColor = System.Drawing.Color.Transparent
        Me.btnCreateNew.BindingForm = Nothing
        Me.btnCreateNew.Font = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnCreateNew.Location = New System.Drawing.Point(43, 155)
        Me.btnCreateNew.Name = "btnCreateNew"
        Me.btnCreateNew.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCreateNew.Selectable = True
        Me.btnCreateNew.Size = New System.Drawing.Size(392, 69)
        Me.btnCreateNew.TabIndex = 5
        Me.btnCreateNew.tbAdriftIconWhenHover = False
        Me.btnCreateNew.tbAutoSize = False
        Me.btnCreateNew.tbAutoSizeEx = False
        Me.btnCreateNew.tbBackgroundImage = My.Resources.Resources.file_copy_button
        Me.btnCreateNew.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCreateNew.tbBadgeNumber = 0
        Me.btnCreateNew.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCreateNew.tbIconHoldPlace = True
        Me.btnCreateNew.tbIconImage = My.Resources.Resources.file_arrow
        Me.btnCreateNew.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateNew.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCreateNew.tbIconMore = False
        Me.btnCreateNew.tbIconMouseDown = Nothing
        Me.btnCreateNew.tbIconMouseHover = Nothing
        Me.btnCreateNew.tbIconMouseLeave = My.Resources.Resources.file_arrow
        Me.btnCreateNew.tbImageDisabled = Nothing
        Me.btnCreateNew.tbImageMouseDown = Nothing
        Me.btnCreateNew.tbImageMouseHover = Nothing
        Me.btnCreateNew.tbImageMouseLeave = Nothing
        Me.btnCreateNew.tbShadow = False
        Me.btnCreateNew.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCreateNew.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCreateNew.tbShowToolTipOnButton = True
        Me.btnCreateNew.tbSplit = Nothing
        Me.btnCreateNew.tbText = Nothing
        Me.btnCreateNew.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateNew.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbTextEnable = False
        Me.btnCreateNew.tbTextFont = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnCreateNew.tbToolTip = "恢复到手机内"
        Me.btnCreateNew.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCover
        '
        Me.btnCover.BackColor = System.Drawing.Color.Transparent
        Me.btnCover.BindingForm = Nothing
        Me.btnCover.Font = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnCover.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnCover.Location = New System.Drawing.Point(43, 71)
        Me.btnCover.Name = "btnCover"
        Me.btnCover.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCover.Selectable = True
        Me.btnCover.Size = New System.Drawing.Size(392, 69)
        Me.btnCover.TabIndex = 3
        Me.btnCover.tbAdriftIconWhenHover = False
        Me.btnCover.tbAutoSize = False
        Me.btnCover.tbAutoSizeEx = False
        Me.btnCover.tbBackgroundImage = My.Resources.Resources.file_copy_button
        Me.btnCover.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCover.tbBadgeNumber = 0
        Me.btnCover.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCover.tbIconHoldPlace = True
        Me.btnCover.tbIconImage = My.Resources.Resources.file_arrow
        Me.btnCover.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCover.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCover.tbIconMore = False
        Me.btnCover.tbIconMouseDown = Nothing
        Me.btnCover.tbIconMouseHover = Nothing
        Me.btnCover.tbIconMouseLeave = My.Resources.Resources.file_arrow
        Me.btnCover.tbImageDisabled = Nothing
        Me.btnCover.tbImageMouseDown = Nothing
        Me.btnCover.tbImageMouseHover = Nothing
        Me.btnCover.tbImageMouseLeave = Nothing
        Me.btnCover.tbShadow = False
        Me.btnCover.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCover.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCover.tbShowToolTipOnButton = True
        Me.btnCover.tbSplit = Nothing
        Me.btnCover.tbText = Nothing
        Me.btnCover.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCover.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbTextEnable = False
        Me.btnCover.tbTextFont = New System.Drawing.Font("微软雅黑", 15.0!)
        Me.btnCover.tbToolTip = Nothing
        Me.btnCover.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = ""
        Me.Label2.Text = "请选择数据恢复的方式"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(22, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "选择手机内的联系人"
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(459, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 7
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
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = Nothing
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'chkUnPrompt
        '
        Me.chkUnPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUnPrompt.BackColor = System.Drawing.Color.Transparent
        Me.chkUnPrompt.ForeColor = System.Drawing.Color.White
        Me.chkUnPrompt.Location = New System.Drawing.Point(12, 389)
        Me.chkUnPrompt.Name = "chkUnPrompt"
        Me.chkUnPrompt.Size = New System.Drawing.Size(184, 16)
        Me.chkUnPrompt.TabIndex = 8
        Me.chkUnPrompt.Text = "以后不在提示,使用默认选项"
        Me.chkUnPrompt.UseVisualStyleBackColor = False
        '
        'ContactConfirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 413)
        Me.Controls.Add(Me.chkUnPrompt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(45, 140)
        Me.Name = "ContactConfirm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "请选择操作方式"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents chkUnPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCover As Welmero.Components.tbButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSkip As Welmero.Components.tbButton
    Friend WithEvents btnCreateNew As Welmero.Components.tbButton
    Friend WithEvents lblContact As System.Windows.Forms.Label
End Class
End Namespace
