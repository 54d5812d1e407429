Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>The program's own site as the links handed to the program name it.</summary>
Public NotInheritable Class tbUrlHelper
    ''' <summary>The host (and port) of the program's server, the same for its www and https addresses.</summary>
    Public Shared Function GetWWWAndSSLDomainUrl() As String
        Return New Uri(WebUrl.ServerHost).Authority.ToLower()
    End Function
End Class
End Namespace
