Namespace quameVik
    Partial Public Class AppItemRecom

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            _IconSize = New Size(57, 57)
            _BackgroundSplit = New Welmero.Components.tbSplitStructure(4, 4, 4, 4)
            RecalculateRectangle()
        End Sub

        ''' <summary>Places the icon centred at the top, the name under it and the button (when it has text) at the bottom.</summary>
        Private Sub RecalculateRectangle()
            Dim rc As Rectangle = Me.ClientRectangle
            Dim pad As Padding = Me.Padding
            IconX = rc.Left + pad.Left + (rc.Width - pad.Horizontal - _IconSize.Width) \ 2
            IconY = rc.Top + pad.Top
            IconRect = New Rectangle(IconX, IconY, _IconSize.Width, _IconSize.Height)
            _TextSize = TextRenderer.MeasureText("Ag", Me.Font)
            TextRect = New Rectangle(rc.Left + pad.Left, IconRect.Bottom + 4, Math.Max(0, rc.Width - pad.Horizontal), _TextSize.Height)
            If String.IsNullOrEmpty(_ButtonText) Then
                ButtonRect = Rectangle.Empty
            Else
                Dim btnSize As Size = TextRenderer.MeasureText(_ButtonText, Me.Font)
                ButtonRect = New Rectangle(rc.Left + (rc.Width - btnSize.Width - 10) \ 2, TextRect.Bottom + 4, btnSize.Width + 10, btnSize.Height + 4)
            End If
            CalculateTextSplitLine()
        End Sub

    End Class
End Namespace
