' Holds one labelled value of a contact, such as a phone number or an e-mail. Such items are
' ordered first by the number of their LabelType, then by Value as text.
Imports System.Collections
Imports System.Collections.Generic

Namespace Welmero.Device

Public Class ContactItem
    Inherits BaseItem
    Implements IComparer

    Public Property ID As String
    Public Property Label As String = String.Empty
    Public Property LabelType As LabelType
    Public Property Value As String

    Public Overridable Function Compare(ByVal objX As Object, ByVal objY As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim x As ContactItem = objX
        Dim y As ContactItem = objY
        Dim xNumber As Integer
        Dim yNumber As Integer
        Dim compareResult As Integer = 0

        xNumber = x.LabelType
        yNumber = y.LabelType
        ' With label types 2 and 5 this gives -3, so the first item sorts earlier. Items with
        ' equal types fall back to String.Compare on Value.
        compareResult = xNumber - yNumber
        If compareResult = 0 Then
            compareResult = String.Compare(x.Value, y.Value)
        End If

        Return compareResult
    End Function

End Class
End Namespace
