' Configures the iPod management form for the media type held in mMediaType. It sets which
' detail-grid columns are visible, gives the add, delete, export and edit buttons their localized
' captions, copies those captions onto the matching context-menu items, and shows or hides the
' playlist-related menu entries and the edit button. For Playlists it also reads mIPod and the
' tree's selected node to decide whether those entries apply. The per-type branch runs first. The
' final enable step then runs for every value, including values that match no Case; for such a
' value only the Artist header and that final step change anything.
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Rebuilds the captions and visibility every time it runs, so calling it after mMediaType
    ''' changes switches the form to the new view. Any control that a given branch does not touch
    ''' keeps whatever state the previous call left it in.
    ''' </summary>
    Private Sub InitLan()
        ' The Artist header is localized before the type switch, so every media type gets it, even
        ' types whose branch later hides columns.
        Dim columnArtist As tbDataGridViewTextBoxColumn = CType(Me.dgvDetail.Columns.Item("Artist"), tbDataGridViewTextBoxColumn)
        ' When the lookup yields Nothing, the header update is skipped rather than dereferencing a
        ' missing column.
        If columnArtist IsNot Nothing Then
            columnArtist.HeaderText = Me.Language.GetString("Artist")
        End If

        ' Each branch sets the same group of controls. When adding a media type, set every grid
        ' column, every button caption and every menu flag, or the new type inherits stale state
        ' from the previously shown type.
        Select Case Me.mMediaType
            Case MediaType.Music, MediaType.Audiobook, MediaType.Podcast
                dgvDetail.Columns.Item("Artist").Visible = True
                dgvDetail.Columns.Item("Album").Visible = True
                dgvDetail.Columns.Item("Genre").Visible = True
                dgvDetail.Columns.Item("Title").Visible = True
                dgvDetail.Columns.Item("firstAlbumtrack").Visible = False
                dgvDetail.Columns.Item("lngMediaKind").Visible = False
                dgvDetail.Columns.Item("Duration").Visible = False
                dgvDetail.Columns.Item("").Visible = False

                ' mMediaType is tested again here because the three audio types share the column
                ' layout above but differ in captions and in which menus they expose. Of the
                ' three, only Music shows the playlist menu items and the edit button.
                Select Case Me.mMediaType
                    Case MediaType.Music
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                        Me.tssl2.Visible = True
                        Me.tsmiAddToPlaylist.Visible = True
                        Me.tsmiRemoveFromPlaylist.Visible = True
                        Me.tsmiCorrectionMusicLRC.Visible = True
                        Me.tssl3.Visible = True
                        Me.tsmiProperty.Visible = True
                        btnEdit.Text = Me.Language.GetString("")
                        ' Both icon properties are given the same resource, so the edit button
                        ' shows one image in either state.
                        btnEdit.tbIconImage = My.Resources.icon_edit
                        btnEdit.tbIconMouseLeave = My.Resources.icon_edit
                        btnEdit.Visible = True

                    ' Audiobook and Podcast hide every playlist-related entry and the edit button.
                    ' That undoes anything a previous Music call had shown.
                    Case MediaType.Audiobook
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                        Me.tssl2.Visible = False
                        Me.tsmiAddToPlaylist.Visible = False
                        Me.tsmiRemoveFromPlaylist.Visible = False
                        Me.tsmiCorrectionMusicLRC.Visible = False
                        Me.tssl3.Visible = False
                        Me.tsmiProperty.Visible = False
                        btnEdit.Visible = False

                    Case MediaType.Podcast
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                        Me.tssl2.Visible = False
                        Me.tsmiAddToPlaylist.Visible = False
                        Me.tsmiRemoveFromPlaylist.Visible = False
                        Me.tsmiCorrectionMusicLRC.Visible = False
                        Me.tssl3.Visible = False
                        Me.tsmiProperty.Visible = False
                        btnEdit.Visible = False
                End Select

                ' The menu items copy the button text after the inner Select has run. This way
                ' each audio type's menu mirrors the captions just assigned, and the captions need
                ' only one lookup each.
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text

            ' All four video types share one column layout and differ only in their captions.
            Case MediaType.Video, MediaType.iTunesUVideo, MediaType.TVShow, MediaType.MusicVideo
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False

                Select Case Me.mMediaType
                    Case MediaType.Video
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                    Case MediaType.iTunesUVideo
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                    Case MediaType.TVShow
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                    Case MediaType.MusicVideo
                        btnAdd.Text = Me.Language.GetString("")
                        btnDelete.Text = Me.Language.GetString("")
                        btnExport.Text = Me.Language.GetString("")
                End Select

                ' The menu copy and the hiding of the playlist items and the edit button are done
                ' once after the inner Select, because they are the same for all four video types.
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text
                Me.tssl2.Visible = False
                Me.tsmiAddToPlaylist.Visible = False
                Me.tsmiRemoveFromPlaylist.Visible = False
                Me.tsmiCorrectionMusicLRC.Visible = False
                Me.tssl3.Visible = False
                Me.tsmiProperty.Visible = False
                btnEdit.Visible = False

            ' Book has its own column layout and is the only branch that also retitles a column
            ' header besides Artist. The cast assumes that column is a
            ' tbDataGridViewTextBoxColumn.
            Case MediaType.Book
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                CType(Me.dgvDetail.Columns.Item(""), tbDataGridViewTextBoxColumn).HeaderText = Me.Language.GetString("")
                btnAdd.Text = Me.Language.GetString("")
                btnDelete.Text = Me.Language.GetString("")
                btnExport.Text = Me.Language.GetString("")
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text
                Me.tssl2.Visible = False
                Me.tsmiAddToPlaylist.Visible = False
                Me.tsmiRemoveFromPlaylist.Visible = False
                Me.tsmiCorrectionMusicLRC.Visible = False
                Me.tssl3.Visible = False
                Me.tsmiProperty.Visible = False
                btnEdit.Visible = False

            ' Ringtone hides every column this branch lists. It is the only non-playlist type
            ' besides Music that shows the edit button. Here the button uses the ringtone-maker
            ' icon, and Enabled is set to True explicitly.
            Case MediaType.Ringtone
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                btnAdd.Text = Me.Language.GetString("")
                btnDelete.Text = Language.GetString("IDS_DELETE")
                btnExport.Text = Me.Language.GetString("IDS_EXPORTFILE")
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text
                Me.tssl2.Visible = False
                Me.tsmiAddToPlaylist.Visible = False
                Me.tsmiRemoveFromPlaylist.Visible = False
                Me.tsmiCorrectionMusicLRC.Visible = False
                Me.tssl3.Visible = False
                Me.tsmiProperty.Visible = False
                btnEdit.Text = Me.Language.GetString("")
                btnEdit.tbIconImage = My.Resources.f_ringtoneMaker
                btnEdit.tbIconMouseLeave = My.Resources.f_ringtoneMaker
                btnEdit.Visible = True
                btnEdit.Enabled = True

            ' VoiceMemo hides the same columns as Ringtone and assigns the same icon, but leaves
            ' the edit button hidden. Its add and delete actions are switched off by the step
            ' after the Select.
            Case MediaType.VoiceMemo
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                dgvDetail.Columns.Item("").Visible = False
                btnAdd.Text = Me.Language.GetString("")
                btnDelete.Text = Me.Language.GetString("")
                btnExport.Text = Me.Language.GetString("")
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text
                Me.tssl2.Visible = False
                Me.tsmiAddToPlaylist.Visible = False
                Me.tsmiRemoveFromPlaylist.Visible = False
                Me.tsmiCorrectionMusicLRC.Visible = False
                Me.tssl3.Visible = False
                Me.tsmiProperty.Visible = False
                btnEdit.Text = Me.Language.GetString("")
                btnEdit.tbIconImage = My.Resources.f_ringtoneMaker
                btnEdit.tbIconMouseLeave = My.Resources.f_ringtoneMaker
                btnEdit.Visible = False

            ' Playlists shows every listed column. The edit button is made visible here first and
            ' may then be hidden again by the playlist test below.
            Case MediaType.Playlists
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                dgvDetail.Columns.Item("").Visible = True
                btnAdd.Text = Me.Language.GetString("")
                btnDelete.Text = Me.Language.GetString("")
                btnExport.Text = Me.Language.GetString("")
                Me.tsmiAdd.Text = Me.btnAdd.Text
                Me.tsmiDelete.Text = Me.btnDelete.Text
                Me.tsmiExport.Text = Me.btnExport.Text
                btnEdit.Text = Me.Language.GetString("")
                btnEdit.tbIconImage = My.Resources.icon_edit
                btnEdit.tbIconMouseLeave = My.Resources.icon_edit
                btnEdit.Visible = True

                ' The playlist is found by the name shown on the selected tree node. So the result
                ' depends on which node the user selected before this call.
                Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist
                playlist = Me.mIPod.Playlists.GetPlaylistByName(CStr(Me.tvwDevice.SelectedNode.Text))
                ' The editing entries appear only for an ordinary user playlist: one that is
                ' found, is not the master list, not a podcast list, not a smart playlist, and has
                ' DistinguishedKind.None. Any other outcome, including no match by name, takes the
                ' Else branch.
                If playlist IsNot Nothing AndAlso Not playlist.IsMaster AndAlso Not playlist.IsPodcast AndAlso Not playlist.IsSmartPlaylist AndAlso playlist.Kind = DistinguishedKind.None Then
                    Me.tssl2.Visible = True
                    Me.tsmiAddToPlaylist.Visible = True
                    Me.tsmiRemoveFromPlaylist.Visible = True
                    Me.tsmiCorrectionMusicLRC.Visible = True
                    Me.tssl3.Visible = True
                    Me.tsmiProperty.Visible = True
                    ' This restates the visibility set above so both arms of the test fix the edit
                    ' button's state explicitly.
                    btnEdit.Visible = True
                Else
                    Me.tssl2.Visible = False
                    Me.tsmiAddToPlaylist.Visible = False
                    Me.tsmiRemoveFromPlaylist.Visible = False
                    Me.tsmiCorrectionMusicLRC.Visible = False
                    Me.tssl3.Visible = False
                    Me.tsmiProperty.Visible = False
                    ' This overrides the Visible = True set before the test, so a special or
                    ' missing playlist ends up with no edit button.
                    btnEdit.Visible = False
                End If
        End Select

        ' The flag is True for every type except VoiceMemo. For example, Ringtone gives True and
        ' leaves add and delete usable, while VoiceMemo gives False and disables both the buttons
        ' and their menu copies.
        Dim e As Boolean = Not (Me.mMediaType = MediaType.VoiceMemo)
        ' Export and edit are not touched here, so only add and delete depend on the voice-memo
        ' rule.
        Me.btnAdd.Enabled = e
        Me.btnDelete.Enabled = e
        Me.tsmiAdd.Enabled = e
        Me.tsmiDelete.Enabled = e
    End Sub
End Class
End Namespace
