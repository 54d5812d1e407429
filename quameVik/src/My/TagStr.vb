''' <summary>
''' The hidden-string lookup of the local music page (quameVik frmMusicLocal) under its own name:
''' it answers as the program's lookup does.
''' </summary>
Friend Class TagStr
    Friend Shared Function kIQaBPVHk(ByVal id As Integer) As String
        Return ResourceStrings.StringLookup.GetString(id)
    End Function
End Class
