Namespace quameVik
  <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
  Partial Class tbScrollbarVertical
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
      MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      components = New System.ComponentModel.Container()
      tmrInDownOrUp = New System.Windows.Forms.Timer(components)
      SuspendLayout()
      '
      'tbScrollbarVertical
      '
      AutoScaleDimensions = New SizeF(6.0F, 12.0F)
      AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      BackColor = Color.Transparent
      Name = "tbScrollbarVertical"
      ResumeLayout(False)
    End Sub

    Friend WithEvents tmrInDownOrUp As System.Windows.Forms.Timer
  End Class
End Namespace
