Namespace Welmero.Device
Public Class ContactGroup
    Public Property Name As String
    Public Property Key As String
    ''' <summary>
    ''' The Identifiers of the contacts in the group; starts empty.
    ''' </summary>
    Public Property Members As List(Of String) = New List(Of String)
    Public Property ChangeType As ChangeType
    ''' <summary>The name under the name other screens read it by.</summary>
    Public Property GroupName As String
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property
End Class

End Namespace
