Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTuiInstall
    Inherits quameVik.frmDeviceBase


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTuiInstall))
        Me.picTui = New System.Windows.Forms.PictureBox
        Me.btnInstall = New Welmero.Components.tbButton
        Me.btnPrev = New Welmero.Components.tbButton
        Me.picLoading = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnFinish = New Welmero.Components.tbButton
        Me.pnlLoading = New System.Windows.Forms.Panel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.picProgress = New System.Windows.Forms.PictureBox
        CType(Me.picTui, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoading.SuspendLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(813, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(789, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_normal.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(765, 0)
        '
        'picTui
        '
        Me.picTui.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTui.Image = Global.My.Resources.Resources.webclip_step1
        Me.picTui.Location = New System.Drawing.Point(1, 42)
        Me.picTui.Name = "picTui"
        Me.picTui.Size = New System.Drawing.Size(835, 456)
        Me.picTui.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picTui.TabIndex = 27
        Me.picTui.TabStop = False
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.BindingForm = Nothing
        Me.btnInstall.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.Location = New System.Drawing.Point(323, 502)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnInstall.Selectable = True
        Me.btnInstall.Size = New System.Drawing.Size(190, 60)
        Me.btnInstall.TabIndex = 28
        Me.btnInstall.tbAdriftIconWhenHover = False
        Me.btnInstall.tbAutoSize = False
        Me.btnInstall.tbAutoSizeEx = False
        Me.btnInstall.tbBackgroundImage = Global.My.Resources.Resources.btn_4_blue
        Me.btnInstall.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnInstall.tbBadgeNumber = 0
        Me.btnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstall.tbEndEllipsis = False
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = Nothing
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnInstall.tbIconMore = False
        Me.btnInstall.tbIconMouseDown = Nothing
        Me.btnInstall.tbIconMouseHover = Nothing
        Me.btnInstall.tbIconMouseLeave = Nothing
        Me.btnInstall.tbIconPlaceText = 2
        Me.btnInstall.tbIconReadOnly = Nothing
        Me.btnInstall.tbImageMouseDown = Nothing
        Me.btnInstall.tbImageMouseHover = Nothing
        Me.btnInstall.tbImageMouseLeave = Nothing
        Me.btnInstall.tbReadOnly = False
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnInstall.tbShowNew = False
        Me.btnInstall.tbShowToolTipOnButton = False
        Me.btnInstall.tbSplit = "Implement"
        Me.btnInstall.tbText = "一键安装"
        Me.btnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbTextColor = System.Drawing.Color.White
        Me.btnInstall.tbTextColorDisable = System.Drawing.Color.White
        Me.btnInstall.tbTextColorDown = System.Drawing.Color.White
        Me.btnInstall.tbTextColorHover = System.Drawing.Color.White
        Me.btnInstall.tbTextMouseDownPlace = 0
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnInstall.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.Visible = False
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.BindingForm = Nothing
        Me.btnPrev.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnPrev.Location = New System.Drawing.Point(662, 538)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrev.Selectable = True
        Me.btnPrev.Size = New System.Drawing.Size(67, 25)
        Me.btnPrev.TabIndex = 30
        Me.btnPrev.tbAdriftIconWhenHover = False
        Me.btnPrev.tbAutoSize = False
        Me.btnPrev.tbAutoSizeEx = False
        Me.btnPrev.tbBackgroundImage = Global.My.Resources.Resources.btn_4_white
        Me.btnPrev.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnPrev.tbBadgeNumber = 0
        Me.btnPrev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrev.tbEndEllipsis = False
        Me.btnPrev.tbIconHoldPlace = True
        Me.btnPrev.tbIconImage = Nothing
        Me.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnPrev.tbIconMore = False
        Me.btnPrev.tbIconMouseDown = Nothing
        Me.btnPrev.tbIconMouseHover = Nothing
        Me.btnPrev.tbIconMouseLeave = Nothing
        Me.btnPrev.tbIconPlaceText = 2
        Me.btnPrev.tbIconReadOnly = Nothing
        Me.btnPrev.tbImageMouseDown = Nothing
        Me.btnPrev.tbImageMouseHover = Nothing
        Me.btnPrev.tbImageMouseLeave = Nothing
        Me.btnPrev.tbReadOnly = False
        Me.btnPrev.tbShadow = False
        Me.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPrev.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPrev.tbShowNew = False
        Me.btnPrev.tbShowToolTipOnButton = False
        Me.btnPrev.tbSplit = "Implement"
        Me.btnPrev.tbText = "上一步"
        Me.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbTextColor = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorDown = System.Drawing.Color.Black
        Me.btnPrev.tbTextColorHover = System.Drawing.Color.Black
        Me.btnPrev.tbTextMouseDownPlace = 0
        Me.btnPrev.tbToolTip = ""
        Me.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrev.tbToolTipFont = New System.Drawing.Font("Arial", 9.0!)
        Me.btnPrev.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.Visible = False
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLoading.Image = Global.My.Resources.Resources.gif_loading_32
        Me.picLoading.Location = New System.Drawing.Point(519, 509)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(41, 47)
        Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLoading.TabIndex = 31
        Me.picLoading.TabStop = False
        Me.picLoading.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInfo.Location = New System.Drawing.Point(159, 569)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(524, 23)
        Me.lblInfo.TabIndex = 32
        Me.lblInfo.Text = "请下载安装苹果越狱辅助工具-台湾正体，运行此工具会自动给设备上添加一个越狱工具。"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfo.Visible = False
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFinish.BackColor = System.Drawing.Color.Transparent
        Me.btnFinish.BindingForm = Nothing
        Me.btnFinish.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.btnFinish.Location = New System.Drawing.Point(737, 538)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnFinish.Selectable = True
        Me.btnFinish.Size = New System.Drawing.Size(67, 25)
        Me.btnFinish.TabIndex = 33
        Me.btnFinish.tbAdriftIconWhenHover = False
        Me.btnFinish.tbAutoSize = False
        Me.btnFinish.tbAutoSizeEx = False
        Me.btnFinish.tbBackgroundImage = Global.My.Resources.Resources.btn_4_blue
        Me.btnFinish.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnFinish.tbBadgeNumber = 0
        Me.btnFinish.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnFinish.tbEndEllipsis = False
        Me.btnFinish.tbIconHoldPlace = True
        Me.btnFinish.tbIconImage = Nothing
        Me.btnFinish.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFinish.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnFinish.tbIconMore = False
        Me.btnFinish.tbIconMouseDown = Nothing
        Me.btnFinish.tbIconMouseHover = Nothing
        Me.btnFinish.tbIconMouseLeave = Nothing
        Me.btnFinish.tbIconPlaceText = 2
        Me.btnFinish.tbIconReadOnly = Nothing
        Me.btnFinish.tbImageMouseDown = Nothing
        Me.btnFinish.tbImageMouseHover = Nothing
        Me.btnFinish.tbImageMouseLeave = Nothing
        Me.btnFinish.tbReadOnly = False
        Me.btnFinish.tbShadow = False
        Me.btnFinish.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnFinish.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnFinish.tbShowNew = False
        Me.btnFinish.tbShowToolTipOnButton = False
        Me.btnFinish.tbSplit = "Implement"
        Me.btnFinish.tbText = "重新开始"
        Me.btnFinish.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFinish.tbTextColor = System.Drawing.Color.White
        Me.btnFinish.tbTextColorDisable = System.Drawing.Color.White
        Me.btnFinish.tbTextColorDown = System.Drawing.Color.White
        Me.btnFinish.tbTextColorHover = System.Drawing.Color.White
        Me.btnFinish.tbTextMouseDownPlace = 0
        Me.btnFinish.tbToolTip = ""
        Me.btnFinish.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnFinish.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        Me.btnFinish.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFinish.Visible = False
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.pnlLoading.Controls.Add(Me.lblMessage)
        Me.pnlLoading.Controls.Add(Me.picProgress)
        Me.pnlLoading.Location = New System.Drawing.Point(206, 503)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(440, 60)
        Me.pnlLoading.TabIndex = 34
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblMessage.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblMessage.Location = New System.Drawing.Point(119, 22)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(245, 14)
        Me.lblMessage.TabIndex = 33
        Me.lblMessage.Text = "正在检测，请稍候..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picProgress
        '
        Me.picProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picProgress.Image = Global.My.Resources.Resources.gif_loading_24
        Me.picProgress.Location = New System.Drawing.Point(87, 7)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(34, 47)
        Me.picProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picProgress.TabIndex = 32
        Me.picProgress.TabStop = False
        Me.picProgress.WaitOnLoad = True
        '
        'frmTuiInstall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(837, 604)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.picTui)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(11, 40)
        Me.Name = "frmTuiInstall"
        Me.tbGuiBackground = Global.My.Resources.Resources.frm_bg_blank
        Me.tbSplit = "Implement"
        Me.Text = "台湾正体"
        Me.Controls.SetChildIndex(Me.picTui, 0)
        Me.Controls.SetChildIndex(Me.btnInstall, 0)
        Me.Controls.SetChildIndex(Me.btnPrev, 0)
        Me.Controls.SetChildIndex(Me.picLoading, 0)
        Me.Controls.SetChildIndex(Me.lblInfo, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.btnFinish, 0)
        Me.Controls.SetChildIndex(Me.pnlLoading, 0)
        CType(Me.picTui, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picTui As System.Windows.Forms.PictureBox
    Friend WithEvents btnInstall As Welmero.Components.tbButton
    Friend WithEvents btnPrev As Welmero.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnFinish As Welmero.Components.tbButton
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents picProgress As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label

End Class
End Namespace
