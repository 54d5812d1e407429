Namespace Welmero.Device

    ''' <summary>The image keys the file screens' lists hold for the kinds of file (quameVik frmFile.FileJobs).</summary>
    Public Module FileTypeKeys

        ''' <summary>The list's image key for the kind key given (a folder's "folder_s" is the lists' "Fold"; others stand as they are).</summary>
        Public Function GetExtension(ByVal typeKey As String) As String
            If String.Equals(typeKey, "folder_s", StringComparison.OrdinalIgnoreCase) Then Return "Fold"
            Return If(typeKey, String.Empty)
        End Function

    End Module

End Namespace
