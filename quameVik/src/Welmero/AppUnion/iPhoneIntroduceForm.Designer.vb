Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneIntroduceForm
    Inherits Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(iPhoneIntroduceForm))
        Me.pnlIntroduce = New Welmero.Components.tbPanel
        Me.btnNotice = New Welmero.Components.tbButton
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlNotic = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnIntroduce = New Welmero.Components.tbButton
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.rtfNotice = New System.Windows.Forms.RichTextBox
        Me.pnlIntroduce.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNotic.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlIntroduce
        '
        Me.pnlIntroduce.BackColor = System.Drawing.Color.White
        Me.pnlIntroduce.Controls.Add(Me.btnNotice)
        Me.pnlIntroduce.Controls.Add(Me.PictureBox4)
        Me.pnlIntroduce.Controls.Add(Me.Label6)
        Me.pnlIntroduce.Controls.Add(Me.Label7)
        Me.pnlIntroduce.Controls.Add(Me.PictureBox5)
        Me.pnlIntroduce.Controls.Add(Me.Label8)
        Me.pnlIntroduce.Controls.Add(Me.Label9)
        Me.pnlIntroduce.Controls.Add(Me.PictureBox3)
        Me.pnlIntroduce.Controls.Add(Me.Label4)
        Me.pnlIntroduce.Controls.Add(Me.Label5)
        Me.pnlIntroduce.Controls.Add(Me.PictureBox2)
        Me.pnlIntroduce.Controls.Add(Me.Label3)
        Me.pnlIntroduce.Controls.Add(Me.Label2)
        Me.pnlIntroduce.Controls.Add(Me.Label1)
        Me.pnlIntroduce.Controls.Add(Me.PictureBox1)
        Me.pnlIntroduce.Location = New System.Drawing.Point(0, 0)
        Me.pnlIntroduce.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIntroduce.Name = "pnlIntroduce"
        Me.pnlIntroduce.Size = New System.Drawing.Size(494, 681)
        Me.pnlIntroduce.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fill
        Me.pnlIntroduce.TabIndex = 4
        Me.pnlIntroduce.tbBackgroundImage = Global.My.Resources.Resources._new
        Me.pnlIntroduce.tbSplit = "3"
        '
        'btnNotice
        '
        Me.btnNotice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotice.BackColor = System.Drawing.Color.Transparent
        Me.btnNotice.BindingForm = Nothing
        Me.btnNotice.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotice.Location = New System.Drawing.Point(377, 647)
        Me.btnNotice.Name = "btnNotice"
        Me.btnNotice.Selectable = True
        Me.btnNotice.Size = New System.Drawing.Size(105, 25)
        Me.btnNotice.TabIndex = 14
        Me.btnNotice.tbAdriftIconWhenHover = False
        Me.btnNotice.tbAutoSize = False
        Me.btnNotice.tbBadgeNumber = 0
        Me.btnNotice.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNotice.tbIconHoldPlace = True
        Me.btnNotice.tbIconImage = Nothing
        Me.btnNotice.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNotice.tbIconMore = False
        Me.btnNotice.tbIconMouseDown = Nothing
        Me.btnNotice.tbIconMouseHover = Nothing
        Me.btnNotice.tbIconMouseLeave = Nothing
        Me.btnNotice.tbIconThreeState = Nothing
        Me.btnNotice.tbImageDisabled = CType(resources.GetObject("btnNotice.tbImageDisabled"), System.Drawing.Image)
        Me.btnNotice.tbImageMouseDown = CType(resources.GetObject("btnNotice.tbImageMouseDown"), System.Drawing.Image)
        Me.btnNotice.tbImageMouseHover = CType(resources.GetObject("btnNotice.tbImageMouseHover"), System.Drawing.Image)
        Me.btnNotice.tbImageMouseLeave = CType(resources.GetObject("btnNotice.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnNotice.tbMouseImageFourState = Nothing
        Me.btnNotice.tbMouseImageThreeState = Nothing
        Me.btnNotice.tbShadow = True
        Me.btnNotice.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnNotice.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNotice.tbShowToolTipOnButton = False
        Me.btnNotice.tbSplit = "0"
        Me.btnNotice.tbText = ""
        Me.btnNotice.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNotice.tbTextColor = System.Drawing.Color.White
        Me.btnNotice.tbTextFont = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotice.tbToolTip = ""
        Me.btnNotice.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNotice.tbToolTipFont = New System.Drawing.Font("Maiandra GD", 9.0!)
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox4.Image = Global.My.Resources.Resources.apps_installous
        Me.PictureBox4.Location = New System.Drawing.Point(265, 221)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 13
        Me.PictureBox4.TabStop = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(318, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(227, 73)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Welmero Settings:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(318, 221)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(199, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Welmero Settings:"
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox5.Image = Global.My.Resources.Resources.apps_update
        Me.PictureBox5.Location = New System.Drawing.Point(-48, 329)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 10
        Me.PictureBox5.TabStop = False
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(5, 351)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(227, 73)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = ""
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 329)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 12)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Label9"
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox3.Image = Global.My.Resources.Resources.pkg_pxl
        Me.PictureBox3.Location = New System.Drawing.Point(265, 329)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(318, 351)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(227, 73)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(318, 329)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(157, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Label9"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox2.Image = Global.My.Resources.Resources.pkg_ipa
        Me.PictureBox2.Location = New System.Drawing.Point(-48, 221)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(5, 243)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(227, 73)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label9"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.Font = New System.Drawing.Font("Maiandra GD", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(-51, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(596, 67)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.Image = Global.My.Resources.Resources.apps_instroduce
        Me.PictureBox1.Location = New System.Drawing.Point(-51, 76)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(563, 31)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'pnlNotic
        '
        Me.pnlNotic.BackColor = System.Drawing.Color.White
        Me.pnlNotic.Controls.Add(Me.Panel1)
        Me.pnlNotic.Controls.Add(Me.PictureBox6)
        Me.pnlNotic.Controls.Add(Me.rtfNotice)
        Me.pnlNotic.Location = New System.Drawing.Point(496, 0)
        Me.pnlNotic.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNotic.Name = "pnlNotic"
        Me.pnlNotic.Size = New System.Drawing.Size(496, 681)
        Me.pnlNotic.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnIntroduce)
        Me.Panel1.Location = New System.Drawing.Point(390, 580)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(106, 100)
        Me.Panel1.TabIndex = 10
        '
        'btnIntroduce
        '
        Me.btnIntroduce.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIntroduce.AutoSize = True
        Me.btnIntroduce.BackColor = System.Drawing.Color.Transparent
        Me.btnIntroduce.BindingForm = Nothing
        Me.btnIntroduce.Font = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIntroduce.Location = New System.Drawing.Point(9, 66)
        Me.btnIntroduce.Name = "btnIntroduce"
        Me.btnIntroduce.Selectable = True
        Me.btnIntroduce.Size = New System.Drawing.Size(87, 25)
        Me.btnIntroduce.TabIndex = 10
        Me.btnIntroduce.tbAdriftIconWhenHover = False
        Me.btnIntroduce.tbAutoSize = True
        Me.btnIntroduce.tbBadgeNumber = 0
        Me.btnIntroduce.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnIntroduce.tbIconHoldPlace = True
        Me.btnIntroduce.tbIconImage = Nothing
        Me.btnIntroduce.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIntroduce.tbIconMore = False
        Me.btnIntroduce.tbIconMouseDown = Nothing
        Me.btnIntroduce.tbIconMouseHover = Nothing
        Me.btnIntroduce.tbIconMouseLeave = Nothing
        Me.btnIntroduce.tbIconThreeState = Nothing
        Me.btnIntroduce.tbImageDisabled = CType(resources.GetObject("btnIntroduce.tbImageDisabled"), System.Drawing.Image)
        Me.btnIntroduce.tbImageMouseDown = CType(resources.GetObject("btnIntroduce.tbImageMouseDown"), System.Drawing.Image)
        Me.btnIntroduce.tbImageMouseHover = CType(resources.GetObject("btnIntroduce.tbImageMouseHover"), System.Drawing.Image)
        Me.btnIntroduce.tbImageMouseLeave = CType(resources.GetObject("btnIntroduce.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnIntroduce.tbMouseImageFourState = Nothing
        Me.btnIntroduce.tbMouseImageThreeState = Nothing
        Me.btnIntroduce.tbShadow = True
        Me.btnIntroduce.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnIntroduce.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnIntroduce.tbShowToolTipOnButton = False
        Me.btnIntroduce.tbSplit = "0"
        Me.btnIntroduce.tbText = "Button"
        Me.btnIntroduce.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIntroduce.tbTextColor = System.Drawing.Color.White
        Me.btnIntroduce.tbTextFont = New System.Drawing.Font("Maiandra GD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIntroduce.tbToolTip = ""
        Me.btnIntroduce.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnIntroduce.tbToolTipFont = New System.Drawing.Font("Maiandra GD", 9.0!)
        '
        'PictureBox6
        '
        Me.PictureBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = Global.My.Resources.Resources.apps_notice_mark
        Me.PictureBox6.Location = New System.Drawing.Point(369, 0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(127, 127)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        '
        'rtfNotice
        '
        Me.rtfNotice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfNotice.BackColor = System.Drawing.Color.White
        Me.rtfNotice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfNotice.Location = New System.Drawing.Point(53, 37)
        Me.rtfNotice.Name = "rtfNotice"
        Me.rtfNotice.ReadOnly = True
        Me.rtfNotice.Size = New System.Drawing.Size(411, 640)
        Me.rtfNotice.TabIndex = 7
        Me.rtfNotice.Text = ""
        '
        'iPhoneIntroduceForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(993, 682)
        Me.Controls.Add(Me.pnlNotic)
        Me.Controls.Add(Me.pnlIntroduce)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "iPhoneIntroduceForm"
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = Nothing
        Me.Text = "Form1"
        Me.pnlIntroduce.ResumeLayout(False)
        Me.pnlIntroduce.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNotic.ResumeLayout(False)
        Me.pnlNotic.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlIntroduce As Components.tbPanel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlNotic As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents rtfNotice As System.Windows.Forms.RichTextBox
    Private WithEvents btnNotice As Components.tbButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents btnIntroduce As Components.tbButton
End Class
End Namespace
