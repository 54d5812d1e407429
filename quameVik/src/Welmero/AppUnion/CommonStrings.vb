Namespace Welmero.AppUnion
    ''' <summary>
    ''' Names of the music grid's columns (BaseMusicForm.InitDataGridView) as the ringtone page reads them.
    ''' ArtistAlbum and IsRingToneSyncToDevice are columns the grid does not hold.
    ''' </summary>
    Public Class CommonStrings
        Public Const Title As String = "Title"
        Public Const SongTitle As String = "Title"
        Public Const Artist As String = "Artist"
        Public Const Album As String = "Album"
        Public Const ArtistAlbum As String = "ArtistAlbum"
        Public Const RingtonePath As String = "FilePath"
        Public Const IsRingToneSyncToDevice As String = "IsRingToneSyncToDevice"
    End Class
End Namespace
