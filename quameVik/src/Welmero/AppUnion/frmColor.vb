' Keeps one System.Drawing.Color value on the form, read and written through the Color property
' and its backing field.
Namespace Welmero.AppUnion
Public Class frmColor
Dim _Color As System.Drawing.Color

    Private Sub frmColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Brackets let the property reuse the type's name; until set, it returns the default empty
    ''' Color.
    ''' </summary>
    Public Property [Color]() As System.Drawing.Color
        Get
            Return _Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _Color = Value
        End Set
    End Property
End Class
End Namespace
