Namespace quameVik
''' <summary>
''' What the other copy of this class (Welmero.AppUnion's) adds: a slot that is only a rectangle,
''' and the parts of a slot worked out from the screen's sizes.
''' </summary>
Partial Public Class tbIconInfo

    ''' <summary>
    ''' Every part is the whole rectangle, with no screen sizes (used to draw one icon into a
    ''' picture of its own size).
    ''' </summary>
    Public Sub New(ByVal rect As Rectangle)
        _Rect = rect
        _RectIcon = rect
        _RectBorder = rect
        _RectDelete = rect
        _RectText = rect
        _RectDrop = rect
    End Sub

    ''' <summary>
    ''' Lays the parts out in the slot: the icon centred with its padding around it (the border,
    ''' where its shadow and selection mark go), the name under it, the delete mark on the icon's
    ''' top left corner and the drop mark around the icon.
    ''' </summary>
    Private Sub UpdateLayout()
        If _tbSrInfo Is Nothing Then
            Return
        End If
        Dim iconSize As Size = _tbSrInfo.IconSize
        Dim pad As Padding = _tbSrInfo.IconPadding
        Dim textHeight As Integer = _tbSrInfo.ItemTextHeight
        Dim height As Integer = pad.Vertical + iconSize.Height + textHeight
        Dim left As Integer = _Rect.Left + (_Rect.Width - iconSize.Width - pad.Horizontal) \ 2
        Dim top As Integer = _Rect.Top + Math.Max(0, (_Rect.Height - height) \ 2)
        _RectBorder = New Rectangle(left, top, iconSize.Width + pad.Horizontal, iconSize.Height + pad.Vertical)
        _RectIcon = New Rectangle(left + pad.Left, top + pad.Top, iconSize.Width, iconSize.Height)
        _RectText = New Rectangle(_Rect.Left, _RectBorder.Bottom, _Rect.Width, textHeight)
        Dim r As Integer = _tbSrInfo.RaduisDelete
        _RectDelete = New Rectangle(_RectIcon.Left - r, _RectIcon.Top - r, r * 2, r * 2)
        _RectDrop = Rectangle.Inflate(_RectIcon, _tbSrInfo.BorderDrop, _tbSrInfo.BorderDrop)
    End Sub

End Class
End Namespace
