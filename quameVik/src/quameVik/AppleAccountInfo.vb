Namespace quameVik

''' <summary>
''' An Apple ID the download helper knows, with its password (empty when not kept). Two entries
''' are the same account when their names match, ignoring case; the list shows the name.
''' </summary>
Public Class AppleAccountInfo

    Private mAccount As String
    Private mPassword As String

    Public Sub New(ByVal account As String, ByVal password As String)
        mAccount = If(account, String.Empty)
        mPassword = If(password, String.Empty)
    End Sub

    Public ReadOnly Property Account As String
        Get
            Return mAccount
        End Get
    End Property

    Public ReadOnly Property Password As String
        Get
            Return mPassword
        End Get
    End Property

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim other As AppleAccountInfo = TryCast(obj, AppleAccountInfo)
        Return other IsNot Nothing AndAlso String.Compare(mAccount, other.mAccount, True) = 0
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return mAccount.ToLowerInvariant().GetHashCode()
    End Function

    Public Overrides Function ToString() As String
        Return mAccount
    End Function

End Class

End Namespace
