Namespace quameVik

''' <summary>
''' The other version's calls for the strings it hides from a reader: they answer as the
''' program's own hidden-string lookup does (ResourceStrings.StringLookup), nothing is decoded.
''' </summary>
Friend Module HiddenText

    Friend Function GetRes(ByVal id As Integer) As String
        Return ResourceStrings.StringLookup.GetString(id)
    End Function

    Friend Function msString(ByVal id As Integer) As String
        Return ResourceStrings.StringLookup.GetString(id)
    End Function

    ''' <summary>A hidden string given in its encoded form: answered with the form itself.</summary>
    Friend Function RS(ByVal encoded As String) As String
        Return "#" & encoded
    End Function

End Module

End Namespace
