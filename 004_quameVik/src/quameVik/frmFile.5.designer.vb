Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase

End Class
End Namespace
