Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactGroupForm
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.cklGroup = New System.Windows.Forms.CheckedListBox()
        Me.tmrHide = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cklGroup
        '
        Me.cklGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cklGroup.CheckOnClick = True
        Me.cklGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cklGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cklGroup.FormattingEnabled = True
        Me.cklGroup.Location = New System.Drawing.Point(0, 0)
        Me.cklGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.cklGroup.Name = "cklGroup"
        Me.cklGroup.Size = New System.Drawing.Size(110, 96)
        Me.cklGroup.TabIndex = 0
        '
        'tmrHide
        '
        Me.tmrHide.Interval = 500
        '
        'ContactGroupForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(110, 100)
        Me.Controls.Add(Me.cklGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContactGroupForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "GroupForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cklGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents tmrHide As System.Windows.Forms.Timer
End Class
End Namespace
