Namespace quameVik
Partial Public Class frmMusicInfo

    ''' <summary>A list changed the song: when the editor shows that song, it shows the new values.</summary>
    Public Sub AsyncPase(ByVal info As Welmero.CoreFoundation.MusicInfo)
        If info Is Nothing OrElse m_MusicInfo Is Nothing Then Return
        If Not String.Equals(m_MusicInfo.FilePath, info.FilePath, StringComparison.OrdinalIgnoreCase) Then Return
        SetMusicInfo(info, RowIndex, TotalCount)
    End Sub

End Class
End Namespace
