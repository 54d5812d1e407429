Namespace Welmero.AppUnion
''' <summary>
''' Helpers the lyrics drawing calls by number. GetString looks up one of the program's hidden
''' strings: they are not decoded here; like the program's other hidden string tables it answers
''' the marker "#" and the number (ResourceStrings.StringLookup). VersionResult tells whether the
''' feature of that number is switched off in this version: none is.
''' </summary>
Public Module modFunc
    Public Function GetString(ByVal id As Integer) As String
        Return ResourceStrings.StringLookup.GetString(id)
    End Function

    Public Function VersionResult(ByVal id As Integer) As Boolean
        Return False
    End Function
End Module
End Namespace
