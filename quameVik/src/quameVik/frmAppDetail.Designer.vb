Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppDetail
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
    Friend WithEvents wbNavigate As System.Windows.Forms.WebBrowser
    Friend WithEvents btn_close As Welmero.Components.tbButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wbNavigate = New System.Windows.Forms.WebBrowser()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlNoApp = New Welmero.Components.tbPanel()
        Me.lblNoApp = New System.Windows.Forms.Label()
        Me.picNoApp = New System.Windows.Forms.PictureBox()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.pnlContainer.SuspendLayout()
        Me.pnlNoApp.SuspendLayout()
        CType(Me.picNoApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wbNavigate
        '
        Me.wbNavigate.AllowWebBrowserDrop = False
        Me.wbNavigate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbNavigate.IsWebBrowserContextMenuEnabled = False
        Me.wbNavigate.Location = New System.Drawing.Point(-3, -3)
        Me.wbNavigate.Margin = New System.Windows.Forms.Padding(0)
        Me.wbNavigate.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbNavigate.Name = "wbNavigate"
        Me.wbNavigate.ScrollBarsEnabled = False
        Me.wbNavigate.Size = New System.Drawing.Size(500, 442)
        Me.wbNavigate.TabIndex = 0
        Me.wbNavigate.WebBrowserShortcutsEnabled = False
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(490, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 37
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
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
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.wbNavigate)
        Me.pnlContainer.Location = New System.Drawing.Point(10, 29)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(496, 436)
        Me.pnlContainer.TabIndex = 38
        '
        'pnlNoApp
        '
        Me.pnlNoApp.Controls.Add(Me.lblNoApp)
        Me.pnlNoApp.Controls.Add(Me.picNoApp)
        Me.pnlNoApp.Location = New System.Drawing.Point(9, 26)
        Me.pnlNoApp.Name = "pnlNoApp"
        Me.pnlNoApp.Size = New System.Drawing.Size(499, 439)
        Me.pnlNoApp.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fill
        Me.pnlNoApp.TabIndex = 1
        Me.pnlNoApp.tbBackgroundImage = Nothing
        Me.pnlNoApp.tbShowWatermark = False
        Me.pnlNoApp.tbSplit = ""
        Me.pnlNoApp.tbWatermark = Nothing
        Me.pnlNoApp.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlNoApp.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblNoApp
        '
        Me.lblNoApp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoApp.BackColor = System.Drawing.Color.Transparent
        Me.lblNoApp.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNoApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblNoApp.Location = New System.Drawing.Point(120, 243)
        Me.lblNoApp.Name = "lblNoApp"
        Me.lblNoApp.Size = New System.Drawing.Size(274, 35)
        Me.lblNoApp.TabIndex = 1
        Me.lblNoApp.Text = "Current network service is unavailable."
        Me.lblNoApp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picNoApp
        '
        Me.picNoApp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picNoApp.Image = My.Resources.app_icon_noapp
        Me.picNoApp.Location = New System.Drawing.Point(144, 100)
        Me.picNoApp.Name = "picNoApp"
        Me.picNoApp.Size = New System.Drawing.Size(210, 135)
        Me.picNoApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picNoApp.TabIndex = 0
        Me.picNoApp.TabStop = False
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(21, 40)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(200, 118)
        Me.pnlLoading.TabIndex = 39
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(87, 37)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(120, 45)
        Me.lblLoading.TabIndex = 10
        Me.lblLoading.Text = "Loading..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = My.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(-6, 12)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(91, 95)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoading.TabIndex = 0
        Me.pbLoading.TabStop = False
        '
        'frmAppDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(517, 476)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.pnlNoApp)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmAppDetail"
        Me.tbGuiBackground = My.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = ""
        Me.tbTitleBackColor = System.Drawing.Color.White
        Me.tbTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tbTitleForeColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.Text = "frmAppDetail"
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlNoApp.ResumeLayout(False)
        CType(Me.picNoApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlNoApp As Welmero.Components.tbPanel
    Friend WithEvents picNoApp As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoApp As System.Windows.Forms.Label
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
End Class
End Namespace
