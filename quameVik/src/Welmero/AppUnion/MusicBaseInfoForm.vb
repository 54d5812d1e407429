' The form shows one track's tags, album image and lyric controls, and passes edits on through
' events rather than writing anything itself. SetMusicInfo stores the track in m_id3 and fills the
' view. The save paths copy the text boxes back into that same object and raise MusicSave, while
' the cover search only raises GetAlbumCover for a listener to answer. The handlers that use m_id3
' return early until SetMusicInfo has supplied a track.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class MusicBaseInfoForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Current track, shared by SetMusicInfo, the image picker and both save methods; it is Nothing
    ''' until SetMusicInfo runs.
    ''' </summary>
    Dim m_id3 As MusicInfo
    ''' <summary>
    ''' Last image passed in by AlbumImage_Loaded, including Nothing.
    ''' </summary>
    Dim m_img As Image

    ''' <summary>
    ''' Several labels are built by joining two resource strings.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnIntroduce.Text = Language.GetString("txt_musicintroduce")
        lblLocation.Text = Language.GetString("txt_location") & Language.GetString("txt_location_wait")
        btnDetail.tbToolTip = Language.GetString("cb_tips")
        btnAlbumSearch.tbToolTip = Language.GetString("txt_musicguidelyric")
        mToolTip.SetToolTip(Button1, Language.GetString("btn_lyricsearch"))
        btnDetail.tbText = Language.GetString("btn_detail")
        btnBaseInfoSave.tbText = Language.GetString("btn_base_save")
        lblTrackNumber.Text = Language.GetString("lbl_tracknumber") & Language.GetString("lbl_mp3_tag")
        Label16.Text = Language.GetString("lbl_title") & Language.GetString("lbl_artist")
        Label17.Text = Language.GetString("lbl_album") & Language.GetString("lbl_tracknumber")
        btnLyricSave.tbText = Language.GetString("btn_lyric_save")
        btnAlbumSearch.tbText = Language.GetString("btn_albumsearch")
        btnImportFromLyric.tbText = Language.GetString("btn_import_from_lyric")
        Button3.Text = Language.GetString("btn_local_esarch")
        Me.Label13.Text = Language.GetString("lbl_artist") & Language.GetString("lbl_title")
        lblYear.Text = Language.GetString("lbl_year") & Language.GetString("lbl_currect_md3_tag")

    End Sub

    Public Event MusicSave As MuiscSaveHandler
    Public Event GetAlbumCover As EventHandler

    Public Sub SetMusicInfo(ByVal info As MusicInfo, Optional ByVal reload As Boolean = False)

        m_id3 = info
        LoadMusicInfo(info)

        ' The display uses a clone of the first picture, kept in pbAlbum.Tag so a later call can
        ' dispose it.
        If info.AlbumImage IsNot Nothing AndAlso info.AlbumImage.Pictures IsNot Nothing AndAlso info.AlbumImage.Pictures.Count > 0 Then


            Dim kvp As KeyValuePair(Of String, Image) = info.AlbumImage.Pictures(0)
            Dim data As Image = kvp.Value.Clone
            ' The old clone is detached from the picture box before disposal, so the box never
            ' paints a disposed image.
            If pbAlbum.Tag IsNot Nothing AndAlso TypeOf pbAlbum.Tag Is Image Then

                pbAlbum.Image = Nothing
                CType(pbAlbum.Tag, Image).Dispose()
            End If
            pbAlbum.Image = data
            pbAlbum.Tag = data

            If Not btnDetail.Enabled Then
                btnDetail.Enabled = True
            End If
        Else
            pbAlbum.Image = My.Resources.music_baseinfo_blank

            If btnDetail.Enabled Then
                btnDetail.Enabled = False
            End If
        End If

        ' Lyric import is available only when the track already has a lyric path.
        btnImportFromLyric.Enabled = info.LrcPath.Length > 0
    End Sub

    Private Sub SwitchPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ci As Control
        For Each ci In pnlContainer.Controls
            ' A control stays enabled only if its ToString text equals the Label type name plus
            ' the last three characters of the sender's name; a sender named "btnXyz" keeps only
            ' controls whose text is "System.Windows.Forms.LabelXyz".
            ci.Enabled = (ci.ToString = "System.Windows.Forms.Label" & Strings.Right(sender.Name.ToString(), 3))
        Next
    End Sub

    Private Sub SelectAlbumImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_id3 Is Nothing Then Return
        Dim ofd As OpenFileDialog
        ofd = New OpenFileDialog
        With ofd
            ' Filter entries come in description|pattern pairs, and the first entry covers both
            ' extensions.
            .Filter = Language.GetString("filter_imagefiles") & "|*.jpg;*.png|JPEG File|*.jpg|PNG File|*.png"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Title = Language.GetString("title_select_image")
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                pbAlbum.Image = Utility.GetImageFormFile(ofd.FileName)
                ' The chosen image is inserted at index 0, which is the picture SetMusicInfo
                ' displays, but only when a picture collection already exists.
                If m_id3.AlbumImage IsNot Nothing AndAlso m_id3.AlbumImage.Pictures IsNot Nothing Then

                    m_id3.AlbumImage.Insert(pbAlbum.Image, 0)
                End If

                ' Current text box values go out with the new cover, so unsaved tag edits are
                ' included in the save event.
                m_id3.Title = txtTitle.Text
                m_id3.Artist = txtAitist.Text
                m_id3.TrackNumber = txtTrackNumber.Text
                m_id3.Genre = txtGenre.Text
                m_id3.Album = txtAlbum.Text
                m_id3.Year = txtYear.Text
                RaiseEvent MusicSave(Me, m_id3, True)

                If Not btnDetail.Enabled Then
                    btnDetail.Enabled = True
                End If
            End If
        End With
    End Sub

    Private Sub AlbumSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_id3 Is Nothing Then Return
        RaiseEvent GetAlbumCover(Nothing, System.EventArgs.Empty)
    End Sub

    Private Sub Action_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PerformAction()
    End Sub

    Private Sub AlbumImage_Loaded(ByVal sender As Object, ByVal e As Welmero.Components.ImageEventArgs)
        ' m_img is overwritten even when the event carries Nothing; only a non-null image is
        ' applied.
        m_img = e.Image
        If m_img IsNot Nothing Then
            ApplyAlbumImage()
        End If
    End Sub

    Public Sub SaveMp3Tag()
        If m_id3 Is Nothing Then Exit Sub
        m_id3.Title = txtTitle.Text
        m_id3.Artist = txtAitist.Text
        m_id3.TrackNumber = txtTrackNumber.Text
        m_id3.Genre = txtGenre.Text
        m_id3.Album = txtAlbum.Text
        m_id3.Year = txtYear.Text
        RaiseEvent MusicSave(Me, m_id3, True)
    End Sub

    Public Sub SaveIOSLyric(ByVal musicInfo As MusicInfo)
        If m_id3 Is Nothing Then Exit Sub
        ' Acts only when the given track is the current file and the lyric box is empty; it adopts
        ' the other lyric path only if this track has none, then saves only if IsLyricChanged
        ' reports a change.
        If m_id3.FilePath = musicInfo.FilePath AndAlso txtLyric.Text.Length = 0 Then
            If m_id3.LrcPath.Length = 0 Then
                m_id3.LrcPath = musicInfo.LrcPath
            End If
            If Me.IsLyricChanged() Then
                Me.SaveLyric(False)
            End If
        End If
    End Sub
End Class
End Namespace
