Namespace quameVik
Partial Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

#Region " 窗体设计器生成的代码 "

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents menuDownload As Welmero.Components.tbContextMenuStrip
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Public Property mApplication As Welmero.Components.IApplication

#End Region
    Friend WithEvents dgvTask As quameVik.tbDataGridViewEx
End Class
End Namespace
