' Sets up a form for editing one track at a time from the owning track list. On init, the form
' takes the selected row as the current track and starts the album loader in the background.
' SetInterface puts localized text on the labels and buttons. The Next button moves through the
' list, keeping TrackIndex and the list's current row in step.
Imports Welmero.CoreFoundation
Imports Welmero.Import
Imports SharePodLib

Namespace Welmero.AppUnion
Partial Public Class EditMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        picImage.SizeMode = PictureBoxSizeMode.Zoom
        old_album_art = Me.Icon.ToBitmap
        TrackIndex = _tracklist.CurrentRow.Index
        ' Reads the Tag of the first selected row, so at least one row must be selected.
        Me.CurrentTrack = CType(_tracklist.SelectedRows.Item(0).Tag, Parsers.iTunesDB.Track)
        btnAlbumFromPC.Visible = False

        ' RunWorkerAsync throws if the worker is still running, so it is started only when idle.
        If bgwLoadAlbum.IsBusy = False Then
            bgwLoadAlbum.RunWorkerAsync()
        End If
        SetTrackInfo()

    End Sub


    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnPrev.Text = Language.GetString(LanguageItems.lblPrev)
        Me.btnSave.Text = Language.GetString(LanguageItems.Save)
        Me.btnCancel.Text = Language.GetString(LanguageItems.Cancel)
        Me.lblAlbum.Text = Language.GetString(LanguageItems.Album) & Language.GetString(LanguageItems.lblContentFormat)
        Me.lblArtist.Text = Language.GetString(LanguageItems.Artist) & Language.GetString(LanguageItems.lblContentFormat)
        Me.lblTitle.Text = Language.GetString(LanguageItems.Title) & Language.GetString(LanguageItems.lblContentFormat)
        Me.lblGenre.Text = Language.GetString(LanguageItems.Genre) & Language.GetString(LanguageItems.colon)
        Me.lblYear.Text = Language.GetString(LanguageItems.Year) & Language.GetString(LanguageItems.colon)
        Me.btnAlbumFromWeb.Text = Language.GetString(LanguageItems.AlbumCoverFromWeb)
        Me.btnAlbumFromPC.Text = Language.GetString(LanguageItems.AlbumCoverChoose)
        Me.btnNext.Text = Language.GetString(LanguageItems.lblNext)
        Me.Text = Language.GetString(LanguageItems.EditMusic)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        btnNext.Enabled = False
        Utility.WaitSeconds(0.2)
        ' On the last row nothing is saved or moved; with 5 rows, index 4 stops here.
        If TrackIndex >= _tracklist.RowCount - 1 Then
            Exit Sub
        End If
        ' Runs while CurrentTrack still refers to the row being left.
        Me.SaveChanged()
        TrackIndex = TrackIndex + 1
        Me._tracklist.SetCurrentRow(TrackIndex)
        Me.CurrentTrack = CType(Me._tracklist.SelectedRows(0).Tag, Parsers.iTunesDB.Track)
        Me.SetTrackInfo()
    End Sub

End Class
End Namespace
