Namespace quameVik
Partial Class frmPhotoBase
    Inherits quameVik.frmFileBase

    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tvwDevice As quameVik.Components.tbTreeView
    Public WithEvents Spliter1 As quameVik.Components.tbTreeView
    Friend WithEvents pnlLoading As quameVik.Components.tbPanel

End Class
End Namespace
