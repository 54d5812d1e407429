' Backs a form for editing one track's tags: it sets localized captions, loads a track's metadata
' and album art into the controls, and copies edits back. SetMusicInfo stores the track in
' m_MusicInfo, which both save methods read and do nothing without, so it must run first.
' SaveMp3Tag copies the text boxes into that object and raises MusicSave, leaving the actual write
' to the handler. SaveIOSLyric acts only when its argument has the same file path as the loaded
' track.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    Public Event PrevInfo As MusicInfoPrevOrNextHandler

    Public Event NextInfo As MusicInfoPrevOrNextHandler

    Private Sub Form_Closing(ByVal c As Object, ByVal e As EventArgs)
        m_updatetag = False
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        btnSummary.tbText = Language.GetString("w831")
        btnLyric.tbText = Language.GetString("")
        '工具栏文本
        btnOk.tbText = Language.GetString("w10")
        btnCancel.tbText = Language.GetString("w7")
        lblTitle.Text = Language.GetString("")
        lblArtist.Text = Language.GetString("w81")
        lblAlbum.Text = Language.GetString("w82")
        lblGenre.Text = Language.GetString("w83")
        lblYear.Text = Language.GetString("w84")
        lblTrackNumber.Text = Language.GetString("w85")
        btnChange.SetText(Language.GetString("w195"))
        btnApplyToAlbum.tbText = Language.GetString("w727")
        Me.menuPaste.Text = Language.GetString("w98")
        Me.menuCopy.Text = Language.GetString("w99")
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.Size = New Size(600, 410)
        pbAlbum.AllowDrop = True
    End Sub

    Event MusicSave As MuiscSaveHandler


    Event GetAlbumCover As EventHandler

    Private m_updatetag As Boolean

    Public Sub SetMusicInfo(ByVal info As Welmero.CoreFoundation.MusicInfo, ByVal intRowIndex As Integer, ByVal intTotalCount As Integer, Optional ByVal reload As Boolean = False)
        Dim img As Image = Nothing
        ' Tags are reloaded only for a file that exists; for a missing file, OK and apply-to-album
        ' are disabled instead.
        If System.IO.File.Exists(info.FilePath) Then
            info.Reload(True)
            Me.btnApplyToAlbum.Enabled = True
            Me.btnOk.Enabled = True
        Else
            Me.btnApplyToAlbum.Enabled = False
            Me.btnOk.Enabled = False
        End If

        m_MusicInfo = info
        ' CShort throws OverflowException for counts above 32767.
        TotalCount = CShort(intTotalCount)
        RowIndex = CShort(intRowIndex)
        ShowMusicInfoPanel(info)

        '开始更新专辑图片
        If info.AlbumImage Is Nothing OrElse info.AlbumImage.Pictures Is Nothing OrElse info.AlbumImage.Pictures.Count <= 0 Then
            pbAlbum.Image = My.Resources.media_default_album
            pbAlbum.Tag = Nothing
        Else
            ' The clone is kept at full size in Tag while the box shows a thumbnail of it, and the
            ' earlier clone in Tag is disposed before being replaced.
            img = CType(info.AlbumImage.Pictures(0).Value.Clone(), Image)
            If Not pbAlbum.Tag Is Nothing Then
                If TypeOf pbAlbum.Tag Is Image Then
                    DirectCast(pbAlbum.Tag, Image).Dispose()
                    pbAlbum.Tag = Nothing
                End If
            End If
            pbAlbum.Image = Utility.GetThumbnail(img, pbAlbum.Size, False, True, False, Color.Transparent)
            pbAlbum.Tag = img
        End If
        m_updatetag = False
    End Sub

    Public Sub SaveMp3Tag()
        If Not m_MusicInfo Is Nothing Then
            m_MusicInfo.Title = txtTitle.Text
            Me.m_MusicInfo.Artist = Me.txtAitist.Text
            m_MusicInfo.TrackNumber = txtTrackNumber.Text
            m_MusicInfo.Year = txtYear.Text
            m_MusicInfo.Album = txtAlbum.Text
            m_MusicInfo.Genre = txtGenre.Text
            m_MusicInfo.Lyrics = txtLyric.Text

            ' The handler receives the edited object itself, plus whether apply-to-album is
            ' checked.
            RaiseEvent MusicSave(Me, m_MusicInfo, True, btnApplyToAlbum.Checked)

            m_updatetag = False
        End If
    End Sub

    Public Sub SaveIOSLyric(ByVal info As Welmero.CoreFoundation.MusicInfo)
        If Not m_MusicInfo Is Nothing Then
            If m_MusicInfo.FilePath = info.FilePath Then
                ' This only happens when the lyric box is empty: the loaded track takes the other
                ' LrcPath only if its own is empty, and the form is hidden if shown.
                If txtLyric.Text.Length = 0 Then
                    If m_MusicInfo.LrcPath.Length = 0 Then
                        m_MusicInfo.LrcPath = info.LrcPath
                    End If
                    If Me.Visible Then
                        SetVisible(False)
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
