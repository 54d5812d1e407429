' Lists the ringtones found in the local ringtone folder on top of the inherited music form, and
' keeps that grid and the MusicDB ringtone records in step with the disk. A FileSystemWatcher set
' up in InitControls reports renames, creations and deletions; each handler keeps only .wav and
' .m4r paths, moves onto the UI thread with Invoke, then edits rows and database entries. The
' selection, delete and sync commands all read the ringtone path cell of the selected rows and
' pass those paths on to MusicDB, DelMusic or a connected device. Player state changes go to
' SetPlayStatus so the grid can show what is playing.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components


Namespace Welmero.AppUnion
Public Class LocalRingtoneForm

    ''' <summary>
    ''' Resolved from the application services in InitControls, and also cast to IWMPPlayer so the
    ''' form can subscribe to PlayStateChange and read CurrentMedia.
    ''' </summary>
    Private player As IPluginPlayer

    Private mdb As MusicDB
    ''' <summary>
    ''' Set to True once InitControls has wired the player; InsertRingtoneToGrid does nothing until
    ''' then.
    ''' </summary>
    Private isFormLoad As Boolean
    Private mfileWatcher As FileSystemWatcher
    ''' <summary>
    ''' Starts False. The first selection change sets it to True and, if that row's file is missing,
    ''' returns without any cleanup; only later selections remove rows whose files are gone.
    ''' </summary>
    Private canPlayRingtone As Boolean

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.btnCollapse.Visible = False
        Me.btnExpand.Visible = False

        tsmiRingstoneMaker.Visible = False
        tss4.Visible = False

        mAllowShowRightInfo = False

        player = mApplication.GetService(GetType(IPluginPlayer))
        Dim niPlayer As IWMPPlayer = player
        ' Removing before adding leaves exactly one subscription even if InitControls runs again,
        ' because RemoveHandler on a handler that is not attached does nothing. The watcher events
        ' below use the same pattern.
        RemoveHandler niPlayer.PlayStateChange, AddressOf niPlayer_PlayStateChange

        AddHandler niPlayer.PlayStateChange, AddressOf niPlayer_PlayStateChange
        isFormLoad = True

        btnMakeRingtone.Visible = False

        ' Watches the ringtone folder and its subfolders for every file; ringtone extensions are
        ' filtered in the handlers. Watcher events arrive off the UI thread, which is why the Deal
        ' methods call Invoke.
        mfileWatcher = New FileSystemWatcher(Folder.RingtoneFolder)
        mfileWatcher.Filter = "*.*"
        mfileWatcher.IncludeSubdirectories = True
        mfileWatcher.EnableRaisingEvents = True
        RemoveHandler mfileWatcher.Renamed, AddressOf mfileWatcher_Renamed
        AddHandler mfileWatcher.Renamed, AddressOf mfileWatcher_Renamed
        RemoveHandler mfileWatcher.Created, AddressOf mfileWatcher_Created
        AddHandler mfileWatcher.Created, AddressOf mfileWatcher_Created
        RemoveHandler mfileWatcher.Deleted, AddressOf mfileWatcher_Deleted
        AddHandler mfileWatcher.Deleted, AddressOf mfileWatcher_Deleted
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnSyncToDevice.Text = Language.GetString("music.sync-ringtone")
        lblRingtoneTitle.Text = Language.GetString("ringtone.name")
        lblRingtonesDescription.Text = Language.GetString("music.ringtones.description")
        lblRingtone.Text = Language.GetString("music.ringtone")
        lblDescription.Text = Language.GetString("")
        Me.lblGetRingtones.Text = Language.GetString("music.get-ringtones-description")

        ' Puts the button 3 pixels right of the label and lines up their bottoms; with label Top
        ' 10, Height 20 and button Height 16, Top becomes 14 and both end at 30.
        btnGetIRingtones.Left = lblGetRingtones.Right + 3
        btnGetIRingtones.Top = lblGetRingtones.Top + (lblGetRingtones.Height - btnGetIRingtones.Height)
    End Sub

    ''' <summary>
    ''' Hides the grid columns that mean nothing for ringtones and widens the name, title and album
    ''' columns; each column is checked for existence first.
    ''' </summary>
    Protected Overrides Sub InitDataGridView(ByVal name As String)
        MyBase.InitDataGridView(name)

        If Me.dgvMusic.Columns.Contains(CommonStrings.IsRingToneSyncToDevice) Then
            Me.dgvMusic.Columns(CommonStrings.IsRingToneSyncToDevice).Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("Source") Then
            Me.dgvMusic.Columns("Source").Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("music.grid.filecheck") Then
            Me.dgvMusic.Columns("music.grid.filecheck").Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("Genre") Then
            Me.dgvMusic.Columns("Genre").Visible = False
        End If

        If Me.dgvMusic.Columns.Contains(CommonStrings.Artist) Then
            Me.dgvMusic.Columns(CommonStrings.Artist).Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("music.grid.drm") Then
            Me.dgvMusic.Columns("music.grid.drm").Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("") Then
            Me.dgvMusic.Columns("").Visible = False
        End If

        If Me.dgvMusic.Columns.Contains("Name") Then
            Me.dgvMusic.Columns("Name").Width = 300
        End If

        If Me.dgvMusic.Columns.Contains(CommonStrings.Title) Then
            Me.dgvMusic.Columns(CommonStrings.Title).Width = 150
        End If

        If Me.dgvMusic.Columns.Contains(CommonStrings.Album) Then
            Me.dgvMusic.Columns(CommonStrings.Album).Width = 150
        End If

        If Me.dgvMusic.Columns.Contains(CommonStrings.ArtistAlbum) Then
            Me.dgvMusic.Columns(CommonStrings.ArtistAlbum).Width = 150
            ' Artist is hidden above, but shown again whenever the combined artist/album column is
            ' present.
            Me.dgvMusic.Columns(CommonStrings.Artist).Visible = True
        End If

        ' The search-type menu and drag-and-drop are turned off, and the base selection handler is
        ' swapped for the ringtone one.
        Me.txtSearch.ShowMore = False
        RemoveHandler Me.txtSearch.SearchTypeClick, AddressOf txtSearch_SearchTypeClick
        Me.dgvMusic.AllowDrop = False

        RemoveHandler Me.dgvMusic.SelectionChanged, AddressOf dgvMusic_SelectionChanged

        RemoveHandler Me.dgvMusic.SelectionChanged, AddressOf Me.dgvMusic_RingtoneSelectionChanged
        AddHandler Me.dgvMusic.SelectionChanged, AddressOf Me.dgvMusic_RingtoneSelectionChanged
    End Sub

    ''' <summary>
    ''' Looks only at the first selected row. If its file no longer exists, the row's path is
    ''' removed from the database and from the grid; any exception in this check is ignored.
    ''' </summary>
    Public Sub dgvMusic_RingtoneSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SetSelectMulitMusicMessage()

        If Me.dgvMusic.SelectedRows.Count > 0 Then
            Dim tbRow As tbDataGridViewRow = Me.dgvMusic.SelectedRows(0)
            Dim strFilePath As String = tbRow.Cells(CommonStrings.RingtonePath).Value
            Try
                If Me.canPlayRingtone = False Then
                    Me.canPlayRingtone = True
                    If Not File.Exists(strFilePath) Then
                        Return
                    End If
                End If
                ' A row whose file is gone is dropped, both from MusicDB and through DelMusic,
                ' instead of being left to fail on play.
                If Not File.Exists(strFilePath) Then

                    Dim strFileName As String = tbRow.Cells(CommonStrings.SongTitle).Value
                    Dim news As New List(Of String)
                    news.Add(strFilePath)
                    Me.mdb.DeleteRingTone(strFilePath)
                    Me.DelMusic(news, False)
                    Return
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Creates a new delete-from-disk menu item and sends its clicks to OnDelete.
    ''' </summary>
    Protected Overrides Sub InitMusicMenu()
        MyBase.InitMusicMenu()
        Me.tsmiDeleteFromDisk = New System.Windows.Forms.ToolStripMenuItem
        RemoveHandler Me.tsmiDeleteFromDisk.Click, AddressOf Me.tsmiDeleteFromDisk_Click
        AddHandler Me.tsmiDeleteFromDisk.Click, AddressOf Me.tsmiDeleteFromDisk_Click
    End Sub

    Private Sub tsmiDeleteFromDisk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.OnDelete()
    End Sub


    ''' <summary>
    ''' Shows a prompt with an extra remove-from-disk option. bDeleteFromDisk starts False; after
    ''' OK, True leads to DeleteFromDisk_EX and anything else to DeleteFromPlayList_EX. Cancel
    ''' changes nothing.
    ''' </summary>
    Protected Overrides Sub OnDelete()

        If Me.dgvMusic.SelectedRows IsNot Nothing Then

            If Me.dgvMusic.SelectedRows.Count > 0 Then

                Dim bDeleteFromDisk As Boolean = False

                Dim strPrompt As String = Language.GetString("music-removed-form-list-prompt")
                Dim res As DialogResult = quameVik.tbMessageBox.Show(Me, strPrompt, Language.GetString("message-title-prompt"), MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Language.GetString("music.remove-from-disk"), bDeleteFromDisk)

                If res = Windows.Forms.DialogResult.OK Then

                    If bDeleteFromDisk = True Then

                        Me.DeleteFromDisk_EX()
                    Else

                        Me.DeleteFromPlayList_EX()
                    End If

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Gathers every selected path before changing anything, since DelMusic changes the rows. The
    ''' files stay on disk and each database record is only marked NoneRingtone.
    ''' </summary>
    Protected Overrides Sub DeleteFromPlayList_EX()
        Dim Music As List(Of String) = New List(Of String)

        Dim removeCount As Integer = 0
        For Each drToRemove As DataGridViewRow In Me.dgvMusic.SelectedRows

            Music.Add(drToRemove.Cells(CommonStrings.RingtonePath).Value)
        Next

        ' The tree view tag holds a number as text; appending "" turns a Nothing tag into "",
        ' which Val reads as 0.
        Me.mApplication.MainTreeView.Tag = Val(Me.mApplication.MainTreeView.Tag & "") - removeCount

        For Each f As String In Music
            If f.Length > 0 Then
                mdb.UpdateRingTone(PlaylistState.NoneRingtone, f)
            End If
        Next

        Me.DelMusic(Music, False)

    End Sub

    ''' <summary>
    ''' Deletes each database record first and then the file. A failed file delete is ignored so the
    ''' remaining paths are still handled. Each deleted file also raises the watcher's Deleted
    ''' event, which runs DealRingtoneFileDelete for that path.
    ''' </summary>
    Protected Overrides Sub DeleteFromDisk_EX()
        Dim Music As List(Of String) = New List(Of String)

        For Each drToRemove As DataGridViewRow In Me.dgvMusic.SelectedRows

            Music.Add(drToRemove.Cells(CommonStrings.RingtonePath).Value)

        Next
        For Each f As String In Music
            If f.Length > 0 Then
                mdb.DeleteRingTone(f)
                Try
                    If File.Exists(f) Then
                        File.Delete(f)
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        Me.DelMusic(Music, False)
    End Sub

    ''' <summary>
    ''' Returns a Boolean as Object. Instead of adding a single row it reloads every ringtone, and
    ''' strFilePath is used only to build the Mp3Info. The result is False before InitControls has
    ''' run or when the reload throws.
    ''' </summary>
    Public Function InsertRingtoneToGrid(ByVal strFilePath As String) As Object

        Dim ok As Boolean = False
        Dim mp3 As New Mp3Info(strFilePath)

        If mp3 IsNot Nothing AndAlso Me.isFormLoad = True Then

            Try
                ReloadAllRingtone(True)

                Me.pnlDownloadRingtone.Visible = False

                Me.dgvMusic.Visible = True

                ok = True
            Catch ex As Exception
            End Try

        End If

        Return ok

    End Function

    ''' <summary>
    ''' Reports the current media's source URL and new play state; events with no current media are
    ''' ignored.
    ''' </summary>
    Private Sub niPlayer_PlayStateChange(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)

        Dim wmp As IWMPPlayer = player
        If wmp.CurrentMedia IsNot Nothing Then
            Me.SetPlayStatus(wmp.CurrentMedia.sourceURL, e.NewPlayState)

        End If
    End Sub

    ''' <summary>
    ''' Sends the selected ringtone paths as Ringtone media to the connected device whose Identifier
    ''' matches the one given. With no selection it returns at once; any exception is shown in a
    ''' warning box.
    ''' </summary>
    Protected Overrides Sub SyncToDevice(ByVal device As iPhoneDevice)

        Try
            Dim mdm As IMobileDeviceManager = mApplication.GetService(GetType(IMobileDeviceManager))
            Dim ringtones As New List(Of String)

            For Each drToAdd As tbDataGridViewRow In Me.dgvMusic.SelectedRows

                Dim ringtone As String = drToAdd.Cells(CommonStrings.RingtonePath).Value
                ringtones.Add(ringtone)

            Next

            If ringtones.Count <= 0 Then
                Return
            End If
            If Not mdm Is Nothing Then

                For Each adevice As iPhoneDevice In mdm.ConnectedDevices

                    If device.Identifier = adevice.Identifier Then
                        adevice.FuncAddMedia(ringtones, MediaKind.Ringtone)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Language.Others, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub


    ' Functions
    Protected Overrides Function CheckIsSupportRingtone(ByVal strProductType As String) As Boolean

        ' Case-insensitive prefix test: "iPod5,1" lowercases to "ipod5,1" and returns False; every
        ' other product type returns True.
        If strProductType.ToLower.StartsWith("ipod") Then
            Return False
        End If
        Return True
    End Function

    Private Function IsRingtoneFile(ByVal strPath As String) As Boolean
        ' The extension is lowercased, so "Tone.M4R" matches; a path with no extension gives ""
        ' and does not match.
        Dim ext As String = IO.Path.GetExtension(strPath).ToLower()
        Return ext = ".wav" OrElse ext = ".m4r"
    End Function

    Public Sub mfileWatcher_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        ' Continues when either side is a ringtone, so "a.m4r.tmp" renamed to "a.m4r" is handled
        ' even though the old name ends in .tmp.
        If Not IsRingtoneFile(e.FullPath) AndAlso Not IsRingtoneFile(e.OldFullPath) Then
            Return
        End If
        Me.DealRingtoneFileRename(e.OldFullPath, e.FullPath)

        ' When the old path is the new path plus ".tmp", as in "a.m4r.tmp" to "a.m4r", the
        ' finished file is also handled as a new file so it gets a row.
        If e.OldFullPath = e.FullPath & ".tmp" Then
            Me.DealRingtoneFileCreate(e.FullPath)
        End If

    End Sub

    ''' <summary>
    ''' Invoke calls this method again on the UI thread with the same arguments. For each matching
    ''' row the path and title are rewritten, and the database record is replaced by deleting the
    ''' old path and inserting a MusicInfo for the new one.
    ''' </summary>
    Private Sub DealRingtoneFileRename(ByVal oldFullPath As String, ByVal fullPath As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DealRingtoneFileRenameHandler(AddressOf Me.DealRingtoneFileRename), oldFullPath, fullPath)
            Return
        End If

        For Each dr As tbDataGridViewRow In Me.dgvMusic.Rows

            If dr.Cells("").Value = oldFullPath Then

                dr.Cells("Path").Value = fullPath

                dr.Cells("Title").Value = IO.Path.GetFileNameWithoutExtension(fullPath)

                mdb.DeleteRingTone(oldFullPath)
                Dim mi As MusicInfo = New MusicInfo(fullPath)
                mdb.Insert_Ringtone(mi)

            End If

        Next

    End Sub
    Private Delegate Sub DealRingtoneFileRenameHandler(ByVal oldFullPath As String, ByVal fullPath As String)

    Public Sub mfileWatcher_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        If Not IsRingtoneFile(e.FullPath) Then
            Return
        End If
        Me.DealRingtoneFileCreate(e.FullPath)
    End Sub

    ''' <summary>
    ''' Builds a MusicInfo for the new file and clears any existing database record for that path
    ''' before passing it to AddMuiscInfoList. The download panel is then hidden and the grid shown.
    ''' </summary>
    Private Sub DealRingtoneFileCreate(ByVal fullpath As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DealRingtoneFileCreateHandler(AddressOf Me.DealRingtoneFileCreate), fullpath)
            Return
        End If

        Dim mi As MusicInfo = New MusicInfo(fullpath)

        If mi IsNot Nothing Then
            Dim ringtones As List(Of MusicInfo) = New List(Of MusicInfo)
            ringtones.Add(mi)
            Me.mdb.DeleteRingTone(fullpath)

            Me.AddMuiscInfoList(ringtones, False)

            Me.pnlDownloadRingtone.Visible = False
            Me.dgvMusic.Visible = True
        End If
    End Sub
    Private Delegate Sub DealRingtoneFileCreateHandler(ByVal fullPath As String)

    Public Sub mfileWatcher_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)

        If Not IsRingtoneFile(e.FullPath) Then
            Return
        End If
        Me.DealRingtoneFileDelete(e.FullPath)
    End Sub


    ''' <summary>
    ''' Adds the path once for each row that matches, deletes the database record even when no row
    ''' matched, and then calls DelMusic with that list, which may be empty.
    ''' </summary>
    Private Sub DealRingtoneFileDelete(ByVal fullPath As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DealRingtoneFileDeleteHandler(AddressOf Me.DealRingtoneFileDelete), fullPath)
        Else

            Dim delRingtones As New List(Of String)
            For Each drLocalMusic As tbDataGridViewRow In Me.dgvMusic.Rows
                If drLocalMusic.Cells(CommonStrings.RingtonePath).Value = fullPath Then
                    delRingtones.Add(fullPath)

                End If

            Next
            mdb.DeleteRingTone(fullPath)
            Me.DelMusic(delRingtones, False)

        End If
    End Sub
    Private Delegate Sub DealRingtoneFileDeleteHandler(ByVal fullPath As String)

End Class
End Namespace
