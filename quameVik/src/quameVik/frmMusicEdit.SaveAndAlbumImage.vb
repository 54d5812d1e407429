' Edits a track's text tags and album cover on a connected device and writes the changes back to
' both the track and its grid row. A background worker first downloads the thumbnail files for the
' first track with artwork. When it finishes, CompletedEvent enables the change button and
' LoadAlbumImage shows the current cover, choosing its source by the device's product version. A
' new picture chosen by file dialog or image search sets m_ArtworkPath and the preview. SaveMusic
' then applies everything, and on version 510 and above it also embeds the picture held in
' pbAlbum.Tag into the local copy of the audio file.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports quameVik.AppUnion
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib.Parsers.iTunesCDB
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib
Imports System.ComponentModel

Namespace quameVik
Partial Public Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' SaveMusic writes the edited values into this grid's row at m_TrackIndex and stores the track
    ''' in that row's Tag.
    ''' </summary>
    Private m_CallBackListView As Welmero.Components.tbDataGridView
    Private m_musicItem As Track
    Private m_loaded As Boolean
    Private m_IPod As SharePodLib.IPod
    Private m_TrackIndex As Integer
    ''' <summary>
    ''' SaveMusic attaches artwork only when this path is non-empty, so it must not be Nothing when
    ''' saving.
    ''' </summary>
    Private m_ArtworkPath As String
    Private m_saved As Boolean
    ''' <summary>
    ''' Set by picking a cover or typing in the artist box, and cleared by a successful save.
    ''' </summary>
    Private m_modified As Boolean

#Region " DoWork "
    Private Sub SaveMusic()
        Dim row As Welmero.Components.tbDataGridViewRow = Nothing

        Me.m_IPod.CheckInSync()
        ' A track already marked Add keeps that type, so a new track is not turned into an update.
        If Me.m_musicItem.OperationType <> OperationType.Add Then
            Me.m_musicItem.OperationType = OperationType.Update
        End If

        Me.m_musicItem.Title = Me.txtTitle.Text
        Me.m_musicItem.Genre = Me.txtGenre.Text
        ' Val reads the leading numeric part, so "1999abc" gives 1999 and empty text gives 0.
        ' Clamping before CInt keeps huge input such as "99999999999" from overflowing; it becomes
        ' Integer.MaxValue.
        Me.m_musicItem.Year = CInt(Math.Min(Math.Max(Val(Me.txtYear.Text), Integer.MinValue), Integer.MaxValue))
        Me.m_musicItem.Artist = Me.txtArtist.Text
        Me.m_musicItem.Album = Me.txtAlbum.Text

        row = CType(Me.m_CallBackListView.Rows(Me.m_TrackIndex), Welmero.Components.tbDataGridViewRow)
        row.Cells("Title").Value = Me.m_musicItem.Title
        row.Cells("Artist").Value = Me.m_musicItem.Artist
        row.Cells("Album").Value = Me.m_musicItem.Album
        row.Cells("Genre").Value = Me.m_musicItem.Genre
        ' A rating of zero or less shows as a blank cell.
        row.Cells("rating").Value = IIf(Me.m_musicItem.Rating > 0, Me.m_musicItem.Rating, "")

        If Me.m_ArtworkPath.Length > 0 Then
            Me.m_musicItem.SetArtwork(Me.m_ArtworkPath)
            row.Cells("IsPlay").Value = True
        End If
        row = Nothing

        ' From version 510 the cover lives inside the audio file. The file is fetched from the
        ' phone over AFC only when no local copy exists, then the full-size image from pbAlbum.Tag
        ' is written as picture 0.
        If Me.m_IPod.FileSystem.ProductVersionNum >= 510 Then
            Me.InitTrackFilePath(Me.m_musicItem)
            If Not System.IO.File.Exists(Me.m_musicItem.FilePathOnPC) Then
                Me.m_IPod.FileSystem.DownFromPhoneByAFC(Me.m_musicItem.FilePath, Me.m_musicItem.FilePathOnPC)
            End If

            If System.IO.File.Exists(Me.m_musicItem.FilePathOnPC) AndAlso Me.pbAlbum.Tag IsNot Nothing Then
                Dim mp3 As Mp3Info = New Mp3Info(Me.m_musicItem.FilePathOnPC)
                ' A clone is passed so the Tag image, which LoadAlbumImage may later dispose, is
                ' not shared with Mp3Info.
                mp3.AlbumImage.SetImage(CType(Me.pbAlbum.Tag.Clone(), Image), 0)
                mp3.Save()
                mp3.Dispose()
            End If
        End If

        Me.m_CallBackListView.Rows(Me.m_TrackIndex).Tag = Me.m_musicItem
        Me.m_saved = True
        Me.m_modified = False
    End Sub

    Private Sub LoadAlbumImage()
        Dim img As Image = Nothing
        Dim album As AlbumListItem = Nothing
        Dim needDownload As Boolean = False
        Dim pathOnPC As String = Nothing
        Dim pathOnPhone As String = Nothing
        Dim defaultTrack As Track = Nothing
        Dim mp3 As Mp3Info = Nothing
        Dim oldImage As Image = Nothing

        Try
            If Not Me.m_musicItem.HasArtwork Then
                Me.pbAlbum.Image = My.Resources.media_default_album
                Me.pbAlbum.Tag = Nothing
                Return
            End If

            img = Nothing
            ' Source order: below 500, the track's in-memory artwork; otherwise a local artwork
            ' file if one is set; below 510, the large format from the SQLite library by artwork
            ' id; else the picture embedded in the audio file. For example, version 505 with an
            ' empty ArworkOnPC reads from SQLite.
            If Me.m_IPod.FileSystem.ProductVersionNum < 500 Then
                img = CType(Me.m_musicItem.Artwork.Image.Clone(), Image)

            ElseIf Me.m_musicItem.ArworkOnPC.Length > 0 Then
                img = Welmero.CoreFoundation.Common.ImageFromFile(Me.m_musicItem.ArworkOnPC)

            ElseIf Me.m_IPod.FileSystem.ProductVersionNum < 510 Then
                If Me.m_musicItem.Artwork IsNot Nothing Then
                    img = CType(Me.m_IPod.MediaLibrary, SqliteMediaLibrary).LoadImage(CLng(Me.m_musicItem.Artwork.Id), FormatID.Large)
                End If

            Else
                pathOnPhone = String.Empty
                pathOnPC = String.Empty
                needDownload = True
                ' The album's default track is reused only when it shares this track's
                ' ArtworkIdLink; otherwise the track's own file is read.
                album = Me.m_IPod.AlbumList.GetAlbum(Me.m_musicItem)
                If album IsNot Nothing AndAlso album.DefaultTrackPid > 0 Then
                    defaultTrack = Me.m_IPod.Tracks.FindByDBId(album.DefaultTrackPid)
                    If defaultTrack IsNot Nothing AndAlso defaultTrack.ArtworkIdLink = Me.m_musicItem.ArtworkIdLink Then
                        Me.InitTrackFilePath(defaultTrack)
                        pathOnPhone = defaultTrack.FilePath
                        pathOnPC = defaultTrack.FilePathOnPC
                        needDownload = False
                    End If
                End If

                If needDownload Then
                    Me.InitTrackFilePath(Me.m_musicItem)
                    pathOnPhone = Me.m_musicItem.FilePath
                    pathOnPC = Me.m_musicItem.FilePathOnPC
                End If

                ' Because of OrElse, a download is attempted only when no local copy exists. Only
                ' the first embedded picture is used.
                If System.IO.File.Exists(pathOnPC) OrElse Me.m_IPod.FileSystem.DownFromPhoneByAFC(pathOnPhone, pathOnPC) Then
                    mp3 = New Mp3Info(pathOnPC)
                    If mp3.AlbumImage IsNot Nothing AndAlso mp3.AlbumImage.Pictures.Count > 0 Then
                        img = CType(mp3.AlbumImage.Pictures(0).Value.Clone(), Image)
                    End If
                End If
            End If

            ' Any branch that produced no image falls back to the default cover and clears Tag.
            If img Is Nothing Then
                Me.pbAlbum.Image = My.Resources.media_default_album
                Me.pbAlbum.Tag = Nothing
                Return
            End If

            oldImage = Nothing
            ' The picture box shows a thumbnail, while Tag keeps a full-size clone for SaveMusic.
            ' The previous Tag image is disposed only after both have been replaced.
            If Me.pbAlbum.Tag IsNot Nothing Then
                oldImage = CType(Me.pbAlbum.Tag, Image)
            End If
            Me.pbAlbum.Image = Welmero.CoreFoundation.Utility.GetThumbnail(img, Me.pbAlbum.Size, False, True, False, Color.White)
            Me.pbAlbum.Tag = img.Clone()

            If oldImage IsNot Nothing Then
                oldImage.Dispose()
                oldImage = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DoWorkEvent(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Dim pathOnPC As String
            Dim pathOnPhone As String = String.Empty
            pathOnPC = String.Empty
            Dim artworkTrack As Track = Nothing

            ' Only the first track with artwork is used. Each of its formats' iThmb files is
            ' downloaded if it is missing locally, and failures are logged.
            For Each item As Track In Me.m_IPod.Tracks.Items
                If item.HasArtwork Then
                    artworkTrack = item
                    Exit For
                End If
            Next

            If artworkTrack IsNot Nothing AndAlso artworkTrack.Artwork IsNot Nothing Then
                For Each format As IPodImageFormat In artworkTrack.Artwork.Formats
                    pathOnPhone = format.iThmbPathOnPhone
                    pathOnPC = format.iThmbPathOnPc
                    If Not System.IO.File.Exists(pathOnPC) Then
                        ArtworkHelper.DownloadFile(Me.m_IPod, pathOnPhone, pathOnPC)
                    End If
                Next
            End If
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("DoWorkEvent: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the download work, so the thumbnails are on disk before the button is enabled and
    ''' the cover is loaded.
    ''' </summary>
    Private Sub CompletedEvent(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.m_loaded = True
        btnChange.Enabled = True
        LoadAlbumImage()
    End Sub
#End Region

#Region "Album Image"
    Private Sub ClickButtonChangeImage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dialog As ImageSearchForm = Nothing
        Dim albumName As String = Nothing
        Dim keyword As String = Nothing

        ' The search keyword is the artist, falling back to the title when the artist is empty.
        keyword = Me.m_musicItem.Artist
        albumName = Me.m_musicItem.Album
        If keyword.Length = 0 Then
            keyword = Me.m_musicItem.Title
        End If

        dialog = New ImageSearchForm(Me.m_Application, True, keyword, albumName)
        ' The handler is attached only while the dialog is open.
        AddHandler dialog.JustThisPic, AddressOf JustThisPic
        dialog.ShowDialog(Me.m_Application)
        RemoveHandler dialog.JustThisPic, AddressOf JustThisPic

        Me.btnSave.Focus()
    End Sub

    ''' <summary>
    ''' Updates the path and the preview only; pbAlbum.Tag and m_modified stay unchanged.
    ''' </summary>
    Private Sub JustThisPic(ByVal filePath As String, ByVal e As String)
        Me.m_ArtworkPath = filePath
        Me.pbAlbum.Image = Welmero.CoreFoundation.Utility.GetThumbnail(Welmero.CoreFoundation.Common.ImageFromFile(filePath), Me.pbAlbum.Size, False, True, False, Color.White)
    End Sub
#End Region

    Private Sub ClickButtonChangeCover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Dim file As New System.Windows.Forms.OpenFileDialog
        With file
            .Filter = Me.Language.GetString("Common.OpenFileDialog.PicFile") & "|*.jpg;*.bmp;*.png"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Title = Me.Language.GetString("Music.OpenFileDialog.SelectAlbumPic")

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.m_ArtworkPath = file.FileName
                ' The preview thumbnail and the full-size Tag image are loaded from the file
                ' separately.
                Me.pbAlbum.Image = Welmero.CoreFoundation.Utility.GetThumbnail(Welmero.CoreFoundation.Common.ImageFromFile(Me.m_ArtworkPath), Me.pbAlbum.Size, False, True, False, Color.White)
                Me.m_modified = True
                Me.pbAlbum.Tag = Welmero.CoreFoundation.Common.ImageFromFile(Me.m_ArtworkPath)
            End If
        End With
        Me.btnSave.Focus()
    End Sub

    Private Sub LeaveEnterArtist(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the unsaved-change flag set by artist edits.
        m_modified = False
    End Sub

    Private Sub EnterEnterArtist(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArtist.TextChanged
        m_modified = True
    End Sub

End Class
End Namespace
