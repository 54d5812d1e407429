Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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

    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPwd As System.Windows.Forms.Label
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents lklForget As System.Windows.Forms.LinkLabel
    Friend WithEvents lklRegister As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btnLogin As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPwd = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.cboUser = New System.Windows.Forms.ComboBox()
        Me.lklForget = New System.Windows.Forms.LinkLabel()
        Me.lklRegister = New System.Windows.Forms.LinkLabel()
        Me.chkRemember = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnLogin = New Welmero.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(28, 48)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(65, 21)
        Me.lblUser.TabIndex = 0
        Me.lblUser.Text = "用户账号："
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPwd
        '
        Me.lblPwd.Location = New System.Drawing.Point(26, 85)
        Me.lblPwd.Name = "lblPwd"
        Me.lblPwd.Size = New System.Drawing.Size(67, 21)
        Me.lblPwd.TabIndex = 2
        Me.lblPwd.Text = "用户密码："
        Me.lblPwd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPwd
        '
        Me.txtPwd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPwd.Location = New System.Drawing.Point(94, 85)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(172, 21)
        Me.txtPwd.TabIndex = 3
        '
        'cboUser
        '
        Me.cboUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUser.FormattingEnabled = True
        Me.cboUser.Location = New System.Drawing.Point(94, 48)
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(172, 20)
        Me.cboUser.TabIndex = 1
        '
        'lklForget
        '
        Me.lklForget.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklForget.Location = New System.Drawing.Point(269, 85)
        Me.lklForget.Name = "lklForget"
        Me.lklForget.Size = New System.Drawing.Size(77, 21)
        Me.lklForget.TabIndex = 6
        Me.lklForget.TabStop = True
        Me.lklForget.Text = "忘记密码"
        Me.lklForget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lklRegister
        '
        Me.lklRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklRegister.Location = New System.Drawing.Point(269, 48)
        Me.lklRegister.Name = "lklRegister"
        Me.lklRegister.Size = New System.Drawing.Size(77, 21)
        Me.lklRegister.TabIndex = 5
        Me.lklRegister.TabStop = True
        Me.lklRegister.Text = "立即注册"
        Me.lklRegister.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRemember
        '
        Me.chkRemember.AutoSize = True
        Me.chkRemember.Location = New System.Drawing.Point(94, 123)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(96, 16)
        Me.chkRemember.TabIndex = 4
        Me.chkRemember.Text = "记住登录密码"
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(14, 142)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(330, 21)
        Me.lblInfo.TabIndex = 7
        Me.lblInfo.Text = "提示：登录前需要启动同步助手。"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(337, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 3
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
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.cboUser)
        Me.pnlMain.Controls.Add(Me.txtPwd)
        Me.pnlMain.Controls.Add(Me.chkRemember)
        Me.pnlMain.Controls.Add(Me.lblInfo)
        Me.pnlMain.Controls.Add(Me.lblPwd)
        Me.pnlMain.Controls.Add(Me.lklForget)
        Me.pnlMain.Controls.Add(Me.lklRegister)
        Me.pnlMain.Controls.Add(Me.lblUser)
        Me.pnlMain.Location = New System.Drawing.Point(1, 30)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(359, 168)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbSplit = "0,0,0,0"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(277, 205)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 2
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
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogin.BackColor = System.Drawing.Color.Transparent
        Me.btnLogin.BindingForm = Nothing
        Me.btnLogin.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLogin.Location = New System.Drawing.Point(187, 205)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Selectable = True
        Me.btnLogin.Size = New System.Drawing.Size(77, 25)
        Me.btnLogin.TabIndex = 1
        Me.btnLogin.tbAdriftIconWhenHover = False
        Me.btnLogin.tbAutoSize = False
        Me.btnLogin.tbAutoSizeEx = False
        Me.btnLogin.tbBackgroundImage = My.Resources.Resources.ButtonStyle1
        Me.btnLogin.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnLogin.tbBadgeNumber = 0
        Me.btnLogin.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnLogin.tbIconHoldPlace = True
        Me.btnLogin.tbIconImage = Nothing
        Me.btnLogin.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLogin.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnLogin.tbIconMore = False
        Me.btnLogin.tbIconMouseDown = Nothing
        Me.btnLogin.tbIconMouseHover = Nothing
        Me.btnLogin.tbIconMouseLeave = Nothing
        Me.btnLogin.tbImageDisabled = Nothing
        Me.btnLogin.tbImageMouseDown = Nothing
        Me.btnLogin.tbImageMouseHover = Nothing
        Me.btnLogin.tbImageMouseLeave = Nothing
        Me.btnLogin.tbShadow = False
        Me.btnLogin.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnLogin.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnLogin.tbShowToolTipOnButton = False
        Me.btnLogin.tbSplit = "登录"
        Me.btnLogin.tbText = "登录"
        Me.btnLogin.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLogin.tbTextColor = System.Drawing.Color.White
        Me.btnLogin.tbTextEnable = False
        Me.btnLogin.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLogin.tbToolTip = ""
        Me.btnLogin.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnLogin.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'frmLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(361, 240)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(6, 53)
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbGuiBackground = My.Resources.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.tbSplit = "同步工具"
        Me.Text = "登录"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
