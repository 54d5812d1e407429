Namespace Welmero.AppUnion
Partial Public Class MainForm

    ' The device state of the other version's main window (its state panel): the connection mode
    ' icon, the battery icon and the charge text, which the welcome page (quameVik frmWelcome) sets.
    Friend WithEvents picMode As System.Windows.Forms.PictureBox
    Friend WithEvents picCharging As System.Windows.Forms.PictureBox
    Friend WithEvents lblCharging As System.Windows.Forms.Label

    ''' <summary>Creates the device state controls and places them at the left end of the status line at the window's foot (its text stands right-aligned).</summary>
    Private Sub InitDeviceState()
        Me.picMode = New System.Windows.Forms.PictureBox()
        Me.picCharging = New System.Windows.Forms.PictureBox()
        Me.lblCharging = New System.Windows.Forms.Label()
        Dim anchor As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Right
        Dim top As Integer = Me.lblStatus.Top - 4

        Me.picMode.Location = New System.Drawing.Point(Me.lblStatus.Left, top)
        Me.picMode.Margin = New System.Windows.Forms.Padding(0)
        Me.picMode.Name = "picMode"
        Me.picMode.Size = New System.Drawing.Size(26, 26)
        Me.picMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picMode.BackColor = System.Drawing.Color.Transparent
        Me.picMode.TabStop = False
        Me.picMode.Anchor = anchor

        Me.picCharging.Location = New System.Drawing.Point(Me.lblStatus.Left + 26, top)
        Me.picCharging.Margin = New System.Windows.Forms.Padding(0)
        Me.picCharging.Name = "picCharging"
        Me.picCharging.Size = New System.Drawing.Size(26, 26)
        Me.picCharging.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCharging.BackColor = System.Drawing.Color.Transparent
        Me.picCharging.TabStop = False
        Me.picCharging.Anchor = anchor

        Me.lblCharging.Location = New System.Drawing.Point(Me.lblStatus.Left + 55, top + 3)
        Me.lblCharging.Name = "lblCharging"
        Me.lblCharging.Size = New System.Drawing.Size(149, 21)
        Me.lblCharging.BackColor = System.Drawing.Color.Transparent
        Me.lblCharging.ForeColor = System.Drawing.Color.White
        Me.lblCharging.Text = ""
        Me.lblCharging.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCharging.Anchor = anchor

        Me.Controls.Add(Me.picMode)
        Me.Controls.Add(Me.picCharging)
        Me.Controls.Add(Me.lblCharging)
        Me.picMode.BringToFront()
        Me.picCharging.BringToFront()
        Me.lblCharging.BringToFront()
    End Sub

End Class
End Namespace
