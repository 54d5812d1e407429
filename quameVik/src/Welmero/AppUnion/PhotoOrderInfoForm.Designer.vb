Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhotoOrderInfoForm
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PhotoOrderInfoForm))
        Me.btnYes = New Welmero.Components.tbButton()
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.cbxCreatePhotoLib = New System.Windows.Forms.CheckBox()
        Me.lblPhotLib = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.rbtnOrderByName = New System.Windows.Forms.RadioButton()
        Me.rbtnOrderByTime = New System.Windows.Forms.RadioButton()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnYes
        '
        Me.btnYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYes.BackColor = System.Drawing.Color.Transparent
        Me.btnYes.BindingForm = Nothing
        Me.btnYes.Font = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnYes.Location = New System.Drawing.Point(233, 192)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnYes.Selectable = True
        Me.btnYes.Size = New System.Drawing.Size(77, 25)
        Me.btnYes.TabIndex = 10
        Me.btnYes.tbAdriftIconWhenHover = False
        Me.btnYes.tbAutoSize = False
        Me.btnYes.tbAutoSizeEx = False
        Me.btnYes.tbBackgroundImage = My.Resources.ButtonStyle1
        Me.btnYes.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnYes.tbBadgeNumber = 0
        Me.btnYes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnYes.tbIconHoldPlace = True
        Me.btnYes.tbIconImage = Nothing
        Me.btnYes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnYes.tbIconMore = False
        Me.btnYes.tbIconMouseDown = Nothing
        Me.btnYes.tbIconMouseHover = Nothing
        Me.btnYes.tbIconMouseLeave = Nothing
        Me.btnYes.tbIconPlaceText = 2
        Me.btnYes.tbImageDisabled = Nothing
        Me.btnYes.tbImageMouseDown = Nothing
        Me.btnYes.tbImageMouseHover = Nothing
        Me.btnYes.tbImageMouseLeave = Nothing
        Me.btnYes.tbShadow = False
        Me.btnYes.tbShadowColor = System.Drawing.Color.FromArgb(2, 144, 21)
        Me.btnYes.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnYes.tbShowToolTipOnButton = False
        Me.btnYes.tbSplit = "0,0,0,0"
        Me.btnYes.tbText = "btnYes"
        Me.btnYes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbTextColor = System.Drawing.Color.White
        Me.btnYes.tbTextColorDisable = System.Drawing.Color.White
        Me.btnYes.tbTextColorDown = System.Drawing.Color.White
        Me.btnYes.tbTextColorHover = System.Drawing.Color.White
        Me.btnYes.tbTextEnable = False
        Me.btnYes.tbTextFont = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnYes.tbToolTip = ""
        Me.btnYes.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnYes.tbToolTipFont = New System.Drawing.Font("FontName", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.cbxCreatePhotoLib)
        Me.pnlMain.Controls.Add(Me.lblPhotLib)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Controls.Add(Me.lblOrderBy)
        Me.pnlMain.Controls.Add(Me.PictureBox2)
        Me.pnlMain.Controls.Add(Me.rbtnOrderByName)
        Me.pnlMain.Controls.Add(Me.rbtnOrderByTime)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(333, 153)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 9
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "0,0,0,0"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'cbxCreatePhotoLib
        '
        Me.cbxCreatePhotoLib.AutoSize = True
        Me.cbxCreatePhotoLib.Checked = True
        Me.cbxCreatePhotoLib.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxCreatePhotoLib.Location = New System.Drawing.Point(50, 125)
        Me.cbxCreatePhotoLib.Name = "cbxCreatePhotoLib"
        Me.cbxCreatePhotoLib.Size = New System.Drawing.Size(144, 16)
        Me.cbxCreatePhotoLib.TabIndex = 13
        Me.cbxCreatePhotoLib.Text = "cbxCreatePhotoLib"
        Me.cbxCreatePhotoLib.UseVisualStyleBackColor = True
        '
        'lblPhotLib
        '
        Me.lblPhotLib.Font = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPhotLib.Location = New System.Drawing.Point(20, 95)
        Me.lblPhotLib.Name = "lblPhotLib"
        Me.lblPhotLib.Size = New System.Drawing.Size(100, 23)
        Me.lblPhotLib.TabIndex = 12
        Me.lblPhotLib.Text = "lblPhotLib"
        Me.lblPhotLib.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.split
        Me.PictureBox1.Location = New System.Drawing.Point(63, 106)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(245, 1)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Font = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblOrderBy.Location = New System.Drawing.Point(20, 8)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.Size = New System.Drawing.Size(100, 23)
        Me.lblOrderBy.TabIndex = 10
        Me.lblOrderBy.Text = "lblOrderBy"
        Me.lblOrderBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.split
        Me.PictureBox2.Location = New System.Drawing.Point(63, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(245, 1)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'rbtnOrderByName
        '
        Me.rbtnOrderByName.AutoSize = True
        Me.rbtnOrderByName.Checked = True
        Me.rbtnOrderByName.Location = New System.Drawing.Point(50, 38)
        Me.rbtnOrderByName.Name = "rbtnOrderByName"
        Me.rbtnOrderByName.Size = New System.Drawing.Size(107, 16)
        Me.rbtnOrderByName.TabIndex = 1
        Me.rbtnOrderByName.TabStop = True
        Me.rbtnOrderByName.Text = "rbtnOrderByName"
        Me.rbtnOrderByName.UseVisualStyleBackColor = True
        '
        'rbtnOrderByTime
        '
        Me.rbtnOrderByTime.AutoSize = True
        Me.rbtnOrderByTime.Location = New System.Drawing.Point(50, 66)
        Me.rbtnOrderByTime.Name = "rbtnOrderByTime"
        Me.rbtnOrderByTime.Size = New System.Drawing.Size(107, 16)
        Me.rbtnOrderByTime.TabIndex = 0
        Me.rbtnOrderByTime.Text = "rbtnOrderByTime"
        Me.rbtnOrderByTime.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(311, -1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 13
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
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
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "0,0,0,0"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("FontName", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("FontName", 9.0!)
        '
        'PhotoOrderInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 235)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PhotoOrderInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "PhotoOrderInfoForm"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnYes As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents rbtnOrderByName As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnOrderByTime As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOrderBy As System.Windows.Forms.Label
    Friend WithEvents lblPhotLib As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cbxCreatePhotoLib As System.Windows.Forms.CheckBox

End Class
End Namespace
