' Handles the local music grid and its player bar: taking dropped files, starting drags of
' selected rows, play and pause from grid cell buttons, writing album art into tags, and passing
' player-bar events to mPlayer. Dropped paths are filtered by extension and handed to
' MusicAddFiles. A new cover goes from UpdateFileInfo_Pic through UpdateSingleFileInfo, which
' saves the tags, updates mMusicDB and calls ModMuisc. When ShowMsg is set, the cover then goes to
' UpdateAlbum, which applies it to other stored tracks with the same album and artist. The player
' handlers share mPlayer and the tbPlayer control.
#Region " Imports "

Imports Welmero.Components
Imports Welmero.CoreFoundation

#End Region

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase


#Region " Others Controls "

#End Region

#Region " DragDrop "

    ''' <summary>
    ''' Any exception is swallowed, so a failed drop adds nothing and shows no error.
    ''' </summary>
    Private Sub dgvMusic_DragDrop(ByVal c As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try

            ' A file drop yields an array of paths; other drag data is refused with no effect.
            If Not TypeOf e.Data.GetData(DataFormats.FileDrop) Is Array Then
                e.Effect = DragDropEffects.None
                Return
            End If

            ' The array is converted straight to a String array.
            Dim strPath() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim lstFiles As New List(Of String)
            Try
                For Each v As String In strPath

                    ' Directory.GetFiles without a search option lists only the folder's top
                    ' level, so subfolders are not scanned.
                    If System.IO.Directory.Exists(v) = True Then
                        Dim pv() As String = System.IO.Directory.GetFiles(v)
                        For Each pvv As String In pv

                            ' The match ignores case through ToLower, so "Song.MP3" becomes
                            ' "song.mp3" and is kept; only .mp3, .pls, .m4a and .wma pass.
                            If pvv.ToLower.EndsWith(".mp3") = True Then
                                lstFiles.Add(pvv)
                            ElseIf pvv.ToLower.EndsWith(".pls") = True Then
                                lstFiles.Add(pvv)
                            ElseIf pvv.ToLower.EndsWith(".m4a") = True Then
                                lstFiles.Add(pvv)
                            ElseIf pvv.ToLower.EndsWith(".wma") = True Then
                                lstFiles.Add(pvv)
                            End If
                        Next
                    Else
                        If v.ToLower.EndsWith(".mp3") = True Then
                            lstFiles.Add(v)
                        ElseIf v.ToLower.EndsWith(".m4a") = True Then
                            lstFiles.Add(v)
                        ElseIf v.ToLower.EndsWith(".pls") = True Then
                            lstFiles.Add(v)
                        ElseIf v.ToLower.EndsWith(".wma") = True Then
                            lstFiles.Add(v)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            MusicAddFiles(lstFiles, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvMusic_DragOver(ByVal c As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' mCanDrop gates outgoing drags from the grid.
        If mCanDrop = False Then
            Return
        End If

        Dim lstValue As New List(Of String)
        For Each dgv As tbDataGridViewRow In dgvMusic.SelectedRows
            lstValue.Add(dgv.Cells("Column_MusicLocation").Value)
        Next

        If lstValue.Count <= 0 Then
            Return
        End If

        ' Selected rows travel as their location strings under the custom format "DragMusic".
        dgvMusic.DoDragDrop(New DataObject("DragMusic", lstValue), DragDropEffects.Copy)

    End Sub
#End Region

#Region " GridView MouseClick "

    Public Sub dgvMusic_CellButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.CellButtonEventArgs)
        ' Non-media cells open the tag editor for an edit cell and are otherwise ignored.
        If Not TypeOf e.Cell Is tbDataGridViewMediaCell Then
            If TypeOf e.Cell Is tbDataGridViewEditCell Then
                EditMusicInfo()
            End If
            Return
        End If

        Dim cell As tbDataGridViewMediaCell = e.Cell
        Dim Play As Boolean = False
        ' A playing cell is switched to Paused and the player paused, with no call to
        ' SelectPlayer. A missing-file cell does nothing.
        If cell.tbCellStatus = CellButtonStyle.Playing Then
            cell.tbCellStatus = CellButtonStyle.Paused
            mPlayer.Pause()
            Return
        Else
            If cell.tbCellStatus = CellButtonStyle.FileNoExist Then
                Return
            Else
                Play = True
            End If
        End If

        ' A paused cell reaches SelectPlayer with Play False. Any other status reaches it with
        ' Play True.
        If cell.tbCellStatus = CellButtonStyle.Paused Then
            Play = False
        End If

        SelectPlayer(cell.RowIndex, Play)
    End Sub
    Private Sub dgvMusic_CellButtonMouseStay(ByVal c As Object, ByVal e As CellButtonEventArgs)
        Try
            '执行鼠标动作
            Dim ptScreen As Point = MousePosition
            '将Point参数从屏幕坐标转换为客户机坐标Point
            Dim ptClient As Point = Me.PointToClient(ptScreen)

            ' The tooltip sits 15 px right of and 10 px below the cursor, in form client
            ' coordinates.
            Dim ptTip As Point = New Point(ptClient.X + 15, ptClient.Y + 10)

            ' Only the Edit button gets a tooltip; hovering any other button hides it.
            If e.CellButton <> CellButtonStyle.Edit Then
                dgvTip.Hide(Me)
                Return
            End If

            Me.dgvTip.Show(Language.GetString("mlocal_msg6"), Me, ptTip)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Update Info "

    Private Sub UpdateFileInfo_Pic(ByVal img As Image, ByVal IsDb As Boolean, ByVal value As MusicInfo, ByVal ShowMsg As Boolean)
        If value Is Nothing = True Then
            Return
        End If

        If img Is Nothing Then
            Return
        End If

        Dim strKey As String = ""
        ' Only the first stored picture is replaced. Its key is removed, then the new image is
        ' inserted at index 0. With no pictures, the image is simply inserted.
        If value.AlbumImage Is Nothing = False AndAlso value.AlbumImage.Pictures Is Nothing = False AndAlso value.AlbumImage.Pictures.Count > 0 Then
            Dim uuu As KeyValuePair(Of String, Image) = value.AlbumImage.Pictures(0)
            strKey = uuu.Key
        End If

        If strKey.Length > 0 Then
            value.AlbumImage.Remove(strKey)

        End If
        value.AlbumImage.Insert(img, 0)

        UpdateSingleFileInfo(value, IsDb)

        ' The cover spreads to other tracks only when ShowMsg is set and the track has an album or
        ' artist to match on.
        If ShowMsg = True AndAlso (value.Album.Length > 0 OrElse value.Artist.Length > 0) Then
            UpdateAlbum(img, value, ShowMsg)
        End If

    End Sub
    Private Sub UpdateAlbum(ByVal Img As Image, ByVal mInfo As MusicInfo, ByVal ShowMsg As Boolean)
        ' Fetches existing-file tracks filtered by this track's album and artist.
        Dim lst As List(Of MusicInfo) = mMusicDB.GetAll_MusicInfo(MusicState.All, FileState.Exists, "", New List(Of String), "", 0, PlaylistState.All, DateTime.MinValue, mInfo.Album, mInfo.Artist)

        If lst Is Nothing Then
            Return
        End If

        ' A count of one or less leaves nothing else to update.
        If lst.Count <= 1 Then
            Return
        End If

        If ShowMsg = True Then
            pnlLoading.Visible = True
        Else
            Return
        End If

        Try
            For i As Integer = 0 To lst.Count - 1

                ' The album comparison ignores case and surrounding spaces. Tracks whose album
                ' matches the source are skipped, as are tracks whose file is gone.
                If lst(i).Album.ToLower.Trim <> mInfo.Album.ToLower.Trim AndAlso IO.File.Exists(lst(i).FilePath) = True Then
                    lblLoadingText.Text = String.Format(Language.GetString("Devices_Songs_UpdateAlbum"), i + 1, lst.Count)

                    ' DoEvents lets the progress text repaint during the loop.
                    Application.DoEvents()
                    GetMusicImageAndSync(lst(i))

                    ' The call passes IsDb False and ShowMsg False, so no message boxes appear and
                    ' it does not call UpdateAlbum again.
                    UpdateFileInfo_Pic(Img, False, lst(i), False)

                    Application.DoEvents()

                End If
            Next

        Catch ex As Exception
        End Try

        ' Reached after the loop ends or fails, so the loading panel is always hidden.
        Me.pnlLoading.Visible = False
    End Sub
    Private Sub UpdateSingleFileInfo(ByVal lstValue As MusicInfo, ByVal IsDb As Boolean)
        ' The database and ModMuisc are updated only when Save succeeds.
        Dim blnResult As Boolean = lstValue.Save()

        If blnResult = True Then
            lstValue.TagChanged = True
            mMusicDB.Update_MusicInfo_Mp3Info(lstValue)
            ModMuisc(Me, lstValue)
        End If

        ' With IsDb False the update is silent. Otherwise a success or failure box names the file.
        If IsDb = False Then
            Return
        End If

        If blnResult = True Then
            tbMessageBox.Show(mApplication, String.Format(Language.GetString("mlocal_msg14"), lstValue.FilePath), Language.GetString("mlocal_msg12"))
        Else
            tbMessageBox.Show(mApplication, String.Format(Language.GetString("mlocal_msg15"), lstValue.FilePath), Language.GetString("mlocal_msg11"))
        End If
    End Sub
#End Region

#Region " Media Player "

    Private Sub Player_PlayModeChanged(ByVal c As Object, ByVal e As Welmero.Components.PlayModeEventArgs) Handles tbPlayer.PlayModeChanged
        Dim PlayMode As Integer = 0

        If mPlayer Is Nothing = True Then
            Return
        End If

        ' The play mode comes from the control and is stored through IniSetting.
        mPlayer.PlayMode = Me.tbPlayer.PlayModeState
        IniSetting.SetPlayMode(mPlayer.PlayMode)
    End Sub
    Private Sub Player_PlayValueChanged(ByVal c As Object, ByVal e As Welmero.Components.ProgressEventArgs) Handles tbPlayer.PlayValueChanged

        ' A seek applies only while buffering, paused or playing; in any other state the slider
        ' move is ignored.
        If mPlayer.PlayState = WMPPlayState.wmppsBuffering OrElse mPlayer.PlayState = WMPPlayState.wmppsPaused OrElse mPlayer.PlayState = WMPPlayState.wmppsPlaying Then
            mPlayer.CurrentPosition = e.ProgressValue

            Application.DoEvents()
        End If
    End Sub
    Private Sub Player_VoiceValueChanged(ByVal c As Object, ByVal e As Welmero.Components.ProgressEventArgs) Handles tbPlayer.VoiceValueChanged
        mPlayer.settings.volume = e.ProgressValue
    End Sub
    Private Sub Player_Prev(ByVal c As Object, ByVal e As EventArgs) Handles tbPlayer.Prev
        PlayPrevious(mPlayer)
    End Sub
    Private Sub Player_Stop(ByVal c As Object, ByVal e As EventArgs)
        StopPlayer(mPlayer)
    End Sub
    Private Sub Player_Play(ByVal c As Object, ByVal e As EventArgs) Handles tbPlayer.Play

        Dim strPath As String = ""
        ' A loaded media item is resumed. With none loaded, the first selected row is started
        ' through SelectPlayer.
        If mPlayer.currentMedia Is Nothing = False Then
            mPlayer.Play()
            strPath = mPlayer.currentMedia.FilePath
        ElseIf dgvMusic.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = dgvMusic.SelectedRows(0)
            strPath = BTypeCast2Text(row.Cells("Column_MusicLocation").Value)
            SelectPlayer(row.Index, True)
        End If

        ' If playback did not start, the button goes back to Ready.
        If mPlayer.PlayState <> WMPPlayState.wmppsPlaying Then
            tbPlayer.tbButtonState = PlayStatus.Ready
        End If

    End Sub
    Private Sub Player_Pause(ByVal c As Object, ByVal e As EventArgs)
        mPlayer.Pause()
    End Sub
    Private Sub Player_PlayMusicEnd(ByVal c As Object, ByVal e As Welmero.Components.MediaUrlEventArgs)
        ' For any other play source, the player moves straight to its next item.
        If mPlayer.PlaySource <> Welmero.Components.PlaySource.MusicLocal Then
            mPlayer.PlayNext()
            Return
        End If

        ' The ended URL is replayed through PlayMusic if the file still exists; otherwise the
        ' player moves to the next item.
        If IO.File.Exists(e.PlayUrl) = True Then
            PlayMusic(mPlayer, New Welmero.CoreFoundation.MusicInfo(e.PlayUrl))
        Else
            mPlayer.PlayNext()
        End If
    End Sub
#End Region

End Class
End Namespace
