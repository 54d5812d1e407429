Imports Welmero.CoreFoundation

Namespace quameVik.Localize

    ''' <summary>The keys of the site page's texts in the language file.</summary>
    Public Enum PubTextKey
        ProgramOnline
        Search
    End Enum

    ''' <summary>The texts of the site page, read from the language file by their keys.</summary>
    Public NotInheritable Class Pub

        Private Sub New()
        End Sub

        Public Shared Function GetString(ByVal key As PubTextKey) As String
            Return LanguageInterface.Instance().GetString(key.ToString())
        End Function

    End Class

End Namespace
