Namespace Welmero.Device
Partial Public Class Contact

    ''' <summary>The contact's phone numbers (the name quameVik's contact editor reads them by).</summary>
    Public ReadOnly Property Numbers As List(Of ContactItem)
        Get
            Return Me.PhoneNumbers
        End Get
    End Property

    ''' <summary>The key a group's Members list the contact by (the other version's name of Identifier).</summary>
    Public ReadOnly Property EntryKey As String
        Get
            Return Me.Identifier
        End Get
    End Property

End Class
End Namespace
