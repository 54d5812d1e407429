Imports System.ComponentModel

Namespace quameVik
Partial Public Class frmMusicEdit

    ''' <summary>
    ''' The two pieces of this window keep the track being edited under two sets of names; the
    ''' second piece's save and cover code works on the first piece's track, grid and device.
    ''' </summary>
    Private Sub JoinTrackState()
        Me.m_IPod = Me._Device
        Me.m_musicItem = Me._Track
        Me.m_CallBackListView = Me._DgvMusic
        Me.m_TrackIndex = Me._SelectedIndex
        If Me.m_ArtworkPath Is Nothing Then Me.m_ArtworkPath = String.Empty
    End Sub

    ''' <summary>Writes the text boxes (and a new cover) into the track and its grid row.</summary>
    Private Sub SavePodTrack()
        Me.JoinTrackState()
        Me.SaveMusic()
        Me._Modified = False
    End Sub

    Private Sub InitTrackFilePath(ByVal track As SharePodLib.Parsers.iTunesDB.Track)
        Me.SetTrackFilePathOnPC(track)
    End Sub

    ''' <summary>Looks for the album's cover on the web.</summary>
    Private Sub btnAlbumFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAlbumFromWeb.Click
        Me.JoinTrackState()
        Me.ClickButtonChangeImage(sender, e)
    End Sub

    ''' <summary>Shows "artist - title" of the track as the window's title.</summary>
    Private Sub ApplyFullArtistTitle()
        Me._strLastMusicInfo = String.Format("{0} - {1}", Me._Track.Artist, Me._Track.Title)
        Me.Text = Me._strLastMusicInfo
    End Sub

    Private Sub bgwLoadAlbum_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwLoadAlbum.DoWork
        Me.JoinTrackState()
        Me.DoWorkEvent(sender, e)
    End Sub

    Private Sub bgwLoadAlbum_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwLoadAlbum.RunWorkerCompleted
        Me.JoinTrackState()
        Me.CompletedEvent(sender, e)
    End Sub

End Class
End Namespace
