Namespace quameVik
Partial Class frmPhotoBase
    Inherits quameVik.frmFileBase

    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tvwDevice As Welmero.Components.tbTreeView
    Public WithEvents Spliter1 As Welmero.Components.tbTreeView
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel

End Class
End Namespace
