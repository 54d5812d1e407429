' Connects a local music grid to a plugin player and to a modal track-info editor. Player events
' update the tbPlayer control's artist, title, source, progress and play state, and mark the
' matching row as playing or paused. RefreshInformation totals the row tags and sends a summary
' label and count to the owning frmMusic list. ShowMusicInfo opens one reused editor, whose save,
' previous and next events move the grid selection, reload mCurrentMp3 and refresh the album
' image. Lastly, the toolbar buttons are laid out left to right with 10-pixel gaps.
Imports quameVik.Core
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    Friend dgvMusic As quameVik.tbDataGridViewEx
    ''' <summary>
    ''' Track last loaded by title. Keeping it avoids reloading when the same title is selected
    ''' again.
    ''' </summary>
    Private mCurrentMp3 As MusicInfo
    Dim mMusicInfoEdit As frmMusicInfo
    Private mLocalMusiclist As frmMusic
#Region "Local Music Player"
    Private mLocalMusicPlayer As IPluginPlayer
#End Region
    ''' <summary>
    ''' Any value other than Audio makes RefreshInformation report to the ringtone label and count.
    ''' </summary>
    Private mImportType As SharePodLib.Parsers.iTunesDB.MediaType

    ''' <summary>
    ''' When the player has no current info, this falls back to the list entry at CurrentIndex,
    ''' after checking that index against the list count. If neither gives info, artist and title
    ''' keep their old text, but the play source is still updated.
    ''' </summary>
    Private Sub LocalMusicPlayEndEvent(ByVal sender As Object, ByVal e As MediaChangedEventArgs)
        Dim XX As MusicInfo = mLocalMusicPlayer.CurrentMp3Info
        If XX Is Nothing Then
            If mLocalMusicPlayer.CurrentMp3InfoList.Count > 0 AndAlso mLocalMusicPlayer.CurrentIndex < mLocalMusicPlayer.CurrentMp3InfoList.Count Then
                XX = mLocalMusicPlayer.CurrentMp3InfoList.Item(mLocalMusicPlayer.CurrentIndex)
            End If
        End If
        If XX IsNot Nothing Then
            tbPlayer.tbArtist = XX.Artist
            tbPlayer.tbTitle = XX.Title
        End If
        Dim playSource As String = mLocalMusicPlayer.PlaySource
        tbPlayer.tbPlaySource = playSource
    End Sub

    ''' <summary>
    ''' A missing media item, a "00:00" duration, or a stopped or ready state resets the bar to 0 of
    ''' 100 with an empty time. Otherwise the max is the duration and the value is the position,
    ''' both passed through CInt. The label then reads like "01:05/03:20".
    ''' </summary>
    Private Sub LocalMusicPlayerStatechange(ByVal sender As System.Object, ByVal e As MediaPlayPositionChangedEventArgs)
        If mLocalMusicPlayer.CurrentMedia Is Nothing OrElse mLocalMusicPlayer.CurrentMedia.durationString = "00:00" OrElse mLocalMusicPlayer.PlayState = WMPPlayState.wmppsStopped OrElse mLocalMusicPlayer.PlayState = WMPPlayState.wmppsReady Then
            tbPlayer.tbPlayMax = 100
            tbPlayer.tbPlayMin = 0
            tbPlayer.tbPlayValue = 0
            tbPlayer.tbPlayTime = ""
            Exit Sub
        End If
        tbPlayer.tbPlayMax = CInt(mLocalMusicPlayer.CurrentMedia.duration)
        tbPlayer.tbPlayMin = 0
        tbPlayer.tbPlayValue = CInt(mLocalMusicPlayer.CurrentPosition)
        Dim II As String = mLocalMusicPlayer.CurrentPositionString
        tbPlayer.tbPlayTime = String.Format("{0}/{1}", II, mLocalMusicPlayer.CurrentMedia.durationString)
    End Sub

    ''' <summary>
    ''' Only the Playing state counts as playing. Every other new state shows Ready and marks the
    ''' row whose title matches as Paused.
    ''' </summary>
    Private Sub LocalMusicMediaStatechange(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)
        If e.NewState = WMPPlayState.wmppsPlaying Then
            tbPlayer.tbPlayStatus = PlayStatus.Play
            If mLocalMusicPlayer.CurrentMp3Info Is Nothing Then Exit Sub
            SetPlayStatus(mLocalMusicPlayer.CurrentMp3Info.Title, CellButtonStyle.Playing)
        Else
            tbPlayer.tbPlayStatus = PlayStatus.Ready
            If mLocalMusicPlayer.CurrentMp3Info Is Nothing Then Exit Sub
            SetPlayStatus(mLocalMusicPlayer.CurrentMp3Info.Title, CellButtonStyle.Paused)
        End If
    End Sub

#Region "Set Local Music Images"
    ''' <summary>
    ''' Each row Tag must be an Mp3Info. Lengths is treated as seconds. For example, a total of 5400
    ''' appends 1.5 with the hour suffix, 150 appends 2.5 with the minute suffix, and 0 appends no
    ''' duration. The summed FileSize is always appended.
    ''' </summary>
    Private Sub RefreshInformation()
        Dim count As Integer = dgvMusic.RowCount
        Dim totalSize As Double = 0, freeSpace As Long = 0
        For Each b As DataGridViewRow In dgvMusic.Rows
            Dim cInfo As Mp3Info = CType(b.Tag, Mp3Info)
            totalSize += cInfo.Lengths
            freeSpace += cInfo.FileSize
        Next
        Dim infoString As String = String.Format(Language.GetString("m_localcount"), count)
        ' The form's Name picks which label text is used.
        If Me.Name = "frmMusicLocal" Then infoString = String.Format(Language.GetString("m_00f21mm"), count)
        If totalSize > 3600 Then
            infoString &= String.Format(", {0}{1}", Math.Round(totalSize / 3600, 1), Language.GetString("m_teat"))
        ElseIf totalSize > 0 Then
            infoString &= String.Format(", {0}{1}", Math.Round(totalSize / 60, 1), Language.GetString("m_tecm"))
        End If
        infoString &= String.Format(", {0}", freeSpace)
        If Not mLocalMusiclist Is Nothing Then
            If mImportType <> SharePodLib.Parsers.iTunesDB.MediaType.Audio Then
                mLocalMusiclist.SetLabelText(infoString, MediaKey.RingtoneLocal)
                mLocalMusiclist.SetLocalMusicCount(count, SharePodLib.Parsers.iTunesDB.MediaType.Ringtone)
            Else
                mLocalMusiclist.SetLabelText(infoString, MediaKey.MusicLocal)
                mLocalMusiclist.SetLocalMusicCount(count, SharePodLib.Parsers.iTunesDB.MediaType.Audio)
                ' The album image is cleared only when no row is selected.
                If Not mLocalMusiclist Is Nothing AndAlso dgvMusic.SelectedRows.Count <= 0 Then
                    mLocalMusiclist.SetAlbum(Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub OnShowMusicInfo(ByVal sender As Object, ByVal e As EventArgs)
        ShowMusicInfo()
    End Sub

    ''' <summary>
    ''' The editor is created once and reused. Each handler is removed before it is added, so
    ''' repeated opens never attach it twice.
    ''' </summary>
    Private Sub ShowMusicInfo()
        If mMusicInfoEdit Is Nothing Then
            mMusicInfoEdit = New frmMusicInfo(mApplication, "MusicLocal")
        End If
        ' With no selection, the editor may be created but it is not shown.
        If dgvMusic.SelectedRows.Count <= 0 Then Exit Sub
        If dgvMusic.SelectedRows(0).Tag IsNot Nothing Then
            mMusicInfoEdit.SetMusicInfo(CType(dgvMusic.SelectedRows(0).Tag, MusicInfo), dgvMusic.SelectedRows(0).Index, dgvMusic.Rows.Count, False)
        End If
        RemoveHandler mMusicInfoEdit.MusicSave, AddressOf Mp3InfoEdit_MuiscSave
        AddHandler mMusicInfoEdit.MusicSave, AddressOf Mp3InfoEdit_MuiscSave
        RemoveHandler mMusicInfoEdit.PrevInfo, AddressOf MusicInfoEdit_PrevInfo
        AddHandler mMusicInfoEdit.PrevInfo, AddressOf MusicInfoEdit_PrevInfo
        RemoveHandler mMusicInfoEdit.NextInfo, AddressOf MusicInfoEdit_NextInfo
        AddHandler mMusicInfoEdit.NextInfo, AddressOf MusicInfoEdit_NextInfo
        mMusicInfoEdit.btnSummary.Checked = True
        mMusicInfoEdit.ShowDialog(Me)
        ' After the modal dialog closes, the current track is reloaded and the first selected row
        ' is selected again, so the album image reflects any edits.
        If mCurrentMp3 IsNot Nothing Then
            mCurrentMp3.Reload()
            MusicListLocal_SelectedIndexChanged(dgvMusic.SelectedRows(0).Index)
        End If
    End Sub

    ''' <summary>
    ''' index is the row the editor currently shows. At row 0 nothing happens. Otherwise the grid
    ''' selection follows the editor.
    ''' </summary>
    Private Sub MusicInfoEdit_PrevInfo(ByVal index As Integer)
        If index <= 0 Then Exit Sub
        Dim prevIndex As Integer = index - 1
        If dgvMusic.Rows(prevIndex).Tag IsNot Nothing Then
            mMusicInfoEdit.SetMusicInfo(CType(dgvMusic.Rows(prevIndex).Tag, MusicInfo), prevIndex, dgvMusic.Rows.Count, False)
        End If
        MusicListLocal_SelectedIndexChanged(prevIndex)
    End Sub

    ''' <summary>
    ''' At the last row nothing happens. For example, with 5 rows, index 4 stops here.
    ''' </summary>
    Private Sub MusicInfoEdit_NextInfo(ByVal index As Integer)
        If index >= dgvMusic.Rows.Count - 1 Then Exit Sub
        Dim nextIndex As Integer = index + 1
        If dgvMusic.Rows(nextIndex).Tag IsNot Nothing Then
            mMusicInfoEdit.SetMusicInfo(CType(dgvMusic.Rows(nextIndex).Tag, MusicInfo), nextIndex, dgvMusic.Rows.Count, False)
        End If
        MusicListLocal_SelectedIndexChanged(nextIndex)
    End Sub

    ''' <summary>
    ''' All rows are deselected before the target row is selected, so only one row stays selected.
    ''' The track is fetched from mMusicDB by its Title cell, so rows with equal titles resolve to
    ''' the same item. Any exception, such as an index out of range, is caught and ignored, and the
    ''' editor's state stays as it was.
    ''' </summary>
    Private Sub MusicListLocal_SelectedIndexChanged(ByVal index As Integer)
        Try
            For Each row As tbDataGridViewRow In dgvMusic.Rows
                row.Selected = False
            Next
            dgvMusic.Rows(index).Selected = True
            Dim strTitle As String = CStr(dgvMusic.Rows(index).Cells("Title").Value)
            If mCurrentMp3 Is Nothing OrElse strTitle <> mCurrentMp3.Title Then
                mCurrentMp3 = CType(mMusicDB.GetItem(MusicState.Music, strTitle), MusicInfo)
                mCurrentMp3.Reload()
            End If
            If mCurrentMp3.AlbumImage.Pictures.Count > 0 Then
                mLocalMusiclist.SetAlbum(mCurrentMp3.AlbumImage.Pictures.Item(0).Value)
            Else
                mLocalMusiclist.SetAlbum(Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the saved track has a picture, the save goes through SetAlbum with the first picture.
    ''' Otherwise only the grid row is updated.
    ''' </summary>
    Private Sub Mp3InfoEdit_MuiscSave(ByVal sender As Object, ByVal info As MusicInfo, ByVal updateRow As Boolean, ByVal changeAlbum As Boolean)
        If info.AlbumImage.Pictures IsNot Nothing AndAlso info.AlbumImage.Pictures.Count > 0 Then
            Me.SetAlbum(info.AlbumImage.Pictures.Item(0).Value, True, info, changeAlbum)
        Else
            UpdateMusicRow(info, updateRow)
        End If
    End Sub

    ''' <summary>
    ''' The new image is inserted at position 0, which makes it the first picture that both
    ''' selection and save read. The save below runs even when the track has no picture collection.
    ''' </summary>
    Private Sub m_OnMusicLocalInfoChanged(ByVal imageFile As String)
        If mCurrentMp3 Is Nothing Then Exit Sub
        If mCurrentMp3.AlbumImage IsNot Nothing AndAlso mCurrentMp3.AlbumImage.Pictures IsNot Nothing Then
            Dim mNewImage As Image = Image.FromFile(imageFile)
            mCurrentMp3.AlbumImage.Insert(mNewImage, 0)
            If Not mLocalMusiclist Is Nothing Then mLocalMusiclist.SetAlbum(mNewImage)
        End If
        Call Mp3InfoEdit_MuiscSave(Nothing, mCurrentMp3, True, False)
    End Sub
#End Region

    ''' <summary>
    ''' A Nothing device disables import but leaves the previously stored mDevice in place.
    ''' </summary>
    Public Sub SetImportToDeviceStatus(ByVal device As iPhoneDevice)
        If device Is Nothing Then
            btnImportTo.Enabled = False
        Else
            btnImportTo.Enabled = True
            mDevice = device
        End If
    End Sub

    Private Sub OnButtonsResize(ByVal sender As Object, ByVal e As EventArgs)
        ButtonResize()
    End Sub

    ''' <summary>
    ''' The order matters, because each button is placed from the Right edge of the one before it.
    ''' Each button keeps its own Top.
    ''' </summary>
    Protected Overridable Sub ButtonResize()
        btnAddMusic.Location = New Point(10, btnAddMusic.Top)
        btnImportTo.Location = New Point(btnAddMusic.Right + 10, btnImportTo.Top)
        btnDelete.Location = New Point(btnImportTo.Right + 10, btnDelete.Top)
        btnRingMaker.Location = New Point(btnDelete.Right + 10, btnRingMaker.Top)
    End Sub

End Class
End Namespace
