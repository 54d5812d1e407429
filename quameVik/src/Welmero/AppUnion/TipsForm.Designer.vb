Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TipsForm
    Inherits System.Windows.Forms.Form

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
    Private PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' 滚动条对应的计时器
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents timerSlip As System.Windows.Forms.Timer
    ''' <summary>
    ''' 停留对应的计时器
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents timerStay As System.Windows.Forms.Timer
    ''' <summary>
    ''' 显示内容label
    ''' </summary>
    ''' <remarks></remarks>
    Friend WithEvents lblContent As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.timerSlip = New System.Windows.Forms.Timer(Me.components)
        Me.timerStay = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblContent = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timerSlip
        '
        Me.timerSlip.Interval = 10
        '
        'timerStay
        '
        Me.timerStay.Interval = 4000
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(11, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblContent
        '
        Me.lblContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContent.Location = New System.Drawing.Point(58, 13)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(196, 34)
        Me.lblContent.TabIndex = 1
        Me.lblContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TipsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(264, 60)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblContent)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "TipsForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
