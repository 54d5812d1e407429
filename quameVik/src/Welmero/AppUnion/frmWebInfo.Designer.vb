Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebInfo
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
    Friend WithEvents webShowInfo As Welmero.Components.tbWebBrowserEx

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebInfo))
        Me.webShowInfo = New Welmero.Components.tbWebBrowserEx
        Me.btn_close = New Welmero.Components.tbButton
        Me.pnlBg = New Welmero.Components.tbPanel
        Me.picSplit = New System.Windows.Forms.PictureBox
        Me.btn_minimize = New Welmero.Components.tbButton
        Me.pnlBg.SuspendLayout()
        CType(Me.picSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'webShowInfo
        '
        Me.webShowInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.webShowInfo.IsWebBrowserContextMenuEnabled = False
        Me.webShowInfo.Location = New System.Drawing.Point(0, 0)
        Me.webShowInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.webShowInfo.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webShowInfo.Name = "webShowInfo"
        Me.webShowInfo.ScrollBarsEnabled = False
        Me.webShowInfo.ShowLoadingWait = False
        Me.webShowInfo.ShowNavigateErrorPage = True
        Me.webShowInfo.Size = New System.Drawing.Size(747, 342)
        Me.webShowInfo.TabIndex = 0
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(726, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 3
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.Hover
        Me.btn_close.tbBadgeNumber = Nothing
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = Nothing
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnlBg
        '
        Me.pnlBg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBg.BackColor = System.Drawing.Color.White
        Me.pnlBg.Controls.Add(Me.webShowInfo)
        Me.pnlBg.Location = New System.Drawing.Point(1, 31)
        Me.pnlBg.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBg.Name = "pnlBg"
        Me.pnlBg.Size = New System.Drawing.Size(748, 343)
        Me.pnlBg.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fixed_Width
        Me.pnlBg.TabIndex = 13
        Me.pnlBg.tbBackgroundImage = Nothing
        Me.pnlBg.tbSplit = ""
        '
        'picSplit
        '
        Me.picSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSplit.BackColor = System.Drawing.Color.Transparent
        Me.picSplit.Image = Global.My.Resources.Resources.top_split
        Me.picSplit.Location = New System.Drawing.Point(685, 5)
        Me.picSplit.Name = "picSplit"
        Me.picSplit.Size = New System.Drawing.Size(2, 22)
        Me.picSplit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSplit.TabIndex = 26
        Me.picSplit.TabStop = False
        '
        'btn_minimize
        '
        Me.btn_minimize.AutoSize = True
        Me.btn_minimize.BackColor = System.Drawing.Color.Transparent
        Me.btn_minimize.BindingForm = Nothing
        Me.btn_minimize.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_minimize.Location = New System.Drawing.Point(696, 0)
        Me.btn_minimize.Name = "btn_minimize"
        Me.btn_minimize.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_minimize.Selectable = True
        Me.btn_minimize.Size = New System.Drawing.Size(24, 24)
        Me.btn_minimize.TabIndex = 25
        Me.btn_minimize.TabStop = False
        Me.btn_minimize.tbAdriftIconWhenHover = False
        Me.btn_minimize.tbAutoSize = True
        Me.btn_minimize.tbBackgroundImage = Global.My.Resources.Resources.btn_min
        Me.btn_minimize.tbBackgroundImageState = Welmero.Components.ImageState.Hover
        Me.btn_minimize.tbBadgeNumber = Nothing
        Me.btn_minimize.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_minimize.tbFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_minimize.tbIconHoldPlace = True
        Me.btn_minimize.tbIconImage = Nothing
        Me.btn_minimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbIconMore = False
        Me.btn_minimize.tbIconMouseDown = Nothing
        Me.btn_minimize.tbIconMouseHover = Nothing
        Me.btn_minimize.tbIconMouseLeave = Nothing
        Me.btn_minimize.tbShadow = False
        Me.btn_minimize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_minimize.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_minimize.tbShowToolTipOnButton = False
        Me.btn_minimize.tbSplit = Nothing
        Me.btn_minimize.tbText = ""
        Me.btn_minimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_minimize.tbTextColor = System.Drawing.Color.White
        Me.btn_minimize.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_minimize.tbToolTip = ""
        Me.btn_minimize.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_minimize.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'frmWebInfo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(750, 390)
        Me.Controls.Add(Me.picSplit)
        Me.Controls.Add(Me.btn_minimize)
        Me.Controls.Add(Me.pnlBg)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(6, 53)
        Me.Name = "frmWebInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbGuiBackground = Global.My.Resources.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.tbSplit = "ptab"
        Me.Text = "同步推"
        Me.pnlBg.ResumeLayout(False)
        CType(Me.picSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents pnlBg As Welmero.Components.tbPanel
    Friend WithEvents picSplit As System.Windows.Forms.PictureBox
    Friend WithEvents btn_minimize As Welmero.Components.tbButton
End Class
End Namespace
