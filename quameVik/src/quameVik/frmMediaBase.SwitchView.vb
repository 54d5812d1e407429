' Sets up the device detail grid and its context menu for the kind of media selected in the device
' tree, and maps the selected tree node to a media type. GetMediaType reads the selected node's
' Tag string and turns its prefix into an iTunesDB.MediaType. SwitchView reads the form field
' mSelectMediaType to decide which grid columns, menu items and separators are visible, and
' whether import and delete are enabled. SwitchView needs mSelectMediaType to be set before it
' runs, and needs the grid to already hold its named columns.
Imports SharePodLib.Parsers
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits quameVik.frmDeviceBase

#Region "变量定义"
#End Region

#Region "函数定义"

    ''' <summary>
    ''' Each branch below sets all eight optional columns and the same menu items explicitly, so the
    ''' layout does not depend on the previous view. A type with no Case, such as Undefined, matches
    ''' no branch. In that case those columns and menu items keep whatever state the previous call
    ''' left.
    ''' </summary>
    Protected Sub SwitchView()
        ' When mCanEnabled is False nothing is changed, so the previous layout and the enabled
        ' state of the buttons stay as they were.
        If Not mCanEnabled Then Exit Sub

        ' The named column lookups below need the grid's columns to exist, so a grid with no
        ' columns is left alone.
        If dgvDetail.ColumnCount <= 0 Then Exit Sub
        ' The song label is restored on every call because the Book branch replaces it with a
        ' generic name label. Without this reset, the book label would remain after switching to
        ' another media type.
        DirectCast(dgvDetail.Columns("colSongNum"), tbDataGridViewTextBoxColumn).HeaderText = Language.GetString("song_name")
        dgvDetail.Columns("colMedia").Visible = True

        Select Case mSelectMediaType
            Case iTunesDB.MediaType.Audio, iTunesDB.MediaType.AudioBook, iTunesDB.MediaType.Podcast
                dgvDetail.Columns("colArtist").Visible = True
                dgvDetail.Columns("colAlbum").Visible = True
                dgvDetail.Columns("colGenre").Visible = True
                dgvDetail.Columns("colAlbumArtist").Visible = True
                dgvDetail.Columns("colBand").Visible = True
                dgvDetail.Columns("colContainCount").Visible = False
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                ' The outer branch has already set the columns, so this inner Select only adjusts
                ' menu commands. Audio shows the playlist, lyrics and edit commands. Podcast and
                ' AudioBook hide them.
                Select Case mSelectMediaType
                    Case iTunesDB.MediaType.Audio
                        tssl2.Visible = True
                        tsmiAddToPlaylist.Visible = True
                        tsmiRemoveFromPlaylist.Visible = True
                        tsmiCorrectionMusicLRC.Visible = True
                        tssl3.Visible = False
                        tsmiEdit.Visible = True
                    Case iTunesDB.MediaType.Podcast
                        tssl2.Visible = False
                        tsmiAddToPlaylist.Visible = False
                        tsmiRemoveFromPlaylist.Visible = False
                        tsmiCorrectionMusicLRC.Visible = False
                        tssl3.Visible = False
                        tsmiEdit.Visible = False
                    Case iTunesDB.MediaType.AudioBook
                        tssl2.Visible = False
                        tsmiAddToPlaylist.Visible = False
                        tsmiRemoveFromPlaylist.Visible = False
                        tsmiCorrectionMusicLRC.Visible = False
                        tssl3.Visible = False
                        tsmiEdit.Visible = False
                End Select

            ' Video-like types share one layout: genre and band are hidden, while artist, album
            ' and album artist stay visible. All playlist, lyrics and edit commands are hidden.
            Case iTunesDB.MediaType.Movie, iTunesDB.MediaType.Generic_iTunesU, iTunesDB.MediaType.TVShow, iTunesDB.MediaType.MusicVideo
                dgvDetail.Columns("colArtist").Visible = True
                dgvDetail.Columns("colAlbum").Visible = True
                dgvDetail.Columns("colGenre").Visible = False
                dgvDetail.Columns("colAlbumArtist").Visible = True
                dgvDetail.Columns("colBand").Visible = False
                dgvDetail.Columns("colContainCount").Visible = False
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                tssl2.Visible = False
                tsmiAddToPlaylist.Visible = False
                tsmiRemoveFromPlaylist.Visible = False
                tsmiCorrectionMusicLRC.Visible = False
                tssl3.Visible = False
                tsmiEdit.Visible = False

            Case iTunesDB.MediaType.Book
                ' colMedia is hidden only for books; it is shown again before the Select on every call.
                dgvDetail.Columns("colMedia").Visible = False
                dgvDetail.Columns("colArtist").Visible = True
                dgvDetail.Columns("colAlbum").Visible = False
                dgvDetail.Columns("colGenre").Visible = False
                dgvDetail.Columns("colAlbumArtist").Visible = False
                dgvDetail.Columns("colBand").Visible = True
                dgvDetail.Columns("colContainCount").Visible = True
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                ' This override runs after the reset at the top of the method, so the name header
                ' lasts only until the next call for a different type.
                DirectCast(dgvDetail.Columns("colSongNum"), tbDataGridViewTextBoxColumn).HeaderText = Language.GetString("name")
                tssl2.Visible = False
                tsmiAddToPlaylist.Visible = False
                tsmiRemoveFromPlaylist.Visible = False
                tsmiCorrectionMusicLRC.Visible = False
                tssl3.Visible = False
                tsmiEdit.Visible = False

            ' Ringtones hide all eight optional columns, leaving colMedia and the name column as
            ' the visible ones among those set here.
            Case iTunesDB.MediaType.Ringtone
                dgvDetail.Columns("colArtist").Visible = False
                dgvDetail.Columns("colAlbum").Visible = False
                dgvDetail.Columns("colGenre").Visible = False
                dgvDetail.Columns("colAlbumArtist").Visible = False
                dgvDetail.Columns("colBand").Visible = False
                dgvDetail.Columns("colContainCount").Visible = False
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                tssl2.Visible = False
                tsmiAddToPlaylist.Visible = False
                tsmiRemoveFromPlaylist.Visible = False
                tsmiCorrectionMusicLRC.Visible = False
                tssl3.Visible = False
                tsmiEdit.Visible = False

            ' Voice memos use the same layout as ringtones. They also differ in the import and
            ' delete step after the Select.
            Case iTunesDB.MediaType.VoiceMemo
                dgvDetail.Columns("colArtist").Visible = False
                dgvDetail.Columns("colAlbum").Visible = False
                dgvDetail.Columns("colGenre").Visible = False
                dgvDetail.Columns("colAlbumArtist").Visible = False
                dgvDetail.Columns("colBand").Visible = False
                dgvDetail.Columns("colContainCount").Visible = False
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                tssl2.Visible = False
                tsmiAddToPlaylist.Visible = False
                tsmiRemoveFromPlaylist.Visible = False
                tsmiCorrectionMusicLRC.Visible = False
                tssl3.Visible = False
                tsmiEdit.Visible = False

            ' Playlists get the full audio column set and the full set of playlist, lyrics and
            ' edit commands.
            Case iTunesDB.MediaType.Playlist
                dgvDetail.Columns("colArtist").Visible = True
                dgvDetail.Columns("colAlbum").Visible = True
                dgvDetail.Columns("colGenre").Visible = True
                dgvDetail.Columns("colAlbumArtist").Visible = True
                dgvDetail.Columns("colBand").Visible = True
                dgvDetail.Columns("colContainCount").Visible = False
                dgvDetail.Columns("colMoreInfo").Visible = False
                dgvDetail.Columns("colSongYN").Visible = False
                tssl2.Visible = True
                tsmiAddToPlaylist.Visible = True
                tsmiRemoveFromPlaylist.Visible = True
                tsmiCorrectionMusicLRC.Visible = True
                tssl3.Visible = False
                tsmiEdit.Visible = True
                ' This is the only branch that sets Enabled on the remove-from-playlist item.
                ' Every other branch leaves its Enabled value untouched.
                tsmiRemoveFromPlaylist.Enabled = True
        End Select

        ' This runs after the Select for every type, including ones that matched no Case. For
        ' example, VoiceMemo gives False and disables all four import and delete controls, while
        ' Undefined gives True and enables them.
        Dim blnEnabled As Boolean = Not mSelectMediaType = iTunesDB.MediaType.VoiceMemo
        btnImport.Enabled = blnEnabled
        btnDelete.Enabled = blnEnabled
        tsmiImport.Enabled = blnEnabled
        tsmiDelete.Enabled = blnEnabled
    End Sub


    ''' <summary>
    ''' The Tag is tested in a fixed order, and the first match wins. The comparisons are
    ''' case-sensitive, so "audio" with a lowercase a gives Undefined.
    ''' </summary>
    Protected Function GetMediaType() As iTunesDB.MediaType
        ' A node must be selected, because its Tag supplies the key that is tested.
        Dim lstrSelectNodeText As String = CStr(tvwDevice.SelectedNode.Tag)
        Dim iMediaType As iTunesDB.MediaType

        If lstrSelectNodeText.StartsWith("Ringtones") Then
            iMediaType = iTunesDB.MediaType.Ringtone
        ElseIf lstrSelectNodeText.StartsWith("Books") Then
            iMediaType = iTunesDB.MediaType.Book
        ElseIf lstrSelectNodeText.StartsWith("Movies") Then
            iMediaType = iTunesDB.MediaType.Movie
        ElseIf lstrSelectNodeText.Equals("Musicvideos") Then
            iMediaType = iTunesDB.MediaType.MusicVideo
        ElseIf lstrSelectNodeText.StartsWith("AudioBooks") Then
            iMediaType = iTunesDB.MediaType.AudioBook
        ElseIf lstrSelectNodeText.StartsWith("Audio") Then
            iMediaType = iTunesDB.MediaType.Audio
        ElseIf lstrSelectNodeText.StartsWith("Podcast") Then
            iMediaType = iTunesDB.MediaType.Podcast
        ElseIf lstrSelectNodeText.StartsWith("Generic_iTunesU") Then
            iMediaType = iTunesDB.MediaType.Generic_iTunesU
        ElseIf lstrSelectNodeText.StartsWith("TV_shows") Then
            iMediaType = iTunesDB.MediaType.TVShow
        ElseIf lstrSelectNodeText.StartsWith("VoiceMemos") Then
            iMediaType = iTunesDB.MediaType.VoiceMemo
        ElseIf lstrSelectNodeText.Equals("Playlist") Then
            iMediaType = iTunesDB.MediaType.Playlist
        Else
            ' Any Tag not matched above gives Undefined, and SwitchView has no Case for that
            ' value.
            iMediaType = iTunesDB.MediaType.Undefined
        End If
        Return iMediaType
    End Function


#End Region
End Class
End Namespace
