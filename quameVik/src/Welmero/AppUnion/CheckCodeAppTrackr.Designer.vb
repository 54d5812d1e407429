Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckCodeAppTrackr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckCodeAppTrackr))
        Me.btn_close = New Welmero.Components.tbButton
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.lblError = New System.Windows.Forms.Label
        Me.picError = New System.Windows.Forms.PictureBox
        Me.lblCheckCode = New System.Windows.Forms.Label
        Me.txtInput = New Welmero.Components.tbTextBox
        Me.lblRefresh = New System.Windows.Forms.LinkLabel
        Me.lblInfoCheckCode = New System.Windows.Forms.Label
        Me.picCheckCode = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblInfoConfirm = New System.Windows.Forms.Label
        Me.bgwGetCheckCode = New System.ComponentModel.BackgroundWorker
        Me.bgwComfirm = New System.ComponentModel.BackgroundWorker
        Me.btnOK = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.pnlMain.SuspendLayout()
        CType(Me.picError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCheckCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(441, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 9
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
        Me.btn_close.tbBackgroundImage = My.Resources.Resources.btn_close
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "三色天空"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.lblError)
        Me.pnlMain.Controls.Add(Me.picError)
        Me.pnlMain.Controls.Add(Me.lblCheckCode)
        Me.pnlMain.Controls.Add(Me.txtInput)
        Me.pnlMain.Controls.Add(Me.lblRefresh)
        Me.pnlMain.Controls.Add(Me.lblInfoCheckCode)
        Me.pnlMain.Controls.Add(Me.picCheckCode)
        Me.pnlMain.Controls.Add(Me.lblInfo)
        Me.pnlMain.Controls.Add(Me.lblInfoConfirm)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(463, 273)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbSplit = "三色天空"
        '
        'lblError
        '
        Me.lblError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(200, 235)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(234, 19)
        Me.lblError.TabIndex = 5
        Me.lblError.Text = ""
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picError
        '
        Me.picError.Image = My.Resources.Resources.input_error
        Me.picError.Location = New System.Drawing.Point(178, 236)
        Me.picError.Name = "picError"
        Me.picError.Size = New System.Drawing.Size(16, 16)
        Me.picError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picError.TabIndex = 17
        Me.picError.TabStop = False
        '
        'lblCheckCode
        '
        Me.lblCheckCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCheckCode.Location = New System.Drawing.Point(69, 207)
        Me.lblCheckCode.Name = "lblCheckCode"
        Me.lblCheckCode.Size = New System.Drawing.Size(103, 23)
        Me.lblCheckCode.TabIndex = 3
        Me.lblCheckCode.Text = "请输入校验码:"
        Me.lblCheckCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput
        '
        Me.txtInput.BackColor = System.Drawing.Color.White
        Me.txtInput.BorderStyle = Welmero.Components.tbBorderStyle.Single
        Me.txtInput.ForeColor = System.Drawing.Color.Blue
        Me.txtInput.Location = New System.Drawing.Point(176, 207)
        Me.txtInput.Margin = New System.Windows.Forms.Padding(0)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtInput.Size = New System.Drawing.Size(159, 22)
        Me.txtInput.TabIndex = 0
        Me.txtInput.Tag = Nothing
        Me.txtInput.tbAutoTab = Welmero.Components.tbTextBox.AutoTabType.EnterUpDown
        Me.txtInput.tbMaxLength = 256
        Me.txtInput.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.Normal
        Me.txtInput.tbSelMark = True
        Me.txtInput.tbTextBind = ""
        Me.txtInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblRefresh
        '
        Me.lblRefresh.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblRefresh.Location = New System.Drawing.Point(113, 187)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(222, 12)
        Me.lblRefresh.TabIndex = 2
        Me.lblRefresh.TabStop = True
        Me.lblRefresh.Text = "           看不清, 换一个............."
        Me.lblRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfoCheckCode
        '
        Me.lblInfoCheckCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoCheckCode.Location = New System.Drawing.Point(80, 122)
        Me.lblInfoCheckCode.Name = "lblInfoCheckCode"
        Me.lblInfoCheckCode.Size = New System.Drawing.Size(297, 23)
        Me.lblInfoCheckCode.TabIndex = 1
        Me.lblInfoCheckCode.Text = "请输入校验码:"
        Me.lblInfoCheckCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picCheckCode
        '
        Me.picCheckCode.Location = New System.Drawing.Point(113, 84)
        Me.picCheckCode.Name = "picCheckCode"
        Me.picCheckCode.Size = New System.Drawing.Size(222, 98)
        Me.picCheckCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCheckCode.TabIndex = 9
        Me.picCheckCode.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("微软雅黑", 9.25!)
        Me.lblInfo.Location = New System.Drawing.Point(22, 32)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(420, 48)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "一直以来，晨光每次发布版本都是同时上传至FTP和官方网站的服务器中。为确保信息安全，将逐步停止在FTP上发布新的版本，官方网站为唯一发布渠道。因此，系统重新设置了各个版本的下载链接，请会员重新下载。由" & _
            "此给各位会员造成的不便，我们深表歉意！谢谢您对晨光的支持与谅解！"
        '
        'lblInfoConfirm
        '
        Me.lblInfoConfirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoConfirm.Location = New System.Drawing.Point(62, 236)
        Me.lblInfoConfirm.Name = "lblInfoConfirm"
        Me.lblInfoConfirm.Size = New System.Drawing.Size(346, 17)
        Me.lblInfoConfirm.TabIndex = 4
        Me.lblInfoConfirm.Text = ""
        Me.lblInfoConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bgwGetCheckCode
        '
        Me.bgwGetCheckCode.WorkerSupportsCancellation = True
        '
        'bgwComfirm
        '
        Me.bgwComfirm.WorkerSupportsCancellation = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(302, 311)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(77, 25)
        Me.btnOK.TabIndex = 13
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
        Me.btnOK.tbBackgroundImage = My.Resources.Resources.ButtonStyle1
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = "三色天空"
        Me.btnOK.tbText = "下载软件"
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(385, 311)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 14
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
        Me.btnCancel.tbBackgroundImage = My.Resources.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "三色天空"
        Me.btnCancel.tbText = "取消"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'CheckCodeAppTrackr
        '
        Me.ClientSize = New System.Drawing.Size(465, 354)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(6, 53)
        Me.Name = "CheckCodeAppTrackr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.tbSplit = "三色天空"
        Me.Text = "请输入校验码"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCheckCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents pnlMain As tbPanel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfoConfirm As System.Windows.Forms.Label
    Friend WithEvents lblInfoCheckCode As System.Windows.Forms.Label
    Friend WithEvents picCheckCode As System.Windows.Forms.PictureBox
    Friend WithEvents txtInput As tbTextBox
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents picError As System.Windows.Forms.PictureBox
    Friend WithEvents lblCheckCode As System.Windows.Forms.Label
    Friend WithEvents bgwGetCheckCode As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwComfirm As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnOK As tbButton
    Friend WithEvents btnCancel As tbButton
End Class
End Namespace
