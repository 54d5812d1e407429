Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPkgCheckRegister
    Inherits Components.tbBaseGuiForm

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

    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As Components.tbButton
    Friend WithEvents btnOK As Components.tbButton
    Friend WithEvents lblNewFunctionDescription As System.Windows.Forms.Label
    Friend WithEvents lblNewFunction As System.Windows.Forms.Label
    Friend WithEvents lblLearnMore As System.Windows.Forms.LinkLabel
    Friend WithEvents picClew As System.Windows.Forms.PictureBox
    Friend WithEvents picPkgInstallClew As System.Windows.Forms.PictureBox

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPkgCheckRegister))
        Me.chkRemember = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnOK = New Welmero.Components.tbButton()
        Me.lblNewFunctionDescription = New System.Windows.Forms.Label()
        Me.lblNewFunction = New System.Windows.Forms.Label()
        Me.lblLearnMore = New System.Windows.Forms.LinkLabel()
        Me.picClew = New System.Windows.Forms.PictureBox()
        Me.picPkgInstallClew = New System.Windows.Forms.PictureBox()
        CType(Me.picClew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPkgInstallClew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkRemember
        '
        Me.chkRemember.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRemember.AutoSize = True
        Me.chkRemember.BackColor = System.Drawing.Color.Transparent
        Me.chkRemember.ForeColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.chkRemember.Location = New System.Drawing.Point(25, 286)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(72, 16)
        Me.chkRemember.TabIndex = 18
        Me.chkRemember.Text = "下次打开时"
        Me.chkRemember.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(375, 282)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.HoveredAndPressed
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "#31839c"
        Me.btnCancel.tbText = "取消"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(272, 282)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(94, 25)
        Me.btnOK.TabIndex = 16
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle1
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.HoveredAndPressed
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = "#088a04"
        Me.btnOK.tbText = "确定"
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        '
        'lblNewFunctionDescription
        '
        Me.lblNewFunctionDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblNewFunctionDescription.Location = New System.Drawing.Point(53, 44)
        Me.lblNewFunctionDescription.Name = "lblNewFunctionDescription"
        Me.lblNewFunctionDescription.Size = New System.Drawing.Size(407, 59)
        Me.lblNewFunctionDescription.TabIndex = 22
        Me.lblNewFunctionDescription.Text = resources.GetString("lblNewFunctionDescription.Text")
        '
        'lblNewFunction
        '
        Me.lblNewFunction.AutoSize = True
        Me.lblNewFunction.BackColor = System.Drawing.Color.Transparent
        Me.lblNewFunction.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNewFunction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblNewFunction.Location = New System.Drawing.Point(53, 20)
        Me.lblNewFunction.Name = "lblNewFunction"
        Me.lblNewFunction.Size = New System.Drawing.Size(127, 14)
        Me.lblNewFunction.TabIndex = 21
        Me.lblNewFunction.Text = "帮助快却被下架的傲游"
        '
        'lblLearnMore
        '
        Me.lblLearnMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLearnMore.AutoSize = True
        Me.lblLearnMore.BackColor = System.Drawing.Color.Transparent
        Me.lblLearnMore.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblLearnMore.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.lblLearnMore.Location = New System.Drawing.Point(204, 288)
        Me.lblLearnMore.Name = "lblLearnMore"
        Me.lblLearnMore.Size = New System.Drawing.Size(53, 12)
        Me.lblLearnMore.TabIndex = 20
        Me.lblLearnMore.TabStop = True
        Me.lblLearnMore.Text = "了解更多"
        Me.lblLearnMore.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(207, Byte), Integer))
        '
        'picClew
        '
        Me.picClew.Image = Global.My.Resources.Resources.icon_clew
        Me.picClew.Location = New System.Drawing.Point(13, 21)
        Me.picClew.Name = "picClew"
        Me.picClew.Size = New System.Drawing.Size(32, 32)
        Me.picClew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picClew.TabIndex = 23
        Me.picClew.TabStop = False
        '
        'picPkgInstallClew
        '
        Me.picPkgInstallClew.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPkgInstallClew.Image = Global.My.Resources.Resources.PkgInstaller_clew
        Me.picPkgInstallClew.Location = New System.Drawing.Point(1, 105)
        Me.picPkgInstallClew.Name = "picPkgInstallClew"
        Me.picPkgInstallClew.Size = New System.Drawing.Size(480, 157)
        Me.picPkgInstallClew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPkgInstallClew.TabIndex = 24
        Me.picPkgInstallClew.TabStop = False
        '
        'frmPkgCheckRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(482, 327)
        Me.Controls.Add(Me.picPkgInstallClew)
        Me.Controls.Add(Me.picClew)
        Me.Controls.Add(Me.lblLearnMore)
        Me.Controls.Add(Me.lblNewFunctionDescription)
        Me.Controls.Add(Me.lblNewFunction)
        Me.Controls.Add(Me.chkRemember)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 4
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(8, 36)
        Me.Name = "frmPkgCheckRegister"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbGuiBackground = Global.My.Resources.Resources.newFunction_bg
        Me.tbSplit = "#3ea6ef"
        Me.TopMost = True
        CType(Me.picClew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPkgInstallClew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
