' The program hides its own strings (among them most keys of My.Resources) behind these lookups.
' The hidden text is not decoded here: like ResourceStrings.StringLookup in Welmero, every
' lookup answers the marker "#<id>", and every guard answers True.
Namespace StringProtection
    Friend Module StringDecoder
        Friend Function Decode(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module

    Friend Module StringTable
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace StringVault
    Friend Module Decoder
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace StringPool
    Friend Module Decoder
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace ProtectedStrings
    Friend Module Decoder
        Friend Function GetString(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module

    Friend Module StringTable
        Friend Function [Get](ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace EncodedStrings
    Friend Module Decoder
        Friend Function Decode(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace ProtectedText
    Friend Module StringStore
        Friend Function Lookup(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function
    End Module
End Namespace

Namespace HMqGYD3dulHYlmEVsIU
    Friend Class FJHcGb3UHQqy90cQ9b8
        Friend Shared Function dha(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function

        Friend Shared Function ymmKNuOGi(ByVal id As Integer) As Boolean
            Return ResourceStrings.StringLookup.dnh(id)
        End Function
    End Class
End Namespace

Namespace TCSIdpa7l7RN8eeytp0
    Friend Class S3DGeuaFeT8Uj9SIX8N
        Friend Shared Function kIQaBPVHk(ByVal id As Integer) As String
            Return ResourceStrings.StringLookup.GetString(id)
        End Function

        Friend Shared Function pygmqTcg3(ByVal id As Integer) As Boolean
            Return ResourceStrings.StringLookup.dnh(id)
        End Function
    End Class
End Namespace
