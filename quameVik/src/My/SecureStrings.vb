' AuthIniSetting hides its own strings behind this lookup. As with the other lookups in
' HiddenStrings.vb, the hidden text is not decoded: every lookup answers the marker "#<id>" and
' every guard answers True.
Namespace SecureStrings
    Friend Module Table
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function

        Friend Function IsFlagSet(ByVal id As Integer) As Boolean
            Return ResourceStrings.StringLookup.dnh(id)
        End Function
    End Module
End Namespace
