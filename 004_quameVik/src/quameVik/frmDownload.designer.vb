Namespace quameVik
Partial Class frmDownload
    Inherits quameVik.Components.tbBaseGuiForm

#Region " 窗体设计器生成的代码 "

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents menuDownload As quameVik.Components.tbContextMenuStrip
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip
    Friend WithEvents pnlBottom As quameVik.Components.tbPanel
    Public Property mApplication As quameVik.Components.IApplication

#End Region
    Friend WithEvents dgvTask As quameVik.tbDataGridViewEx
End Class
End Namespace
