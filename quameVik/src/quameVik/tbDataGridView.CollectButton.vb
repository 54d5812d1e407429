Namespace quameVik
    Partial Public Class tbDataGridViewCollectCell
        ''' <summary>
        ''' The collect button is the cell's image (16x16 while none is set) centred in the cell;
        ''' location is relative to the cell, as the grid's cell mouse events give it.
        ''' </summary>
        Private Function IsMouseOnButton(ByVal location As Point) As Boolean
            Dim buttonSize As Size = If(mImage IsNot Nothing, mImage.Size, New Size(16, 16))
            Dim cellSize As Size = Me.Size
            Dim rect As New Rectangle((cellSize.Width - buttonSize.Width) \ 2, (cellSize.Height - buttonSize.Height) \ 2, buttonSize.Width, buttonSize.Height)
            Return rect.Contains(location)
        End Function
    End Class
End Namespace
