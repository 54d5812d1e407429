Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedback
    Inherits quameVik.frmDeviceBase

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
    '可以使用 Windows 窗体设计器修改它  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeedback))
        Me.wbNavigate = New Welmero.Components.tbWebBrowserEx()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(579, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(555, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject("btn_minimize.tbBackgroundImage"), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(531, 0)
        '
        'wbNavigate
        '
        Me.wbNavigate.AllowWebBrowserDrop = False
        Me.wbNavigate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbNavigate.IsWebBrowserContextMenuEnabled = False
        Me.wbNavigate.LoadingColor = System.Drawing.Color.FromArgb(106, 106, 106)
        Me.wbNavigate.LoadingFont = Nothing
        Me.wbNavigate.LoadingGif = CType(Global.My.Resources.Resources.pnl_loading_small, System.Drawing.Image)
        Me.wbNavigate.Location = New System.Drawing.Point(2, 33)
        Me.wbNavigate.Margin = New System.Windows.Forms.Padding(0)
        Me.wbNavigate.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbNavigate.Name = Global.My.Resources.Strings.wbNavigate
        Me.wbNavigate.ScrollBarsEnabled = False
        Me.wbNavigate.ShowLoadingWait = True
        Me.wbNavigate.ShowNavigateErrorPage = True
        Me.wbNavigate.ShowProgress = True
        Me.wbNavigate.Size = New System.Drawing.Size(599, 412)
        Me.wbNavigate.TabIndex = 22
        '
        'frmFeedback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(603, 473)
        Me.Controls.Add(Me.wbNavigate)
        Me.FilletRadius = 6
        Me.Name = Global.My.Resources.Strings.frmFeedback
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Global.My.Resources.Strings.frmFeedback
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.Controls.SetChildIndex(Me.wbNavigate, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbNavigate As Welmero.Components.tbWebBrowserEx
End Class
End Namespace
