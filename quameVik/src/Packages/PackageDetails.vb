' Adds a title and a description to the inherited package information, stored as plain strings and
' read or replaced through paired getter and setter methods.
Namespace Packages
    Friend Class PackageDetails
        Inherits Welmero.CoreFoundation.PackageInfo

        ''' <summary>
        ''' Both fields stay Nothing until their setters run, and the setters store any value,
        ''' Nothing included, without checks.
        ''' </summary>
        Private _title As String
        Private _description As String

        Public Function GetTitle() As String
            Return _title
        End Function

        Public Sub SetTitle(ByVal value As String)
            _title = value
        End Sub

        Public Function GetDescription() As String
            Return _description
        End Function

        Public Sub SetDescription(ByVal value As String)
            _description = value
        End Sub

    End Class
End Namespace
