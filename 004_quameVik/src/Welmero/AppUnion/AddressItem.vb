Namespace Welmero.AppUnion
''' <summary>
''' Has no comparer and no free-text Label, unlike ContactItem; only LabelType classifies it.
''' </summary>
Public Class AddressItem
    Public Property ID As String
    Public Property City As String
    Public Property Country As String
    Public Property CountryCode As String
    Public Property PostalCode As String
    Public Property Province As String
    Public Property Street As String

    Public Property LabelType As LabelType
End Class

End Namespace
