Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class EditMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    ' Texts of the window (keys of the language).
    Private Const strArtistsSong As String = "{0} - {1}"
    Private Const strWeiboImageMusicMsg As String = "EditMusic.WeiboImageMusicMsg"

    ''' <summary>
    ''' Edits the tags (title, artist, album, genre, year, cover) of the songs of a media page's
    ''' grid, one after the other from the selected one: application is the main window,
    ''' trackList the grid (row Tag: the track), iPod the library the tracks belong to. The
    ''' changes are kept in the library (ModTracks) until the page syncs.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal trackList As tbDataGridView, ByVal iPod As IPod)
        MyBase.New()
        InitializeComponent()
        _app = application
        _tracklist = trackList
        _ipod = iPod
        ChangeImage = True
        DefaultImageTag = String.Empty
        DefaultImage = DrawDefaultImage()
        AddHandler btnCancel.Click, AddressOf btnClose_Click
        AddHandler picImage.Click, AddressOf btnLarge_Click
        AddHandler bgwLoadAlbum.DoWork, AddressOf bgWorker_DoWork
        AddHandler bgwLoadAlbum.RunWorkerCompleted, AddressOf bgWorker_RunWorkerCompleted
    End Sub

    ''' <summary>The background of the window's picture area.</summary>
    Private ReadOnly Property ContentBackgroundColor() As Color
        Get
            Return Color.White
        End Get
    End Property

    ''' <summary>Closes without keeping the edits of the song shown.</summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>Keeps the edits of the song shown in the library: its album and artist lists, its tags, its cover.</summary>
    Private Sub SaveChanged()
        If CurrentTrack Is Nothing Then Return
        If Not String.IsNullOrEmpty(webPicPath) Then
            DefaultImageTag = webPicPath
            webPicPath = String.Empty
        End If
        Me.SaveAlbumName()
        Me.SaveArtistName()
        Me.SaveTrackChanged()
        DefaultImageTag = String.Empty
        btnPrev.Enabled = Me.TrackIndex > 0
        btnNext.Enabled = Me.TrackIndex < _tracklist.RowCount - 1
    End Sub

End Class

''' <summary>Puts a picture into a file's covers (the picture list of its tags).</summary>
Public Class Win7Helper
    ''' <summary>Makes picture the cover at index (the first one added when the file has fewer).</summary>
    Public Shared Sub SetThumbnailCommon(ByVal images As AlbumImages, ByVal picture As Object, ByVal index As Integer)
        Dim img As Image = TryCast(picture, Image)
        If images Is Nothing OrElse img Is Nothing Then Return
        Dim cover As New KeyValuePair(Of String, Image)("Cover", img)
        If index < images.Pictures.Count Then
            images.Pictures(index) = cover
        Else
            images.Pictures.Add(cover)
        End If
    End Sub
End Class
End Namespace
