' The hidden strings and guards BaseMusicForm calls by number. Like My/HiddenStrings.vb, the
' hidden text is not decoded: a lookup answers the marker "#<id>" and a guard answers True.
Namespace Protection
    Friend Module Strings
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function

        Friend Function IsActive(ByVal id As Integer) As Boolean
            Return ResourceStrings.StringLookup.dnh(id)
        End Function
    End Module
End Namespace
