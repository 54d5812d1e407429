Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control
End Class
End Namespace
