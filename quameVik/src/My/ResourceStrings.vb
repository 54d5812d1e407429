' The photo databases (PhotoThumbDB, PhotoThumbDB_5X) read their hidden strings through
' ResourceStrings.fuRqFVSDO. This module joins the namespace ResourceStrings of Welmero, so the
' name is found there; like ResourceStrings.StringLookup it decodes nothing and answers "#<id>".
Namespace ResourceStrings
    Friend Module Decoder
        Friend Function fuRqFVSDO(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace
