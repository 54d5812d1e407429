Namespace quameVik
Partial Public Class SelectPageIndexChanged
    Public Sub New(ByVal selectIndex As Integer)
        Me.SelectIndex = selectIndex
    End Sub
End Class
End Namespace
