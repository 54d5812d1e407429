Imports System.Runtime.CompilerServices

Namespace quameVik.Extensions
''' <summary>Text helpers for names that also become file and folder names.</summary>
Public Module FileUnit

    ''' <summary>A device name as typed, trimmed and without the characters a file name can't hold.</summary>
    <Extension()>
    Public Function GetDeviceName(ByVal text As String) As String
        If text Is Nothing Then Return String.Empty
        Dim name As String = text.Trim()
        For Each c As Char In IO.Path.GetInvalidFileNameChars()
            name = name.Replace(c.ToString(), String.Empty)
        Next
        Return name
    End Function

End Module
End Namespace
