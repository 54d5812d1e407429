Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    ''' <summary>Fills the list with the songs of the music library.</summary>
    Private Sub LoadMusicList()
        Dim list As List(Of Welmero.CoreFoundation.MusicInfo) = Welmero.CoreFoundation.MusicManage.Instance().MusicDB.GetAll_MusicInfo()
        Me.AddMuiscInfoList(list)
    End Sub

    ''' <summary>The music page shows how many songs the list holds.</summary>
    Private Sub ChangeTitleMusicCount()
        If Me.mFrmMusic IsNot Nothing Then
            Me.mFrmMusic.SetLocalMusicCount(Me.dgvList.Rows.Count, SharePodLib.Parsers.iTunesDB.MediaType.Audio)
        End If
    End Sub

    ''' <summary>Whether the song counts as a ringtone (by the page's ringtone rule for file names).</summary>
    Private Function CheckRingtone(ByVal music As Welmero.CoreFoundation.MusicInfo) As Boolean
        Return Me.isRingtone(music.FilePath)
    End Function

End Class
End Namespace
