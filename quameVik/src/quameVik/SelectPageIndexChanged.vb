' Event arguments that carry one integer, readable and writable through SelectIndex, which is 0
' until set.
Namespace quameVik
Public   Class SelectPageIndexChanged
    Inherits EventArgs
    Private index As Integer
    Public Property SelectIndex() As Integer
        Get
            Return index
        End Get
        Set(ByVal value As Integer)
            index = value
        End Set
    End Property
End Class
End Namespace
