Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WallpaperForm))
        Me.pnlMain = New Welmero.Components.tbTabPanel()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.SelectedIndex = -1
        Me.pnlMain.SelectedPage = Nothing
        Me.pnlMain.Size = New System.Drawing.Size(691, 574)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = True
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbBackgroundImageSplit = "Center"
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
        Me.pnlMain.tbPageBackgroundImageSplit = "Center"
        Me.pnlMain.tbPageHeight = 21
        Me.pnlMain.tbPageMenuItemCloseText = "关闭所有"
        Me.pnlMain.tbPageNextButtonEnable = True
        Me.pnlMain.tbPageOnCenter = True
        Me.pnlMain.tbPagePrevButtonEnable = True
        Me.pnlMain.tbPageSpace = 2
        '
        'WallpaperForm
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(691, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "WallpaperForm"
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbSplit = "Bottom"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As Welmero.Components.tbTabPanel
End Class
End Namespace
