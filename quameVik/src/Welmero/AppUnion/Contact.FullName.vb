Namespace Welmero.Device
Partial Public Class Contact

    ''' <summary>The contact's whole name as the lists show it: last name, then first name.</summary>
    Public ReadOnly Property FullName As String
        Get
            Return (LastName & " " & FirstName).Trim()
        End Get
    End Property

End Class
End Namespace
