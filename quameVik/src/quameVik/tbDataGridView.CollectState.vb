Namespace quameVik
    Partial Public Class tbDataGridViewCollectCell

        ''' <summary>The row's package is a favourite (tbInFavourite).</summary>
        Public ReadOnly Property IsCollect() As Boolean
            Get
                Return Me.tbInFavourite
            End Get
        End Property

        ''' <summary>Marks the row's package a favourite or not (tbInFavourite).</summary>
        Public Sub SetCheckedState(ByVal value As Boolean)
            Me.tbInFavourite = value
        End Sub

    End Class
End Namespace
