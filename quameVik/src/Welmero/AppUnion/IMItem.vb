Namespace Welmero.Device
Public Class IMItem
    Inherits ContactItem

    Public Property IMType As IMType
    ''' <summary>
    ''' The service by the name a card or the phone gives it ("QQ", "Skype" ...); it is the IMType
    ''' read as text, and a name no IMType has is kept as Custom.
    ''' </summary>
    Public Property Service As String
        Get
            Return Me.IMType.ToString()
        End Get
        Set(ByVal value As String)
            Dim found As IMType = IMType.Custom
            For Each name As String In [Enum].GetNames(GetType(IMType))
                If String.Equals(name.Replace("_", ""), CStr(value).Replace(" ", ""), StringComparison.OrdinalIgnoreCase) Then
                    found = CType([Enum].Parse(GetType(IMType), name), IMType)
                    Exit For
                End If
            Next
            Me.IMType = found
        End Set
    End Property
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
