Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuestionAndAdviceForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker
        Me.pnlFirst = New Welmero.Components.tbPanel
        Me.webSearch = New Welmero.Components.tbWebBrowserEx
        Me.pnlFirst.SuspendLayout()
        Me.SuspendLayout()
        '
        'bgwSearch
        '
        Me.bgwSearch.WorkerSupportsCancellation = True
        '
        'pnlFirst
        '
        Me.pnlFirst.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlFirst.BackColor = System.Drawing.Color.White
        Me.pnlFirst.Controls.Add(Me.webSearch)
        Me.pnlFirst.Location = New System.Drawing.Point(0, 3)
        Me.pnlFirst.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFirst.Name = "pnlFirst"
        Me.pnlFirst.Size = New System.Drawing.Size(687, 600)
        Me.pnlFirst.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Auto
        Me.pnlFirst.TabIndex = 17
        Me.pnlFirst.tbBackgroundImage = Nothing
        Me.pnlFirst.tbSplit = "ChatForm"
        '
        'webSearch
        '
        Me.webSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webSearch.IsWebBrowserContextMenuEnabled = False
        Me.webSearch.Location = New System.Drawing.Point(0, 0)
        Me.webSearch.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webSearch.Name = "webSearch"
        Me.webSearch.ShowNavigateErrorPage = True
        Me.webSearch.Size = New System.Drawing.Size(687, 600)
        Me.webSearch.TabIndex = 2
        '
        'QuestionAndAdviceForm
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(687, 603)
        Me.Controls.Add(Me.pnlFirst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "通 问题与建议"
        Me.tbGuiBackground = My.Resources.form_bg_sub
        Me.tbSplit = "ChatForm"
        Me.pnlFirst.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlFirst As Welmero.Components.tbPanel
    Friend WithEvents webSearch As Welmero.Components.tbWebBrowserEx
End Class
End Namespace
