Namespace Welmero.Device
''' <summary>
''' An address of a contact; AddressItemComparer orders them by LabelType.
''' </summary>
Public Class AddressItem
    Inherits BaseItem
    Public Property ID As String
    Public Property City As String
    Public Property Country As String
    Public Property CountryCode As String
    Public Property PostalCode As String
    Public Property Province As String
    Public Property Street As String

    Public Property LabelType As LabelType
    ''' <summary>The label's own text, for a label of the user's.</summary>
    Public Property Label As String = String.Empty
    ''' <summary>The label type under the name other screens read it by.</summary>
    Public Property Type As LabelType
        Get
            Return Me.LabelType
        End Get
        Set(ByVal value As LabelType)
            Me.LabelType = value
        End Set
    End Property
End Class

End Namespace
