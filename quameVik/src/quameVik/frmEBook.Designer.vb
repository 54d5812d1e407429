Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEBook
    Inherits frmVideo

#Region "Dispose"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Private components As System.ComponentModel.IContainer

#Region "InitializeComponent"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Text = "frmEBook"

    End Sub

#End Region

#Region "组件定义"

    Friend WithEvents pnliBooks As Welmero.Components.tbPanel
    Friend WithEvents lblBooksTitle As Welmero.Components.tbLabel
    Friend WithEvents lblBooksDescription As Welmero.Components.tbLabel
    Friend WithEvents lblBook As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblGetIBooks As System.Windows.Forms.Label
    Friend WithEvents btnGetIBooks As Welmero.Components.tbButton
    Friend WithEvents btnCheckEBooks As Welmero.Components.tbButton
    Friend WithEvents PicIBooks As System.Windows.Forms.PictureBox
    Friend WithEvents TbButton1 As Welmero.Components.tbButton
#End Region

End Class

End Namespace
