Namespace quameVik
Partial Class frmFile
    Inherits quameVik.frmFileBase

End Class
End Namespace
