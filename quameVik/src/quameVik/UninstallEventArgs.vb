' Event data that carries an identifier, a display name and a cancel flag, each held in a private
' field that a handler can read and change through a property.
Namespace quameVik
Public Class UninstallEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Starts as True, so Cancel reads True unless a handler sets it to False.
    ''' </summary>
    Private bCancel As Boolean = True
    ''' <summary>
    ''' Both strings start empty rather than Nothing, so a reader gets an empty string until one is
    ''' assigned.
    ''' </summary>
    Private szIdentifier As String = String.Empty
    Private szDisplayName As String = String.Empty

    Public Property Identifier() As String
        Get
            Return szIdentifier
        End Get
        Set(ByVal value As String)
            szIdentifier = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return szDisplayName
        End Get
        Set(ByVal value As String)
            szDisplayName = value
        End Set
    End Property

    Public Property Cancel() As Boolean
        Get
            Return bCancel
        End Get
        Set(ByVal value As Boolean)
            bCancel = value
        End Set
    End Property

End Class
End Namespace
