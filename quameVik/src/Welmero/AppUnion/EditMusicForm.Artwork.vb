' Loads and shows a track's artwork in the edit form and lets the user replace it with an image
' from disk or from an image search dialog. CopyArtwork picks the artwork source by the device
' file system's version number, and may copy the track file to a temporary PC path so embedded
' pictures can be read. A background worker first uploads the thumbnail files of the first track
' with artwork to the phone, and its completion handler then enables saving and calls CopyArtwork.
' Both replacement paths record the chosen file in webPicPath.
Imports SharePodLib
Imports Welmero.CoreFoundation
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
Partial Public Class EditMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Set to True only once the background worker has finished.
    ''' </summary>
    Private m_bCanSave As Boolean
    ''' <summary>
    ''' Path of the image picked from the web search or from disk.
    ''' </summary>
    Private webPicPath As String

    ''' <summary>
    ''' Fills FilePathOnPC only when it is empty, so an existing local path is kept; e.g. title Song
    ''' and FilePath ending .m4a gives TempFolder &amp; "Song.m4a" when ReplaceWinIllegalName leaves
    ''' the title unchanged.
    ''' </summary>
    Private Sub SearchTrackArtwork(ByVal ttrack As Track)
        If ttrack.FilePathOnPC.Length = 0 Then
            ttrack.FilePathOnPC = Folder.TempFolder & Common.ReplaceWinIllegalName(ttrack.Title) & IO.Path.GetExtension(ttrack.FilePath)
        End If
    End Sub

    Private Sub CopyArtwork()
        Dim srcImage As System.Drawing.Image
        Dim foundTrack As Track
        Dim album As AlbumListItem
        Dim bHasThisDBID As Boolean
        Dim szArtist As String, szTitle As String
        Dim mp3 As Mp3Info
        Dim destImage As System.Drawing.Image
        Try
            If CurrentTrack.HasArtwork = True Then
                srcImage = Nothing
                ' Versions below 500 read the bitmap straight from the image's source format; e.g.
                ' 505 with no ArworkOnPC falls through to the ArtworkDB lookup.
                If _ipod.FileSystem.VersionNumber >= 500 Then
                    If CurrentTrack.ArworkOnPC.Length > 0 Then
                        srcImage = Common.ImageFromFile(CurrentTrack.ArworkOnPC)
                    ElseIf _ipod.FileSystem.VersionNumber >= 510 Then
                        szTitle = String.Empty
                        szArtist = String.Empty
                        ' Stays True unless the album's default track shares this track's
                        ' ArtworkIdLink, in which case that track's file is read instead.
                        bHasThisDBID = True
                        album = _ipod.AlbumList.GetAlbum(CurrentTrack)
                        If Not album Is Nothing AndAlso album.DefaultTrackPid > 0 Then
                            foundTrack = _ipod.Tracks.FindByDBId(album.DefaultTrackPid)
                            If Not foundTrack Is Nothing AndAlso foundTrack.ArtworkIdLink = CurrentTrack.ArtworkIdLink Then
                                SearchTrackArtwork(foundTrack)
                                szTitle = foundTrack.FilePath
                                szArtist = foundTrack.FilePathOnPC
                                bHasThisDBID = False
                            End If
                        End If
                        If bHasThisDBID Then
                            SearchTrackArtwork(CurrentTrack)
                            szTitle = CurrentTrack.FilePath
                            szArtist = CurrentTrack.FilePathOnPC
                        End If
                        ' OrElse skips the AFC download when the local file already exists;
                        ' szTitle holds the device path and szArtist the PC path.
                        If IO.File.Exists(szArtist) OrElse CType(_ipod.Device, Welmero.Device.iPhoneDevice).DownFromPhoneByAFC(szTitle, szArtist) Then
                            mp3 = New Mp3Info(szArtist)
                            ' Only the first embedded picture is used.
                            If Not mp3.AlbumImage Is Nothing AndAlso CType(mp3.AlbumImages, AlbumImages).Count > 0 Then
                                srcImage = CType(mp3.AlbumImages, AlbumImages).Pictures(0).Value
                            End If
                        End If
                    ElseIf Not CurrentTrack.Artwork Is Nothing Then
                        srcImage = _ipod.ArtworkDB.GetArtwork(CType(CurrentTrack.Artwork, IPodImage).CorrelationID, SharePodLib.Parsers.iTunesCDB.FormatID.AlbumArtwork)
                    End If
                Else
                    srcImage = CType(CurrentTrack.Artwork, IPodImage).SrcImageFormat.GetBitmap()
                End If
            Else
                Me.picImage.Image = My.Resources.iPod8_Mini_Composite_Silver_No_Shadow
                picImage.Tag = Welmero.Components.Utils.Language.GetString(30)

                Return
            End If
            ' Any branch can leave srcImage empty, for example when no file could be fetched; the
            ' placeholder is shown with a different tag string than for tracks without artwork.
            If srcImage Is Nothing Then
                Me.picImage.Image = My.Resources.iPod8_Mini_Composite_Silver_No_Shadow
                picImage.Tag = Welmero.Components.Utils.Language.GetString(34)
                Return
            End If

            destImage = Nothing
            ' The previous image is kept only when it carries the tag for string 25, and is
            ' disposed after the new image is assigned, so the picture box never holds a disposed
            ' image.
            If CStr(Me.picImage.Image.Tag) = Welmero.Components.Utils.Language.GetString(25) Then
                destImage = Me.picImage.Image
            End If
            Me.picImage.Image = srcImage
            Me.picImage.Tag = Welmero.Components.Utils.Language.GetString(49)
            If Not destImage Is Nothing Then
                destImage.Dispose()
                destImage = Nothing
            End If
        Catch ex As Exception
            ' Errors are logged and the placeholder is shown rather than letting the exception
            ' leave the form.
            Common.LogMsg("EditMusicForm.CopyArtwork(Sub):Error:" & ex.ToString)
            Me.picImage.Image = My.Resources.iPod8_Mini_Composite_Silver_No_Shadow
            picImage.Tag = Welmero.Components.Utils.Language.GetString(34)
        End Try
    End Sub

    Private Sub bgWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim strThmbPath As String = String.Empty
        Dim strThmbPathOnPhone As String = String.Empty
        Dim imgTrack As Track = Nothing

        Try

            ' Only the first track with artwork is used, and only its formats with a non-empty PC
            ' thumbnail path are uploaded.
            For Each t As Track In _ipod.Tracks
                If t.HasArtwork Then
                    imgTrack = t
                    Exit For

                End If
            Next

            If Not imgTrack Is Nothing AndAlso Not imgTrack.Artwork Is Nothing Then
                For Each im As IPodImageFormat In CType(imgTrack.Artwork, IPodImage).Formats
                    strThmbPathOnPhone = im.iThmbPathOnPhone
                    strThmbPath = im.iThmbPathOnPc
                    If Not String.IsNullOrEmpty(strThmbPath) Then
                        _ipod.SaveFileToPhoneByAFC(strThmbPathOnPhone, strThmbPath)
                    End If
                Next
            End If
        Catch ex As Exception
            Common.LogMsg("EditMusicForm.bgWorker_DoWork(Sub):Error:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the upload, so the displayed artwork is loaded only once the thumbnails are on
    ''' the phone.
    ''' </summary>
    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        m_bCanSave = True
        btnAlbumFromPC.Enabled = True
        CopyArtwork()
    End Sub

    Private Sub btnAlbumFromWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlbumFromWeb.Click
        Dim keyArtist As String = CurrentTrack.Artist
        Dim keyTitle As String = CurrentTrack.Title
        ' An empty artist falls back to the album artist for the search key.
        If keyArtist.Length = 0 Then keyArtist = CurrentTrack.AlbumArtist
        Dim ImgFm As New ImageSearchForm(_app, True, keyArtist, keyTitle)
        ' The handler is attached only while the modal dialog is open, then removed so the dialog
        ' no longer calls setpic.
        AddHandler ImgFm.JustThisPic, AddressOf setpic
        ImgFm.ShowDialog(_app)
        RemoveHandler ImgFm.JustThisPic, AddressOf setpic
        btnSave.Focus()
    End Sub

    Private Sub setpic(ByVal picPath As String, ByVal picName As String)
        webPicPath = picPath
        Me.picImage.Image = Common.ImageFromFile(picPath)

    End Sub

    Private Sub btnAlbumFromPC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlbumFromPC.Click
        Dim ofdArtwork As OpenFileDialog

        ofdArtwork = New OpenFileDialog
        With ofdArtwork
            ' Extensions are listed in both cases so the filter matches either spelling.
            .Filter = Language.GetString("lang_all_supported_image_files") & _
                      "(*.jpg,*.jpeg,*.png,*.gif,*.bmp)|*.jpg;*.JPG;*.jpeg;*.JPEG;*.png;*.PNG;*.gif;*.GIF;*.bmp;*.BMP|" & _
                      "All Files (*.*)|*.*"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Title = Language.GetString(45)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                webPicPath = ofdArtwork.FileName
                Me.picImage.Image = Common.ImageFromFile(webPicPath)
            End If
        End With
        ' btnSave is clicked whether or not a file was chosen.
        btnSave.PerformClick()

    End Sub
End Class
End Namespace
