Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneAppForm
    Inherits Components.tbBaseGuiForm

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
        Me.pnlContainer = New Welmero.Components.tbPanel
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnUpdate = New Welmero.Components.tbRadioButton
        Me.btnInstall = New Welmero.Components.tbRadioButton
        Me.btnUnInstall = New Welmero.Components.tbRadioButton
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Location = New System.Drawing.Point(40, 9)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(438, 387)
        Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlContainer.TabIndex = 5
        Me.pnlContainer.tbBackgroundImage = Nothing
        Me.pnlContainer.tbShowWatermark = False
        Me.pnlContainer.tbSplit = ""
        Me.pnlContainer.tbWatermark = Nothing
        Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.BackColor = System.Drawing.Color.White
        Me.pnlButtons.BackgroundImage = My.Resources.panel_bg
        Me.pnlButtons.Controls.Add(Me.btnUpdate)
        Me.pnlButtons.Controls.Add(Me.btnInstall)
        Me.pnlButtons.Controls.Add(Me.btnUnInstall)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 511)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(758, 60)
        Me.pnlButtons.TabIndex = 6
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUpdate.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnUpdate.BackColor = System.Drawing.Color.Transparent
        Me.btnUpdate.ForeColor = System.Drawing.Color.Black
        Me.btnUpdate.ForeColor_Checked = System.Drawing.Color.Black
        Me.btnUpdate.Location = New System.Drawing.Point(299, 3)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.btnUpdate.Size = New System.Drawing.Size(160, 56)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.tbAdriftIconWhenHover = False
        Me.btnUpdate.tbAutoSize = False
        Me.btnUpdate.tbBadgeNumber = 0
        Me.btnUpdate.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUpdate.tbIconCheckedMouseDown = Nothing
        Me.btnUpdate.tbIconCheckedMouseHover = Nothing
        Me.btnUpdate.tbIconCheckedMouseLeave = Nothing
        Me.btnUpdate.tbIconHoldPlace = True
        Me.btnUpdate.tbIconImage = My.Resources.iPhoneApp_update
        Me.btnUpdate.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdate.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnUpdate.tbIconPlaceText = 5
        Me.btnUpdate.tbIconUnCheckedMouseDown = Nothing
        Me.btnUpdate.tbIconUnCheckedMouseHover = Nothing
        Me.btnUpdate.tbIconUnCheckedMouseLeave = Nothing
        Me.btnUpdate.tbImageBackground = Nothing
        Me.btnUpdate.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnUpdate.tbImageCheckedMouseDown = Nothing
        Me.btnUpdate.tbImageCheckedMouseHover = Nothing
        Me.btnUpdate.tbImageCheckedMouseLeave = My.Resources.app_slide_active_bg
        Me.btnUpdate.tbImageUnCheckedMouseDown = My.Resources.app_slide_active_bg
        Me.btnUpdate.tbImageUnCheckedMouseHover = My.Resources.app_slide_hover_bg
        Me.btnUpdate.tbImageUnCheckedMouseLeave = Nothing
        Me.btnUpdate.tbShadow = False
        Me.btnUpdate.tbShadowColor = System.Drawing.Color.Black
        Me.btnUpdate.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnUpdate.tbSpace = 10
        Me.btnUpdate.tbSplit = ""
        Me.btnUpdate.tbToolTip = ""
        Me.btnUpdate.Text = ""
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnInstall.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnInstall.ForeColor = System.Drawing.Color.Black
        Me.btnInstall.ForeColor_Checked = System.Drawing.Color.Black
        Me.btnInstall.Location = New System.Drawing.Point(72, 3)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.btnInstall.Size = New System.Drawing.Size(160, 56)
        Me.btnInstall.TabIndex = 7
        Me.btnInstall.tbAdriftIconWhenHover = False
        Me.btnInstall.tbAutoSize = False
        Me.btnInstall.tbBadgeNumber = 0
        Me.btnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnInstall.tbIconCheckedMouseDown = Nothing
        Me.btnInstall.tbIconCheckedMouseHover = Nothing
        Me.btnInstall.tbIconCheckedMouseLeave = Nothing
        Me.btnInstall.tbIconHoldPlace = True
        Me.btnInstall.tbIconImage = My.Resources.iPhoneApp_install
        Me.btnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstall.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnInstall.tbIconPlaceText = 5
        Me.btnInstall.tbIconUnCheckedMouseDown = Nothing
        Me.btnInstall.tbIconUnCheckedMouseHover = Nothing
        Me.btnInstall.tbIconUnCheckedMouseLeave = Nothing
        Me.btnInstall.tbImageBackground = Nothing
        Me.btnInstall.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnInstall.tbImageCheckedMouseDown = Nothing
        Me.btnInstall.tbImageCheckedMouseHover = Nothing
        Me.btnInstall.tbImageCheckedMouseLeave = My.Resources.app_slide_active_bg
        Me.btnInstall.tbImageUnCheckedMouseDown = My.Resources.app_slide_active_bg
        Me.btnInstall.tbImageUnCheckedMouseHover = My.Resources.app_slide_hover_bg
        Me.btnInstall.tbImageUnCheckedMouseLeave = Nothing
        Me.btnInstall.tbShadow = False
        Me.btnInstall.tbShadowColor = System.Drawing.Color.Black
        Me.btnInstall.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnInstall.tbSpace = 10
        Me.btnInstall.tbSplit = ""
        Me.btnInstall.tbToolTip = ""
        Me.btnInstall.Text = ""
        Me.btnInstall.UseVisualStyleBackColor = False
        '
        'btnUnInstall
        '
        Me.btnUnInstall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnInstall.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnUnInstall.BackColor = System.Drawing.Color.Transparent
        Me.btnUnInstall.ForeColor = System.Drawing.Color.Black
        Me.btnUnInstall.ForeColor_Checked = System.Drawing.Color.Black
        Me.btnUnInstall.Location = New System.Drawing.Point(526, 3)
        Me.btnUnInstall.Name = "btnUnInstall"
        Me.btnUnInstall.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.btnUnInstall.Size = New System.Drawing.Size(160, 56)
        Me.btnUnInstall.TabIndex = 6
        Me.btnUnInstall.tbAdriftIconWhenHover = False
        Me.btnUnInstall.tbAutoSize = False
        Me.btnUnInstall.tbBadgeNumber = 0
        Me.btnUnInstall.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnUnInstall.tbIconCheckedMouseDown = Nothing
        Me.btnUnInstall.tbIconCheckedMouseHover = Nothing
        Me.btnUnInstall.tbIconCheckedMouseLeave = Nothing
        Me.btnUnInstall.tbIconHoldPlace = True
        Me.btnUnInstall.tbIconImage = My.Resources.iPhoneApp_uninstall
        Me.btnUnInstall.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnInstall.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnUnInstall.tbIconPlaceText = 5
        Me.btnUnInstall.tbIconUnCheckedMouseDown = Nothing
        Me.btnUnInstall.tbIconUnCheckedMouseHover = Nothing
        Me.btnUnInstall.tbIconUnCheckedMouseLeave = Nothing
        Me.btnUnInstall.tbImageBackground = Nothing
        Me.btnUnInstall.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.btnUnInstall.tbImageCheckedMouseDown = Nothing
        Me.btnUnInstall.tbImageCheckedMouseHover = Nothing
        Me.btnUnInstall.tbImageCheckedMouseLeave = My.Resources.app_slide_active_bg
        Me.btnUnInstall.tbImageUnCheckedMouseDown = My.Resources.app_slide_active_bg
        Me.btnUnInstall.tbImageUnCheckedMouseHover = My.Resources.app_slide_hover_bg
        Me.btnUnInstall.tbImageUnCheckedMouseLeave = Nothing
        Me.btnUnInstall.tbShadow = False
        Me.btnUnInstall.tbShadowColor = System.Drawing.Color.Black
        Me.btnUnInstall.tbShadowOffset = New System.Drawing.Point(0, 1)
        Me.btnUnInstall.tbSpace = 10
        Me.btnUnInstall.tbSplit = ""
        Me.btnUnInstall.tbToolTip = ""
        Me.btnUnInstall.Text = ""
        Me.btnUnInstall.UseVisualStyleBackColor = False
        '
        'iPhoneAppForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(758, 571)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(280, 89)
        Me.Name = "iPhoneAppForm"
        Me.tbGuiBackground = Nothing
        Me.tbGuiWatermark = Nothing
        Me.tbSplit = ""
        Me.Text = "iPhoneAppForm"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As Welmero.Components.tbPanel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnUpdate As Welmero.Components.tbRadioButton
    Friend WithEvents btnInstall As Welmero.Components.tbRadioButton
    Friend WithEvents btnUnInstall As Welmero.Components.tbRadioButton
End Class
End Namespace
