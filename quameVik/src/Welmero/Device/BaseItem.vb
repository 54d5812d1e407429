Namespace Welmero.Device
    ''' <summary>
    ''' What every field of a contact (an address, a phone number, an e-mail address ...) has: a key
    ''' of its own that tells it from the others while it is edited, and what is to be done with it.
    ''' </summary>
    Public Class BaseItem
        Public Property Key As String = Guid.NewGuid().ToString("N")
        Public Property ChangeType As ChangeType
        ''' <summary>The box (its delete button) that shows the field while it is edited.</summary>
        Public Property Control As System.Windows.Forms.Control
    End Class
End Namespace
