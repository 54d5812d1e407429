Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhotoOrder
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhotoOrder))
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.cbxCreatePhotoLib = New Welmero.Components.tbCheckBox()
        Me.rbtnOrderByTime = New Welmero.Components.tbRadioButton()
        Me.rbtnOrderByName = New Welmero.Components.tbRadioButton()
        Me.lblPhotLib = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnYes = New Welmero.Components.tbButton()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.cbxCreatePhotoLib)
        Me.pnlMain.Controls.Add(Me.rbtnOrderByTime)
        Me.pnlMain.Controls.Add(Me.rbtnOrderByName)
        Me.pnlMain.Controls.Add(Me.lblPhotLib)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Controls.Add(Me.lblOrderBy)
        Me.pnlMain.Controls.Add(Me.PictureBox2)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(333, 150)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Free
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "@"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'cbxCreatePhotoLib
        '
        Me.cbxCreatePhotoLib.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbxCreatePhotoLib.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.cbxCreatePhotoLib.Location = New System.Drawing.Point(47, 122)
        Me.cbxCreatePhotoLib.Name = "cbxCreatePhotoLib"
        Me.cbxCreatePhotoLib.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.cbxCreatePhotoLib.Size = New System.Drawing.Size(258, 22)
        Me.cbxCreatePhotoLib.TabIndex = 21
        Me.cbxCreatePhotoLib.tbAdriftIconWhenHover = False
        Me.cbxCreatePhotoLib.tbAutoSize = False
        Me.cbxCreatePhotoLib.tbAutoSizeEx = False
        Me.cbxCreatePhotoLib.tbIconChecked = CType(resources.GetObject("cbxCreatePhotoLib.tbIconChecked"), System.Drawing.Image)
        Me.cbxCreatePhotoLib.tbIconCheckedMouseDown = Nothing
        Me.cbxCreatePhotoLib.tbIconCheckedMouseHover = Nothing
        Me.cbxCreatePhotoLib.tbIconCheckedMouseLeave = Nothing
        Me.cbxCreatePhotoLib.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxCreatePhotoLib.tbIconHoldPlace = True
        Me.cbxCreatePhotoLib.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxCreatePhotoLib.tbIconPlaceText = 1
        Me.cbxCreatePhotoLib.tbIconUnChecked = CType(resources.GetObject("cbxCreatePhotoLib.tbIconUnChecked"), System.Drawing.Image)
        Me.cbxCreatePhotoLib.tbIconUnCheckedMouseDown = Nothing
        Me.cbxCreatePhotoLib.tbIconUnCheckedMouseHover = Nothing
        Me.cbxCreatePhotoLib.tbIconUnCheckedMouseLeave = Nothing
        Me.cbxCreatePhotoLib.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.cbxCreatePhotoLib.tbImageBackground = Nothing
        Me.cbxCreatePhotoLib.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.cbxCreatePhotoLib.tbImageCheckedMouseDown = Nothing
        Me.cbxCreatePhotoLib.tbImageCheckedMouseHover = Nothing
        Me.cbxCreatePhotoLib.tbImageCheckedMouseLeave = Nothing
        Me.cbxCreatePhotoLib.tbImageUnCheckedMouseDown = Nothing
        Me.cbxCreatePhotoLib.tbImageUnCheckedMouseHover = Nothing
        Me.cbxCreatePhotoLib.tbImageUnCheckedMouseLeave = Nothing
        Me.cbxCreatePhotoLib.tbReadOnly = False
        Me.cbxCreatePhotoLib.tbShadow = False
        Me.cbxCreatePhotoLib.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.cbxCreatePhotoLib.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.cbxCreatePhotoLib.tbSplit = "@"
        Me.cbxCreatePhotoLib.tbToolTip = ""
        Me.cbxCreatePhotoLib.Text = "提问时创建相册"
        Me.cbxCreatePhotoLib.UseVisualStyleBackColor = True
        '
        'rbtnOrderByTime
        '
        Me.rbtnOrderByTime.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbtnOrderByTime.BackColor = System.Drawing.Color.Transparent
        Me.rbtnOrderByTime.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.rbtnOrderByTime.Location = New System.Drawing.Point(52, 64)
        Me.rbtnOrderByTime.Name = "rbtnOrderByTime"
        Me.rbtnOrderByTime.Size = New System.Drawing.Size(258, 22)
        Me.rbtnOrderByTime.TabIndex = 50
        Me.rbtnOrderByTime.tbAdriftIconWhenHover = False
        Me.rbtnOrderByTime.tbAutoSize = False
        Me.rbtnOrderByTime.tbAutoSizeEx = False
        Me.rbtnOrderByTime.tbBadgeNumber = 0
        Me.rbtnOrderByTime.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.rbtnOrderByTime.tbIconCheckedMouseDown = My.Resources.btn_checked
        Me.rbtnOrderByTime.tbIconCheckedMouseHover = My.Resources.btn_checked
        Me.rbtnOrderByTime.tbIconCheckedMouseLeave = My.Resources.btn_checked
        Me.rbtnOrderByTime.tbIconHoldPlace = True
        Me.rbtnOrderByTime.tbIconImage = Nothing
        Me.rbtnOrderByTime.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbtnOrderByTime.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.rbtnOrderByTime.tbIconMore = False
        Me.rbtnOrderByTime.tbIconPlaceText = 5
        Me.rbtnOrderByTime.tbIconReadOnly = Nothing
        Me.rbtnOrderByTime.tbIconUnCheckedMouseDown = My.Resources.btn_unchecked
        Me.rbtnOrderByTime.tbIconUnCheckedMouseHover = My.Resources.btn_unchecked
        Me.rbtnOrderByTime.tbIconUnCheckedMouseLeave = My.Resources.btn_unchecked
        Me.rbtnOrderByTime.tbImageBackground = Nothing
        Me.rbtnOrderByTime.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.rbtnOrderByTime.tbImageCheckedMouseDown = Nothing
        Me.rbtnOrderByTime.tbImageCheckedMouseHover = Nothing
        Me.rbtnOrderByTime.tbImageCheckedMouseLeave = Nothing
        Me.rbtnOrderByTime.tbImageUnCheckedMouseDown = Nothing
        Me.rbtnOrderByTime.tbImageUnCheckedMouseHover = Nothing
        Me.rbtnOrderByTime.tbImageUnCheckedMouseLeave = Nothing
        Me.rbtnOrderByTime.tbReadOnly = False
        Me.rbtnOrderByTime.tbShadow = False
        Me.rbtnOrderByTime.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.rbtnOrderByTime.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.rbtnOrderByTime.tbSplit = "@"
        Me.rbtnOrderByTime.tbTag = Nothing
        Me.rbtnOrderByTime.tbToolTip = ""
        Me.rbtnOrderByTime.Text = "按内容提出时间排序"
        Me.rbtnOrderByTime.UseVisualStyleBackColor = False
        '
        'rbtnOrderByName
        '
        Me.rbtnOrderByName.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbtnOrderByName.BackColor = System.Drawing.Color.Transparent
        Me.rbtnOrderByName.Checked = True
        Me.rbtnOrderByName.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.rbtnOrderByName.Location = New System.Drawing.Point(52, 35)
        Me.rbtnOrderByName.Name = "rbtnOrderByName"
        Me.rbtnOrderByName.Size = New System.Drawing.Size(258, 22)
        Me.rbtnOrderByName.TabIndex = 49
        Me.rbtnOrderByName.TabStop = True
        Me.rbtnOrderByName.tbAdriftIconWhenHover = False
        Me.rbtnOrderByName.tbAutoSize = False
        Me.rbtnOrderByName.tbAutoSizeEx = False
        Me.rbtnOrderByName.tbBadgeNumber = 0
        Me.rbtnOrderByName.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.rbtnOrderByName.tbIconCheckedMouseDown = My.Resources.btn_checked
        Me.rbtnOrderByName.tbIconCheckedMouseHover = My.Resources.btn_checked
        Me.rbtnOrderByName.tbIconCheckedMouseLeave = My.Resources.btn_checked
        Me.rbtnOrderByName.tbIconHoldPlace = True
        Me.rbtnOrderByName.tbIconImage = Nothing
        Me.rbtnOrderByName.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbtnOrderByName.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.rbtnOrderByName.tbIconMore = False
        Me.rbtnOrderByName.tbIconPlaceText = 5
        Me.rbtnOrderByName.tbIconReadOnly = Nothing
        Me.rbtnOrderByName.tbIconUnCheckedMouseDown = My.Resources.btn_unchecked
        Me.rbtnOrderByName.tbIconUnCheckedMouseHover = My.Resources.btn_unchecked
        Me.rbtnOrderByName.tbIconUnCheckedMouseLeave = My.Resources.btn_unchecked
        Me.rbtnOrderByName.tbImageBackground = Nothing
        Me.rbtnOrderByName.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.rbtnOrderByName.tbImageCheckedMouseDown = Nothing
        Me.rbtnOrderByName.tbImageCheckedMouseHover = Nothing
        Me.rbtnOrderByName.tbImageCheckedMouseLeave = Nothing
        Me.rbtnOrderByName.tbImageUnCheckedMouseDown = Nothing
        Me.rbtnOrderByName.tbImageUnCheckedMouseHover = Nothing
        Me.rbtnOrderByName.tbImageUnCheckedMouseLeave = Nothing
        Me.rbtnOrderByName.tbReadOnly = False
        Me.rbtnOrderByName.tbShadow = False
        Me.rbtnOrderByName.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.rbtnOrderByName.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.rbtnOrderByName.tbSplit = "@"
        Me.rbtnOrderByName.tbTag = Nothing
        Me.rbtnOrderByName.tbToolTip = ""
        Me.rbtnOrderByName.Text = "按姓名首字母排序"
        Me.rbtnOrderByName.UseVisualStyleBackColor = False
        '
        'lblPhotLib
        '
        Me.lblPhotLib.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPhotLib.Location = New System.Drawing.Point(22, 99)
        Me.lblPhotLib.Name = "lblPhotLib"
        Me.lblPhotLib.Size = New System.Drawing.Size(100, 23)
        Me.lblPhotLib.TabIndex = 19
        Me.lblPhotLib.Text = "问题将保存在【问题库】中，对于保存的提问，您可以将其按照自定义的相册名称分组" & _
            "保存"
        Me.lblPhotLib.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.split
        Me.PictureBox1.Location = New System.Drawing.Point(65, 110)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(245, 1)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblOrderBy.Location = New System.Drawing.Point(22, 9)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.Size = New System.Drawing.Size(100, 23)
        Me.lblOrderBy.TabIndex = 17
        Me.lblOrderBy.Text = "内容排序方式:"
        Me.lblOrderBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.split
        Me.PictureBox2.Location = New System.Drawing.Point(65, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(245, 1)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'btnYes
        '
        Me.btnYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYes.BackColor = System.Drawing.Color.Transparent
        Me.btnYes.BindingForm = Nothing
        Me.btnYes.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnYes.Location = New System.Drawing.Point(234, 186)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnYes.Selectable = True
        Me.btnYes.Size = New System.Drawing.Size(77, 25)
        Me.btnYes.TabIndex = 6
        Me.btnYes.tbAdriftIconWhenHover = False
        Me.btnYes.tbAutoSize = False
        Me.btnYes.tbAutoSizeEx = False
        Me.btnYes.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnYes.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnYes.tbBadgeNumber = 0
        Me.btnYes.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnYes.tbEndEllipsis = False
        Me.btnYes.tbIconHoldPlace = True
        Me.btnYes.tbIconImage = Nothing
        Me.btnYes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnYes.tbIconMore = False
        Me.btnYes.tbIconMouseDown = Nothing
        Me.btnYes.tbIconMouseHover = Nothing
        Me.btnYes.tbIconMouseLeave = Nothing
        Me.btnYes.tbIconPlaceText = 2
        Me.btnYes.tbIconReadOnly = Nothing
        Me.btnYes.tbImageMouseDown = Nothing
        Me.btnYes.tbImageMouseHover = Nothing
        Me.btnYes.tbImageMouseLeave = Nothing
        Me.btnYes.tbReadOnly = False
        Me.btnYes.tbShadow = False
        Me.btnYes.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnYes.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnYes.tbShowToolTipOnButton = False
        Me.btnYes.tbSplit = "@"
        Me.btnYes.tbText = "保存"
        Me.btnYes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnYes.tbTextColor = System.Drawing.Color.Black
        Me.btnYes.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnYes.tbTextColorDown = System.Drawing.Color.Black
        Me.btnYes.tbTextColorHover = System.Drawing.Color.Black
        Me.btnYes.tbTextMouseDownPlace = 0
        Me.btnYes.tbToolTip = ""
        Me.btnYes.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnYes.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnYes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(308, 2)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 8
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
        Me.btn_close.tbSplit = "@"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPhotoOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 225)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.pnlMain)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmPhotoOrder"
        Me.tbGuiBackground = My.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = "|"
        Me.tbTitleBackColor = System.Drawing.Color.Transparent
        Me.tbTitleForeColor = System.Drawing.Color.Black
        Me.Text = "排序方式"
        Me.pnlMain.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents lblPhotLib As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOrderBy As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnYes As Welmero.Components.tbButton
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents cbxCreatePhotoLib As Welmero.Components.tbCheckBox
    Friend WithEvents rbtnOrderByName As Welmero.Components.tbRadioButton
    Friend WithEvents rbtnOrderByTime As Welmero.Components.tbRadioButton
End Class
End Namespace
