Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RingToneForm
    Inherits Welmero.Components.tbBaseGuiForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RingToneForm))
        Me.pnlMain = New Welmero.Components.tbTabPanel()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = ""
        Me.pnlMain.SelectedIndex = -1
        Me.pnlMain.SelectedPage = Nothing
        Me.pnlMain.Size = New System.Drawing.Size(691, 574)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = True
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbBackgroundImageSplit = ""
        Me.pnlMain.tbBarHeight = 27
        Me.pnlMain.tbBarOffset = New System.Drawing.Point(0, 0)
        Me.pnlMain.tbBarShadowColor = System.Drawing.Color.Black
        Me.pnlMain.tbBarShadowOffset = New System.Drawing.Point(0, -1)
        Me.pnlMain.tbBarShowWebButtons = True
        Me.pnlMain.tbBarWebButtonsHomeEnable = True
        Me.pnlMain.tbBarWebButtonsNextEnable = True
        Me.pnlMain.tbBarWebButtonsPreviousEnable = True
        Me.pnlMain.tbBarWebButtonsReflashEnable = True
        Me.pnlMain.tbBarWebButtonsRefreshStatus = Welmero.Components.tbTabPanelBar.BarRefreshButtonStatus.Refresh
        Me.pnlMain.tbPageBackgroundImageSplit = "ring_tone/ringtone_bg_split.jpg"
        Me.pnlMain.tbPageHeight = 21
        Me.pnlMain.tbPageMenuItemCloseText = "Close this page"
        Me.pnlMain.tbPageNextButtonEnable = True
        Me.pnlMain.tbPageOnCenter = True
        Me.pnlMain.tbPagePrevButtonEnable = True
        Me.pnlMain.tbPageSpace = 2
        '
        'RingToneForm
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(691, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "Frm-RingTone"
        Me.tbGuiBackground = My.Resources.form_bg_sub
        Me.tbSplit = ""
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As Welmero.Components.tbTabPanel

End Class
End Namespace
