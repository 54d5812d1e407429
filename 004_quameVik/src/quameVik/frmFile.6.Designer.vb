Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

End Class
End Namespace
