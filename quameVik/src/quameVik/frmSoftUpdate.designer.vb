Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoftUpdate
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSoftUpdate))
        Me.bgwCheckUpdate = New System.ComponentModel.BackgroundWorker()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.proBar = New Welmero.Components.tbControlBar()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bgwCheckUpdate
        '
        Me.bgwCheckUpdate.WorkerSupportsCancellation = True
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(346, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 22
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = False
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.TwoState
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
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'proBar
        '
        Me.proBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.proBar.BackColor = System.Drawing.Color.Transparent
        Me.proBar.Font = New System.Drawing.Font("", 8.0!)
        Me.proBar.Location = New System.Drawing.Point(101, 100)
        Me.proBar.Name = "proBar"
        Me.proBar.Size = New System.Drawing.Size(255, 14)
        Me.proBar.TabIndex = 23
        Me.proBar.tbBackgroundImage = My.Resources.bar_update_bg
        Me.proBar.tbCanDragValue = True
        Me.proBar.tbDirection = Welmero.Components.tbControlBar.tbBarDirection.Horizontal
        Me.proBar.tbDotImage = CType(resources.GetObject("proBar.tbDotImage"), System.Drawing.Image)
        Me.proBar.tbDotImageState = Welmero.Components.ImageState.FourState
        Me.proBar.tbDotMouseDown = Nothing
        Me.proBar.tbDotMouseHover = Nothing
        Me.proBar.tbDotMouseLeave = Nothing
        Me.proBar.tbDownloadImage = CType(resources.GetObject("proBar.tbDownloadImage"), System.Drawing.Image)
        Me.proBar.tbDownMax = 100
        Me.proBar.tbDownMin = 0
        Me.proBar.tbDownValue = 0
        Me.proBar.tbIsWaiting = False
        Me.proBar.tbPlayImage = My.Resources.bar_update_play
        Me.proBar.tbPlayMax = 100
        Me.proBar.tbPlayMin = 0
        Me.proBar.tbPlayValue = 50
        Me.proBar.tbShowDot = False
        Me.proBar.tbShowText = True
        Me.proBar.tbSplit = ""
        Me.proBar.Text = ""
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = My.Resources.logo
        Me.picLogo.Location = New System.Drawing.Point(10, 54)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(85, 85)
        Me.picLogo.TabIndex = 42
        Me.picLogo.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.Location = New System.Drawing.Point(101, 79)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(255, 17)
        Me.lblMessage.TabIndex = 43
        Me.lblMessage.Text = ""
        '
        'frmSoftUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(370, 160)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.proBar)
        Me.Controls.Add(Me.btn_close)
        Me.MinimumSize = New System.Drawing.Size(11, 40)
        Me.Name = "frmSoftUpdate"
        Me.tbGuiBackground = My.Resources.frm_bg_blank
        Me.tbSplit = ""
        Me.Text = ""
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents bgwCheckUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents proBar As Welmero.Components.tbControlBar
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
End Namespace
