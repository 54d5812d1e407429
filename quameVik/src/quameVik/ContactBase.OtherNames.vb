Namespace quameVik
Partial Public MustInherit Class ContactBase

    ''' <summary>Whether the box's rows differ from the contact it shows (the other version's name of CheckChanged).</summary>
    Public ReadOnly Property IsChanged() As Boolean
        Get
            Return CheckChanged()
        End Get
    End Property

    ''' <summary>The phone's contact list the box takes its labels from (the other version's name of ContactDB).</summary>
    Public Property PhoneContact() As Welmero.Device.iPhoneContact
        Get
            Return ContactDB
        End Get
        Set(ByVal value As Welmero.Device.iPhoneContact)
            ContactDB = value
        End Set
    End Property

End Class
End Namespace
