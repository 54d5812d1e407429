' Edits one track's tags and artwork at a time, moving through the rows of a track grid by
' TrackIndex. Before the index moves or the form closes, SaveChanged is called, and SetTrackInfo
' then loads the track from the new row into the text boxes. SaveTrackChanged writes the boxes
' back into CurrentTrack and its grid row, and queues the track in the device's ModTracks list
' unless it is in AddTracks. The large-image viewer can pass an image to the Weibo plugin, which
' logs in and calls DoWork back to post it.
Imports System.Drawing.Drawing2D
Imports Welmero.Components
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.CoreFoundation
Imports System.IO
Imports System.Drawing.Imaging

Namespace Welmero.AppUnion
Partial Public Class EditMusicForm
    Inherits tbBaseGuiForm

    Private _app As IApplication
    Private _tracklist As tbDataGridView
    Private pluginWeibo As PluginSinaWeiBo
    Private PictureImage As Image
    ''' <summary>
    ''' CurrentTrack must be the track in row TrackIndex, because SaveTrackChanged writes its values
    ''' into that row.
    ''' </summary>
    Private CurrentTrack As Track
    Private ChangeImage As Boolean
    Private _ipod As IPod
    Private TrackIndex As Integer
    ''' <summary>
    ''' DefaultImage is shown when ChangeImage is False. DefaultImageTag is cleared for each track,
    ''' and SaveTrackChanged sets it as artwork only if it has become non-empty since then.
    ''' </summary>
    Private DefaultImage As Image
    Private DefaultImageTag As String

#Region "窗体事件"
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' SetTrackInfo sets the Enabled state again from the new index.
        btnPrev.Enabled = False
        Utility.WaitSeconds(0.2)
        If Me.TrackIndex <= 0 Then
            Return
        End If
        ' Saving comes before the index changes, so the edits land on the row they were made in.
        Me.SaveChanged()
        Me.TrackIndex -= 1
        _tracklist.SetCurrentRow(Me.TrackIndex)
        ' SaveTrackChanged stores the Track back in the row Tag, so the selected row's Tag holds
        ' the track object.
        CurrentTrack = _tracklist.SelectedRows(0).Tag
        Me.SetTrackInfo()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.SaveChanged()
        Me.Close()
    End Sub
    Private Sub btnLarge_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim imageView As tbImageViewForm = Nothing
        ' If the track has no artwork, clicking opens the PC artwork picker instead of the viewer.
        If Not CurrentTrack.HasArtwork Then
            btnAlbumFromPC_Click(Me.btnAlbumFromPC, EventArgs.Empty)
            Return
        End If
        imageView = New tbImageViewForm(_app)
        imageView.ViewType = ViewType.Image
        imageView.ShowPath = False
        imageView.ShowListView = False
        imageView.Image = picImage.Image.Clone()
        imageView.MainButtonType = MainButtonType.DelImage
        imageView.SetContextButtonEx(ToolBarButtonType.Weibo)
        imageView.SetTitle(Common.ReplaceWinIllegalName(String.Format(strArtistsSong, txtArtist.Text, txtTitle.Text)))
        ' Removing the handler before adding it keeps exactly one subscription to WeiboClick.
        RemoveHandler imageView.WeiboClick, AddressOf Me.btn_WeiboClick
        AddHandler imageView.WeiboClick, AddressOf Me.btn_WeiboClick
        imageView.Show()
    End Sub
#End Region
#Region "图像在线搜索"
    Private Sub btn_WeiboClick(ByVal send As Object, ByVal e As Components.ImageEventArgs)
        ' The image is kept in a field because DoWork runs later, from the login callback, and
        ' needs it.
        PictureImage = e.Image
        If PictureImage IsNot Nothing Then
            Me.LoginWeibo()
        End If
    End Sub
    Private Sub LoginWeibo()
        If Me.pluginWeibo Is Nothing Then
            Me.pluginWeibo = _app.GetService(GetType(PluginSinaWeiBo))
        End If
        ' The callback is registered before login so that the plugin can call DoWork once login
        ' finishes.
        Me.pluginWeibo.SetWeiBoCallback(New SinaWeiBoHandler(AddressOf DoWork))
        Me.pluginWeibo.LoginSinaWeiBo()
    End Sub
    Private Delegate Sub MakeCUHandler()
    Private Sub DoWork()
        ' DoWork may be called off the UI thread. It re-invokes itself on the UI thread because it
        ' reads txtArtist and shows a message box owned by the form.
        If Me.InvokeRequired Then
            Me.Invoke(New MakeCUHandler(AddressOf DoWork))
            Return
        End If
        Try
            If PictureImage IsNot Nothing Then
                ' The temp file name is the current time down to milliseconds and has no
                ' extension. The image is saved there as JPEG and the plugin is given that path.
                Dim SavePath As String = Folder.TempFolder & Now.ToString("yyyyMMddHHmmss_fff")
                Dim msg As String
                msg = String.Format(Language.GetString(strWeiboImageMusicMsg), txtArtist.Text)
                PictureImage.Save(SavePath, ImageFormat.Jpeg)
                Me.pluginWeibo.SetWeiBoContent(msg, SavePath, ScoreAction.CUSendImage, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Copies the blank resource onto a new bitmap of the same size and draws the text centred over
    ''' it. The caller owns the returned bitmap.
    ''' </summary>
    Private Function DrawDefaultImage() As Image
        Dim ImgBit As Bitmap
        Dim g As Graphics
        Dim all As Image
        all = My.Resources.music_baseinfo_blank
        ImgBit = New Bitmap(all.Width, all.Height)
        g = Graphics.FromImage(ImgBit)
        g.InterpolationMode = InterpolationMode.HighQualityBilinear
        g.DrawImage(all, New Rectangle(0, 0, ImgBit.Width, ImgBit.Height), New Rectangle(0, 0, all.Width, all.Height), GraphicsUnit.Pixel)
        Dim m As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
        TextRenderer.DrawText(g, "无封面", Me.Font, New Rectangle(0, 0, ImgBit.Width, ImgBit.Height), Me.ForeColor, ContentBackgroundColor, m)
        g.Dispose()
        Return ImgBit
    End Function
    Private Sub SetTrackInfo()
        Me.txtTitle.Text = CurrentTrack.Title
        Me.txtArtist.Text = CurrentTrack.Artist
        Me.txtAlbum.Text = CurrentTrack.Album
        Me.txtGenre.Text = CurrentTrack.Genre
        ' A year of 0 or below shows as an empty box.
        Me.txtYear.Text = IIf(CurrentTrack.Year > 0, CurrentTrack.Year, "")
        Me.DefaultImageTag = String.Empty
        If ChangeImage Then
            Me.CopyArtwork()
        Else
            picImage.Image = DefaultImage
            picImage.Tag = ""
        End If
        ' For example, with 5 rows, index 0 disables Prev and index 4 disables Next.
        btnPrev.Enabled = Me.TrackIndex <> 0
        Me.btnNext.Enabled = Me.TrackIndex <> _tracklist.RowCount - 1
        ' Below version 500, album, artist and genre stay editable. At 500 or above they are made
        ' read-only.
        If Me._ipod.FileSystem.VersionNumber < 500 Then
            Return
        End If
        txtAlbum.ReadOnly = True
        txtArtist.ReadOnly = True
        txtGenre.ReadOnly = True
    End Sub
    Private Sub SaveAlbumName()
        Dim item As AlbumListItem
        ' For a track with no album yet, the album is set and added to the album list only when
        ' the box has text and the track is not in AddTracks.
        If String.IsNullOrEmpty(CurrentTrack.Album) Then
            If txtAlbum.Text.Length <= 0 OrElse _ipod.AddTracks.Contains(CurrentTrack) Then
                Return
            End If
            CurrentTrack.Album = txtAlbum.Text
            _ipod.AlbumList.Add(CurrentTrack)
            Return
        End If
        If Not _ipod.AddTracks.Contains(CurrentTrack) Then
            Dim tcount As Integer = 0
            For Each tmp As Track In _ipod.Tracks
                If tmp.Album = CurrentTrack.Album Then
                    tcount += 1
                End If
            Next
        End If
        If txtAlbum.Text.Length <= 0 Then
            Return
        End If
        ' Otherwise the album list entry for the track is renamed, both its artist names are taken
        ' from the artist box, and the entry is queued in ModAlbumListItems. With an empty album
        ' box nothing changes.
        item = _ipod.AlbumList.GetAlbum(CurrentTrack)
        If item Is Nothing Then
            Return
        End If
        item.Name = (txtAlbum.Text)
        item.AlbumArtistName = txtArtist.Text
        item.ArtistName = txtArtist.Text
        _ipod.ModAlbumListItems.Add(item)
    End Sub
    Private Sub SaveArtistName()
        Dim item As ArtistListItem
        ' For a track with no artist, the artist is set and added to the artist list only when the
        ' box has text and the track is not newly added.
        If String.IsNullOrEmpty(CurrentTrack.Artist) Then
            If txtArtist.Text.Length <= 0 Then
                Return
            End If
            If _ipod.AddTracks.Contains(CurrentTrack) Then
                Return
            End If
            CurrentTrack.Artist = txtArtist.Text
            _ipod.ArtistList.Add(CurrentTrack)
            Return
        End If
        If Not _ipod.AddTracks.Contains(CurrentTrack) Then
            Dim tcount As Integer = 0
            For Each tmp As Track In _ipod.Tracks
                If tmp.Artist = CurrentTrack.Artist Then
                    tcount += 1
                End If
            Next
        End If
        If txtArtist.Text.Length <= 0 Then
            Return
        End If
        ' A matching artist entry is renamed and queued. If none is found, nothing is queued.
        item = _ipod.ArtistList.GetArtist(CurrentTrack)
        If item IsNot Nothing Then
            item.Name = (txtArtist.Text)
            _ipod.ModArtistListItems.Add(item)
        End If
    End Sub
    Private Sub SaveTrackChanged()
        Dim pcFile As Mp3Info
        Dim currentRow As tbDataGridViewRow
        CurrentTrack.Title = txtTitle.Text
        CurrentTrack.Genre = txtGenre.Text
        ' Val reads the leading number, so "1999abc" gives 1999 and "" gives 0. Values beyond
        ' the Integer range are held to its limits before CInt.
        CurrentTrack.Year = CInt(Math.Min(Math.Max(Val(txtYear.Text), Integer.MinValue), Integer.MaxValue))
        CurrentTrack.Artist = txtArtist.Text
        CurrentTrack.Album = txtAlbum.Text
        currentRow = _tracklist.Rows(Me.TrackIndex)
        currentRow.Cells("Title").Value = CurrentTrack.Title
        currentRow.Cells("Artist").Value = CurrentTrack.Artist
        currentRow.Cells("Album").Value = CurrentTrack.Album
        currentRow.Cells("Genre").Value = CurrentTrack.Genre
        ' A year of 0 or below is shown as an empty cell, the same as in the text box.
        currentRow.Cells(NameOf(Track.Year)).Value = IIf(CurrentTrack.Year > 0, CurrentTrack.Year, "")
        If DefaultImageTag.Length > 0 Then
            CurrentTrack.SetArtwork(DefaultImageTag)
            currentRow.Cells("Artwork").Value = True
        End If
        currentRow = Nothing
        ' The track is queued at most once, and not at all if it is already in AddTracks.
        If Not (_ipod.AddTracks.Contains(CurrentTrack) OrElse _ipod.ModTracks.Contains(CurrentTrack)) Then
            _ipod.ModTracks.Add(CurrentTrack)
        End If
        ' At version 510 or above, the file is downloaded to the PC if it is missing there. The
        ' shown image is then written into the file's album image and the file is saved.
        If _ipod.FileSystem.VersionNumber >= 510 Then
            Me.SearchTrackArtwork(CurrentTrack)
            If Not File.Exists(CurrentTrack.FilePathOnPC) Then
                _ipod.FileSystem.DownFromPhone(CurrentTrack.FilePath, CurrentTrack.FilePathOnPC)
            End If
            If File.Exists(CurrentTrack.FilePathOnPC) Then
                pcFile = New Mp3Info(CurrentTrack.FilePathOnPC)
                Win7Helper.SetThumbnailCommon(pcFile.AlbumImage, picImage.Image.Clone(), 0)
                pcFile.Save()
                pcFile.Dispose()
            End If
        End If
        ' The row Tag is set again so that the next visit to this row reads the edited track.
        _tracklist.Rows(Me.TrackIndex).Tag = CurrentTrack
    End Sub
End Class
End Namespace
