Namespace Welmero.AppUnion
Public Class IMItem
    Inherits ContactItem

    Public Property IMType As IMType
    ''' <summary>
    ''' Ties on LabelType fall back to IMType compared as text, then to Value.
    ''' </summary>
    Public Overrides Function Compare(ByVal objX As Object, ByVal objY As Object) As Integer
        ' Both arguments must be IMItem; a plain ContactItem throws here.
        Dim x As IMItem = objX
        Dim y As IMItem = objY
        Dim xNumber As Integer
        Dim yNumber As Integer
        Dim compareResult As Integer = 0

        xNumber = x.LabelType
        yNumber = y.LabelType
        compareResult = xNumber - yNumber

        If compareResult = 0 Then
            compareResult = String.Compare(x.IMType, y.IMType)
            If compareResult = 0 Then
                compareResult = String.Compare(x.Value, y.Value)
            End If
        End If
        Return compareResult
    End Function

End Class
End Namespace
