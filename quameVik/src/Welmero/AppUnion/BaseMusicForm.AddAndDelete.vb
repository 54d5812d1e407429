' Keeps the song grid dgvMusic and the player's playlists for this form in step as songs are
' added, edited, played and removed. Rows and playlist entries are keyed by file path, and the
' form's Name selects both the player playlist and the tree node. AddMuiscInfoList writes each
' song into the grid and into the user playlist together. DelMusic removes grid rows first, then
' the same paths from the player playlist, then lowers the node count. Methods that other threads
' may call re-enter themselves on the UI thread through Invoke before they touch any control.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class BaseMusicForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Reset to a blank MusicInfo by DelMusic when no row is left selected.
        ''' </summary>
        Private mCurrentMusicInfo As MusicInfo
        ''' <summary>
        ''' Provides user playlists and playlists looked up by form name, the current media, and
        ''' Stop and Play.
        ''' </summary>
        Private _tbWmpPlayerBase As IPluginPlayer
        ''' <summary>
        ''' Optional lyric and info form; most members check it for Nothing before use.
        ''' </summary>
        Private mIOSLyricForm As MusicBaseInfoForm
        Private mTipsForm As TipsForm

#Region "添加歌曲"
        ''' <summary>
        ''' Returns at once without adding anything while the form is hidden. listInfo is passed
        ''' ByRef but is only read here.
        ''' </summary>
        Public Sub AddMuiscInfoList(ByRef listInfo As List(Of MusicInfo), _
                Optional ByVal blnInsertBegin As Boolean = False)
            Dim txt As String
            Dim mrmInfor As MusicInfo

            If Visible = False Then
                Return
            End If

            Try
                If InvokeRequired Then
                    ' Runs the same call again on the UI thread, then returns so the body runs
                    ' only once.
                    Invoke(New AddMusicHandler(AddressOf AddMuiscInfoList), listInfo, blnInsertBegin)
                    Return
                End If

                dgvMusic.SuspendLayout()
                Dim dt As Date = Date.Now
                Dim i As Integer = 0

                ' Each song has its own Try, so one bad entry is skipped and the loop goes on with
                ' the rest.
                For Each mrmInfor In listInfo
                    Dim eLyricState As LyricsState = LyricsState.LS_Null
                    Dim eLrcState As LyricsState = LyricsState.LS_Null
                    ' Embedded lyrics and an external lrc file are tracked as two separate states,
                    ' and each defaults to LS_Null.
                    If mrmInfor.Lyrics.Length > 0 Then
                        eLyricState = LyricsState.LS_Embed
                    End If
                    Try
                        If mrmInfor.LrcPath.Length > 0 Then
                            eLrcState = LyricsState.LS_OutLrc
                        End If
                        txt = ""

                        ' The local-file form shows the full path and skips songs not flagged as
                        ' present in the playlist. Other forms show the title.
                        If MyBase.Name = ClassSimpleName.EnumLocalFile Then
                            txt = mrmInfor.FilePath
                            If Not mrmInfor.FileExistInPlayList Then
                                Continue For
                            End If

                        Else
                            txt = mrmInfor.Title
                        End If

                        ' The grid row and the playlist entry share index i, so input order is
                        ' kept at the front. For example, songs A and B added before an existing X
                        ' give A, B, X in both lists.
                        If blnInsertBegin Then
                            dgvMusic.Rows.Insert(i, WMPPlayState.wmppsReady, txt, Utility.FormatDuration(mrmInfor.Duration), _
                                mrmInfor.Artist, mrmInfor.Album, eLyricState, eLrcState, mrmInfor.HasPictures, _
                                mrmInfor.Genre, IIf(mrmInfor.PlayCount > 0, mrmInfor.PlayCount, ""), mrmInfor.MusicID, _
                                mrmInfor.IsMonitorFile, mrmInfor.SerialNumberIndex.ToString(ClassSimpleName.Id), mrmInfor.FilePath)
                            _tbWmpPlayerBase.GetUserPlaylist(MyBase.Name).Insert(i, mrmInfor.FilePath)
                            i += 1

                        Else
                            ' The row is filled before it is added: Mono's Rows.Add(values) selects
                            ' the new row while its cells are still empty.
                            Dim newRow As DataGridViewRow = CType(dgvMusic.RowTemplate.Clone(), DataGridViewRow)
                            ' The serial number is padded to nine digits, so 42 becomes
                            ' "000000042". A play count of zero shows as a blank cell.
                            newRow.CreateCells(dgvMusic, WMPPlayState.wmppsReady, txt, Utility.FormatDuration(mrmInfor.Duration), _
                                mrmInfor.Artist, mrmInfor.Album, eLyricState, eLrcState, mrmInfor.HasPictures _
                                , mrmInfor.Genre, IIf(mrmInfor.PlayCount > 0, mrmInfor.PlayCount, ""), mrmInfor.MusicID, _
                                mrmInfor.IsMonitorFile, mrmInfor.SerialNumberIndex.ToString("000000000"), mrmInfor.FilePath)
                            dgvMusic.Rows.Add(newRow)
                            ' Appending to the playlist keeps it aligned with the rows appended to
                            ' the grid.
                            _tbWmpPlayerBase.GetUserPlaylist(MyBase.Name).Add(mrmInfor.FilePath)

                        End If

                    Catch ex As Exception
                    End Try
                    ' Lets the UI repaint and handle events between songs during a long import.
                    Application.DoEvents()
                Next
                dgvMusic.ResumeLayout()

            Catch e As Exception
            End Try
        End Sub
#End Region


        ''' <summary>
        ''' Finds every row whose file-path cell equals newInfo.FilePath and updates it in place.
        ''' Title, artist, album and genre are written only when they differ. The lyric states are
        ''' only ever set here, never cleared.
        ''' </summary>
        Public Sub ModMuisc(ByVal sender As Object, ByVal newInfo As MusicInfo)
            For Each dr As DataGridViewRow In dgvMusic.Rows
                If CStr(dr.Cells(Win32.MusciFieldIdx.FilePath).Value) = newInfo.FilePath Then
                    If dr.Cells(Win32.MusciFieldIdx.Title).Value <> newInfo.Title Then
                        dr.Cells(Win32.MusciFieldIdx.Title).Value = _
                           newInfo.Title
                    End If

                    If dr.Cells(Win32.MusciFieldIdx.Artist).Value <> newInfo.Artist Then
                        dr.Cells(Win32.MusciFieldIdx.Artist).Value = newInfo.Artist
                    End If

                    If dr.Cells(Win32.MusciFieldIdx.Album).Value <> newInfo.Album Then
                        dr.Cells(Win32.MusciFieldIdx.Album).Value = newInfo.Album
                    End If

                    If newInfo.Lyrics.Length > 0 Then
                        dr.Cells(Win32.MusciFieldIdx.IsSongLyricsState).Value = LyricsState.LS_Embed
                    End If

                    If newInfo.LrcPath.Length > 0 Then
                        ' The external-lrc state goes into the cell at index IsBaseInfo, and the
                        ' lyric form's import button is enabled.
                        dr.Cells(Win32.MusciFieldIdx.IsBaseInfo).Value = LyricsState.LS_OutLrc
                        UpdateLyricStates(True)
                    End If

                    dr.Cells(Win32.MusciFieldIdx.LrcPath).Value = newInfo.HasPictures
                    If dr.Cells(Win32.MusciFieldIdx.Generic).Value <> newInfo.Genre Then
                        dr.Cells(Win32.MusciFieldIdx.Generic).Value = newInfo.Genre
                    End If

                    ' Saves the lyric once for each matching row.
                    If Not mIOSLyricForm Is Nothing Then
                        mIOSLyricForm.SaveIOSLyric(newInfo)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Marshals to the UI thread before it changes the import button on the lyric form.
        ''' </summary>
        Private Sub UpdateLyricStates(ByVal blnEnable As Boolean)
            If InvokeRequired Then
                Invoke(New HMessageInvokeForm(AddressOf UpdateLyricStates), blnEnable)
                Return
            End If

            If Not mIOSLyricForm Is Nothing Then
                mIOSLyricForm.btnImportFromLyric.Enabled = blnEnable
            End If

        End Sub


#Region "删除"
        ''' <summary>
        ''' Matching rows are collected first, so removal never changes dgvMusic.Rows while it is
        ''' being enumerated.
        ''' </summary>
        Public Sub DelMusic(ByRef lstPath As List(Of String), _
         ByVal isReComputeCount As Boolean)

            Dim lstMRR As New List(Of DataGridViewRow)

            For Each Drv As DataGridViewRow In dgvMusic.Rows
                If lstPath.Contains(Drv.Cells(Win32.MusciFieldIdx.FilePath).Value) Then
                    lstMRR.Add(Drv)
                End If
            Next

            ' While rows go, the selection moving onto a next row whose file is gone must not
            ' delete again from within this loop (one nested delete per gone file overflows the stack).
            mDeletingRows = True
            Try
                For Each Rw As DataGridViewRow In lstMRR
                    ' Skips rows that are already gone, since DoEvents lets other handlers change
                    ' the grid between removals.
                    If dgvMusic.Rows.Contains(Rw) Then
                        dgvMusic.Rows.Remove(Rw)
                    End If
                    Application.DoEvents()
                Next
            Catch

            End Try
            mDeletingRows = False

            ' With no row left selected, the lyric form and mCurrentMusicInfo are reset to an
            ' empty MusicInfo.
            If (dgvMusic.SelectedRows.Count = 0) Then
                If Not mIOSLyricForm Is Nothing Then
                    Dim mMusicInfo As New MusicInfo
                    mIOSLyricForm.SetMusicInfo(mMusicInfo, False)
                    mCurrentMusicInfo = mMusicInfo
                End If
            End If
            Dim cList As Playlist = _tbWmpPlayerBase.GetPlaylist(MyBase.Name)

            If Not cList Is Nothing Then
                Dim cp As String = String.Empty
                If _tbWmpPlayerBase.CurrentMedia Is Nothing Then
                Else
                    cp = _tbWmpPlayerBase.CurrentMedia.sourceURL
                End If
                For Each delstf As String In lstPath

                    ' When the playing track is deleted, playback stops, the entry is removed, and
                    ' Play restarts from the rest of the playlist.
                    If delstf = cp Then
                        _tbWmpPlayerBase.Stop()
                        cList.Remove(delstf)
                        _tbWmpPlayerBase.Play()

                        Continue For
                    End If
                    cList.Remove(delstf)

                Next
            End If

            ' The count drops by the rows actually found, not by lstPath.Count. For example, a
            ' node showing "10" with 3 matching rows becomes "7", and a result of zero or less
            ' shows blank. Val turns a blank count into 0.
            If isReComputeCount AndAlso lstMRR.Count > 0 Then
                Dim pnt As tbTreeNode = mApplication.tbPluginTreeView.Nodes(MyBase.Name)
                If Not pnt Is Nothing Then
                    Dim count As Integer = CInt(Val(pnt.NodeCountNumber & "") - lstMRR.Count)
                    pnt.NodeCountNumber = CStr(IIf(count > 0, count, ""))
                End If
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Event-style wrapper that always recomputes the node count.
        ''' </summary>
        Public Sub DelMuisc(ByVal sender As Object, ByRef lstPath As List(Of String))
            DelMusic(lstPath, True)
        End Sub

        ''' <summary>
        ''' Returns Nothing instead of throwing when the index is outside the row range.
        ''' </summary>
        Public Function GetDataGridViewRowFromIndex(ByVal index As Integer) _
            As DataGridViewRow
            Dim hRow As DataGridViewRow
            If (index >= 0) AndAlso (index < dgvMusic.Rows.Count) Then
                hRow = dgvMusic.Rows.Item(index)
            Else
                hRow = Nothing
            End If
            Return hRow
        End Function

        ''' <summary>
        ''' Returns 0 when the grid has not been created.
        ''' </summary>
        Public Function GetNodeCount() As Integer
            If Not dgvMusic Is Nothing Then
                Return dgvMusic.Rows.Count
            End If
            Return 0
        End Function


#Region "播放次数"

        ''' <summary>
        ''' Increments the count on every row with this path. Val turns a blank cell into 0, so ""
        ''' becomes 1 and 4 becomes 5.
        ''' </summary>
        Public Sub UpdatePlayCount(ByVal filepath As String)
            Dim rw As DataGridViewRow
            Dim i As Integer

            For Each rw In dgvMusic.Rows
                If rw.Cells(Win32.MusciFieldIdx.FilePath).Value = filepath Then
                    i = CInt(Val(rw.Cells(Win32.MusciFieldIdx.PlayCount).Value) + 1)

                    rw.Cells(Win32.MusciFieldIdx.PlayCount).Value = i
                End If
            Next

        End Sub
#End Region


        ''' <summary>
        ''' Marshals to the UI thread and does nothing if no tips form exists.
        ''' </summary>
        Public Sub ShowTipForm(ByVal strText As String)
            If InvokeRequired Then
                Invoke(New ShowTipFormHandler(AddressOf ShowTipForm), strText)
            Else
                If Not mTipsForm Is Nothing Then
                    mTipsForm.ShowForm(strText)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Ignores a Nothing info. Unlike the other members it does not check mIOSLyricForm, so
        ''' that form must exist before this is called.
        ''' </summary>
        Private Sub ShowLyricFormMusicInfo(ByVal info As MusicInfo)
            If info Is Nothing Then
                Return
            End If
            mIOSLyricForm.SetMusicInfo(info, False)
        End Sub


    End Class

End Namespace
