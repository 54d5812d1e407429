namespace quameVik
Partial Class frmFile
    Inherits frmFileBase

End Class
End Namespace
