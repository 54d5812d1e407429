Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VideoForm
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    Friend WithEvents pnlMain As Welmero.Components.tbTabPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VideoForm))
        Me.pnlMain = New Welmero.Components.tbTabPanel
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
        Me.pnlMain.Size = New System.Drawing.Size(689, 545)
        Me.pnlMain.TabIndex = 1
        Me.pnlMain.TabStop = True
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbBackgroundImageSplit = "7*1*10*10*1*1*10*10*1*1*0*0*0*0*0"
        Me.pnlMain.tbBarHeight = 27
        Me.pnlMain.tbBarOffset = New System.Drawing.Point(0, 0)
        Me.pnlMain.tbBarShadowColor = System.Drawing.Color.Black
        Me.pnlMain.tbBarShadowOffset = New System.Drawing.Point(0, -1)
        Me.pnlMain.tbBarShowWebButtons = True
        Me.pnlMain.tbBarWebButtonsHomeEnable = True
        Me.pnlMain.tbBarWebButtonsNextEnable = True
        Me.pnlMain.tbBarWebButtonsPreviousEnable = True
        Me.pnlMain.tbBarWebButtonsReflashEnable = True
        Me.pnlMain.tbBarWebButtonsRefreshStatus = Welmero.Components.tbTabPanelBar.BarRefreshButtonStatus.stopped
        Me.pnlMain.tbPageBackgroundImageSplit = "7*1*10*10*1*1*10*10*1*1*0*0*0*0*0"
        Me.pnlMain.tbPageHeight = 21
        Me.pnlMain.tbPageMenuItemCloseText = "关闭"
        Me.pnlMain.tbPageNextButtonEnable = True
        Me.pnlMain.tbPageOnCenter = True
        Me.pnlMain.tbPagePrevButtonEnable = True
        Me.pnlMain.tbPageSpace = 2
        '
        'VideoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(689, 545)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "VideoForm"
        Me.tbGuiBackground = My.Resources.form_bg_sub
        Me.tbSplit = ""
        Me.Text = ""
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
