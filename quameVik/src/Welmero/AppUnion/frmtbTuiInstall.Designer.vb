Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtbTuiInstall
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmtbTuiInstall))
        Me.picTui = New System.Windows.Forms.PictureBox()
        Me.btnInstall = New Welmero.Components.tbButton()
        Me.chkNoTip = New Welmero.Components.tbCheckBox()
        Me.btnPrev = New Welmero.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        CType(Me.picTui, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picTui
        '
        Me.picTui.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTui.Image = Global.My.Resources.Resources.webclip_step1
        Me.picTui.Location = New System.Drawing.Point(0, 25)
        Me.picTui.Name = "picTui"
        Me.picTui.Size = New System.Drawing.Size(837, 456)
        Me.picTui.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picTui.TabIndex = 27
        Me.picTui.TabStop = False
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.BindingForm = Nothing
        Me.btnInstall.Font = New System.Drawing.Font("微软雅黑", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = Nothing
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnInstall.tbIconMore = False
        Me.btnInstall.tbIconMouseDown = Nothing
        Me.btnInstall.tbIconMouseHover = Nothing
        Me.btnInstall.tbIconMouseLeave = Nothing
        Me.btnInstall.tbIconPlaceText = 2
        Me.btnInstall.tbImageDisabled = Nothing
        Me.btnInstall.tbImageMouseDown = Nothing
        Me.btnInstall.tbImageMouseHover = Nothing
        Me.btnInstall.tbImageMouseLeave = Nothing
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnInstall.tbShowToolTipOnButton = False
        Me.btnInstall.tbSplit = Nothing
        Me.btnInstall.tbText = "在Web Clip上安装苹果推"
        Me.btnInstall.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnInstall.tbTextColor = System.Drawing.Color.White
        Me.btnInstall.tbTextColorDisable = System.Drawing.Color.White
        Me.btnInstall.tbTextColorDown = System.Drawing.Color.White
        Me.btnInstall.tbTextColorHover = System.Drawing.Color.White
        Me.btnInstall.tbTextEnable = False
        Me.btnInstall.tbTextFont = New System.Drawing.Font("微软雅黑", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnInstall.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'chkNoTip
        '
        Me.chkNoTip.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNoTip.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.chkNoTip.Location = New System.Drawing.Point(12, 555)
        Me.chkNoTip.Name = "chkNoTip"
        Me.chkNoTip.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.chkNoTip.Size = New System.Drawing.Size(82, 16)
        Me.chkNoTip.TabIndex = 29
        Me.chkNoTip.tbAdriftIconWhenHover = False
        Me.chkNoTip.tbAutoSize = False
        Me.chkNoTip.tbAutoSizeEx = False
        Me.chkNoTip.tbIconChecked = CType(resources.GetObject("chkNoTip.tbIconChecked"), System.Drawing.Image)
        Me.chkNoTip.tbIconCheckedMouseDown = Nothing
        Me.chkNoTip.tbIconCheckedMouseHover = Nothing
        Me.chkNoTip.tbIconCheckedMouseLeave = Nothing
        Me.chkNoTip.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.chkNoTip.tbIconHoldPlace = True
        Me.chkNoTip.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNoTip.tbIconPlaceText = 1
        Me.chkNoTip.tbIconUnChecked = CType(resources.GetObject("chkNoTip.tbIconUnChecked"), System.Drawing.Image)
        Me.chkNoTip.tbIconUnCheckedMouseDown = Nothing
        Me.chkNoTip.tbIconUnCheckedMouseHover = Nothing
        Me.chkNoTip.tbIconUnCheckedMouseLeave = Nothing
        Me.chkNoTip.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.chkNoTip.tbImageBackground = Nothing
        Me.chkNoTip.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.chkNoTip.tbImageCheckedMouseDown = Nothing
        Me.chkNoTip.tbImageCheckedMouseHover = Nothing
        Me.chkNoTip.tbImageCheckedMouseLeave = Nothing
        Me.chkNoTip.tbImageUnCheckedMouseDown = Nothing
        Me.chkNoTip.tbImageUnCheckedMouseHover = Nothing
        Me.chkNoTip.tbImageUnCheckedMouseLeave = Nothing
        Me.chkNoTip.tbReadOnly = False
        Me.chkNoTip.tbShadow = False
        Me.chkNoTip.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.chkNoTip.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.chkNoTip.tbSplit = Nothing
        Me.chkNoTip.tbToolTip = ""
        Me.chkNoTip.Text = "不再提示"
        Me.chkNoTip.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.BindingForm = Nothing
        Me.btnPrev.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnPrev.Location = New System.Drawing.Point(664, 538)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrev.Selectable = True
        Me.btnPrev.Size = New System.Drawing.Size(67, 25)
        Me.btnPrev.TabIndex = 30
        Me.btnPrev.tbAdriftIconWhenHover = False
        Me.btnPrev.tbAutoSize = False
        Me.btnPrev.tbAutoSizeEx = False
        Me.btnPrev.tbBackgroundImage = Global.My.Resources.Resources.btn_4_blue
        Me.btnPrev.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnPrev.tbBadgeNumber = 0
        Me.btnPrev.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrev.tbIconHoldPlace = True
        Me.btnPrev.tbIconImage = Nothing
        Me.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbIconImageState = Welmero.Components.ImageState.ThreeState
        Me.btnPrev.tbIconMore = False
        Me.btnPrev.tbIconMouseDown = Nothing
        Me.btnPrev.tbIconMouseHover = Nothing
        Me.btnPrev.tbIconMouseLeave = Nothing
        Me.btnPrev.tbIconPlaceText = 2
        Me.btnPrev.tbImageDisabled = Nothing
        Me.btnPrev.tbImageMouseDown = Nothing
        Me.btnPrev.tbImageMouseHover = Nothing
        Me.btnPrev.tbImageMouseLeave = Nothing
        Me.btnPrev.tbShadow = False
        Me.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPrev.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPrev.tbShowToolTipOnButton = False
        Me.btnPrev.tbSplit = Nothing
        Me.btnPrev.tbText = "上一步"
        Me.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrev.tbTextColor = System.Drawing.Color.White
        Me.btnPrev.tbTextColorDisable = System.Drawing.Color.White
        Me.btnPrev.tbTextColorDown = System.Drawing.Color.White
        Me.btnPrev.tbTextColorHover = System.Drawing.Color.White
        Me.btnPrev.tbTextEnable = False
        Me.btnPrev.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnPrev.tbToolTip = ""
        Me.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrev.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnPrev.Visible = False
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLoading.Image = Global.My.Resources.Resources.downloadAddress_searching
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
        Me.lblInfo.Location = New System.Drawing.Point(157, 569)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(524, 23)
        Me.lblInfo.TabIndex = 32
        Me.lblInfo.Text = "此教程本可以自动安装，请检查是否已经授权，或者检查网络"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfo.Visible = False
        '
        'frmtbTuiInstall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(837, 604)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.chkNoTip)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.picTui)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(45, 140)
        Me.Name = "frmtbTuiInstall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbGuiBackground = Nothing
        Me.Text = "推送助手"
        CType(Me.picTui, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picTui As System.Windows.Forms.PictureBox
    Friend WithEvents btnInstall As Welmero.Components.tbButton
    Friend WithEvents chkNoTip As Welmero.Components.tbCheckBox
    Friend WithEvents btnPrev As Welmero.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
End Namespace
