Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneIntelligenceBackupForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(iPhoneIntelligenceBackupForm))
        Me.btn_close = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnCheck = New Welmero.Components.tbButton
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblBackupFolder = New System.Windows.Forms.Label
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.pgbCheck = New Welmero.Components.tbProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlCheckResult = New System.Windows.Forms.Panel
        Me.btnIcon = New Welmero.Components.tbButton
        Me.lblIdentifier = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.pnlProgress.SuspendLayout()
        Me.pnlCheckResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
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
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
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
        Me.btnCancel.Location = New System.Drawing.Point(314, 255)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 3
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
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = "后台运行"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.BackColor = System.Drawing.Color.Transparent
        Me.btnCheck.BindingForm = Nothing
        Me.btnCheck.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(203, 255)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCheck.Selectable = True
        Me.btnCheck.Size = New System.Drawing.Size(105, 25)
        Me.btnCheck.TabIndex = 2
        Me.btnCheck.tbAdriftIconWhenHover = False
        Me.btnCheck.tbAutoSize = False
        Me.btnCheck.tbAutoSizeEx = False
        Me.btnCheck.tbBadgeNumber = 0
        Me.btnCheck.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheck.tbIconHoldPlace = True
        Me.btnCheck.tbIconImage = Nothing
        Me.btnCheck.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheck.tbIconMore = False
        Me.btnCheck.tbIconMouseDown = Nothing
        Me.btnCheck.tbIconMouseHover = Nothing
        Me.btnCheck.tbIconMouseLeave = Nothing
        Me.btnCheck.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle1
        Me.btnCheck.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCheck.tbShadow = False
        Me.btnCheck.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnCheck.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCheck.tbShowToolTipOnButton = False
        Me.btnCheck.tbSplit = ""
        Me.btnCheck.tbText = "开始更新"
        Me.btnCheck.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheck.tbTextColor = System.Drawing.Color.White
        Me.btnCheck.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheck.tbToolTip = ""
        Me.btnCheck.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCheck.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.lblDescription.Location = New System.Drawing.Point(12, 47)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(376, 42)
        Me.lblDescription.TabIndex = 11
        Me.lblDescription.Text = "检测本地已安装的第三方应用程序的版本，对比线上最新应用程序版本号"
        '
        'lblBackupFolder
        '
        Me.lblBackupFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackupFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblBackupFolder.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.lblBackupFolder.Location = New System.Drawing.Point(12, 98)
        Me.lblBackupFolder.Name = "lblBackupFolder"
        Me.lblBackupFolder.Size = New System.Drawing.Size(376, 40)
        Me.lblBackupFolder.TabIndex = 11
        Me.lblBackupFolder.Text = "【程序列表保存在：】"
        '
        'pnlProgress
        '
        Me.pnlProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProgress.BackColor = System.Drawing.Color.Transparent
        Me.pnlProgress.Controls.Add(Me.pgbCheck)
        Me.pnlProgress.Controls.Add(Me.Label3)
        Me.pnlProgress.Location = New System.Drawing.Point(14, 129)
        Me.pnlProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(373, 107)
        Me.pnlProgress.TabIndex = 12
        '
        'pgbCheck
        '
        Me.pgbCheck.BackColor = System.Drawing.Color.Transparent
        Me.pgbCheck.Location = New System.Drawing.Point(20, 60)
        Me.pgbCheck.Maximum = 100
        Me.pgbCheck.Minimum = 0
        Me.pgbCheck.Name = "pgbCheck"
        Me.pgbCheck.Size = New System.Drawing.Size(333, 19)
        Me.pgbCheck.StateText = ""
        Me.pgbCheck.StateTextTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.pgbCheck.TabIndex = 13
        Me.pgbCheck.Text = "正在处理..."
        Me.pgbCheck.Value = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(23, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(326, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "正在处理..."
        '
        'pnlCheckResult
        '
        Me.pnlCheckResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckResult.BackColor = System.Drawing.Color.Transparent
        Me.pnlCheckResult.Controls.Add(Me.btnIcon)
        Me.pnlCheckResult.Controls.Add(Me.lblIdentifier)
        Me.pnlCheckResult.Controls.Add(Me.lblVersion)
        Me.pnlCheckResult.Controls.Add(Me.lblName)
        Me.pnlCheckResult.Location = New System.Drawing.Point(14, 129)
        Me.pnlCheckResult.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCheckResult.Name = "pnlCheckResult"
        Me.pnlCheckResult.Size = New System.Drawing.Size(373, 107)
        Me.pnlCheckResult.TabIndex = 12
        '
        'btnIcon
        '
        Me.btnIcon.BackColor = System.Drawing.Color.Transparent
        Me.btnIcon.BindingForm = Nothing
        Me.btnIcon.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIcon.Location = New System.Drawing.Point(11, 22)
        Me.btnIcon.Name = "btnIcon"
        Me.btnIcon.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnIcon.Selectable = True
        Me.btnIcon.Size = New System.Drawing.Size(62, 62)
        Me.btnIcon.TabIndex = 30
        Me.btnIcon.tbAdriftIconWhenHover = False
        Me.btnIcon.tbAutoSize = False
        Me.btnIcon.tbAutoSizeEx = False
        Me.btnIcon.tbBadgeNumber = 0
        Me.btnIcon.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIcon.tbIconHoldPlace = True
        Me.btnIcon.tbIconImage = Nothing
        Me.btnIcon.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbIconMore = False
        Me.btnIcon.tbIconMouseDown = Nothing
        Me.btnIcon.tbIconMouseHover = Nothing
        Me.btnIcon.tbIconMouseLeave = Nothing
        Me.btnIcon.tbImageDisabled = Nothing
        Me.btnIcon.tbImageMouseDown = Nothing
        Me.btnIcon.tbImageMouseHover = Nothing
        Me.btnIcon.tbImageMouseLeave = Nothing
        Me.btnIcon.tbShadow = False
        Me.btnIcon.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIcon.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnIcon.tbShowToolTipOnButton = False
        Me.btnIcon.tbSplit = " "
        Me.btnIcon.tbText = ""
        Me.btnIcon.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIcon.tbTextColor = System.Drawing.Color.White
        Me.btnIcon.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIcon.tbToolTip = ""
        Me.btnIcon.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnIcon.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblIdentifier
        '
        Me.lblIdentifier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIdentifier.Location = New System.Drawing.Point(78, 64)
        Me.lblIdentifier.Name = "lblIdentifier"
        Me.lblIdentifier.Size = New System.Drawing.Size(284, 14)
        Me.lblIdentifier.TabIndex = 29
        Me.lblIdentifier.Text = ""
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Location = New System.Drawing.Point(78, 50)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(284, 13)
        Me.lblVersion.TabIndex = 27
        Me.lblVersion.Text = ""
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblName.Location = New System.Drawing.Point(78, 31)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(284, 14)
        Me.lblName.TabIndex = 28
        Me.lblName.Text = ""
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(13, 260)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(184, 17)
        Me.lblMsg.TabIndex = 13
        Me.lblMsg.Text = "正在处理..."
        '
        'iPhoneIntelligenceBackupForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.pnlCheckResult)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.lblBackupFolder)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "iPhoneIntelligenceBackupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = Global.My.Resources.Resources.subForm_bg
        Me.tbGuiWatermark = Nothing
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "检测更新"
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlCheckResult.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnCheck As Welmero.Components.tbButton
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblBackupFolder As System.Windows.Forms.Label
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pgbCheck As Welmero.Components.tbProgressBar
    Friend WithEvents pnlCheckResult As System.Windows.Forms.Panel
    Friend WithEvents btnIcon As Welmero.Components.tbButton
    Friend WithEvents lblIdentifier As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
End Namespace
