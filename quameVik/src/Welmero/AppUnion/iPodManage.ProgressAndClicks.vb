' Reports copy and parse progress, switches the form's controls on or off, and handles its tree,
' button and menu events. Worker threads can call the progress, button and list helpers, which
' re-run themselves on the UI thread through Invoke before touching any control. The flags
' m_Parsing and m_Disposing choose the progress label's wording. m_bEnterParse and m_Synchronizing
' record whether the music sync state has been checked and what it was; reload clears both. Most
' click handlers just forward to one action method.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB


Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm


    ''' <summary>
    ''' When set, the progress label shows preparing, thumbnail or database-update wording instead
    ''' of sending wording.
    ''' </summary>
    Private m_Parsing As Boolean
    ''' <summary>
    ''' Takes priority over m_Parsing in ShowOperateProgress: the label is filled from m_SearchText
    ''' and the byte count is cleared.
    ''' </summary>
    Private m_Disposing As Boolean

    Private m_SearchText As String

    ''' <summary>
    ''' Set from IsDatabaseSynchronizing or IsSoloPhoneToOwner, and cleared on reload.
    ''' </summary>
    Private m_Synchronizing As Boolean

    ''' <summary>
    ''' Makes the IsSoloPhoneToOwner check run only on the first music selection after a load or
    ''' reload.
    ''' </summary>
    Private m_bEnterParse As Boolean

    ''' <summary>
    ''' Percent is current * 100 / total, rounded by CLng; for example, 250 of 1000 bytes gives 25.
    ''' A total of zero or less shows 0 instead of dividing.
    ''' </summary>
    Private Sub ShowOperateProgress(ByVal file As String, ByVal current As Long, ByVal total As Long, ByVal [option] As ProgressAction)
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the calling thread waits until the UI thread has updated
            ' the controls.
            Me.Invoke(New ShowOperateProgressHandler(AddressOf ShowOperateProgress), New Object() {file, current, total, [option]})
            Exit Sub
        End If

        If total > 0 Then
            Me.pbarShowProgress.Value = CLng(current * 100 / total)
        Else
            Me.pbarShowProgress.Value = 0
        End If

        ' This branch exits before the byte-count line, so no size text is shown.
        If m_Disposing = True Then
            Me.lblCurrentFile.Text = String.Format(Language.GetString("RS_LblMigrateProgressFileSize"), m_SearchText)
            Me.lblTransSize.Text = ""
            Application.DoEvents()
            Exit Sub
        End If

        If m_Parsing Then
            Select Case [option]
                Case ProgressAction.SyncPrepair
                    Me.lblCurrentFile.Text = Language.GetString("RS_PrepairTitle")
                Case ProgressAction.Prepair
                    Me.lblCurrentFile.Text = Language.GetString("RS_PrepairTitle")
                Case ProgressAction.CreateThumbnail
                    Me.lblCurrentFile.Text = String.Format(Language.GetString("RS_ProgressCreateThumbnail"), file)
                ' The database step has no meaningful byte count, so it clears the size text and
                ' returns early.
                Case ProgressAction.UpdateDatabase
                    Me.lblCurrentFile.Text = Language.GetString("RS_StatusMsgUpdatingDatabase")
                    Me.lblTransSize.Text = ""
                    Application.DoEvents()
                    Exit Sub
                Case Else
                    Me.lblCurrentFile.Text = String.Format(Language.GetString("RS_StatusMsgUpdating"), Language.GetString("RS_PrepairTitle"), file)
            End Select
        Else
            ' Outside parsing, any option other than Prepair is reported as sending the named
            ' file.
            If [option] = ProgressAction.Prepair Then
                Me.lblCurrentFile.Text = Language.GetString("RS_PrepairTitle")
            Else
                Me.lblCurrentFile.Text = Language.GetString("RS_StatusMsgSending") & Language.GetString("RS_FileName") & file
            End If
        End If

        ' Both byte values pass through Utility.FormatFileSize before they go into the localized
        ' template.
        Me.lblTransSize.Text = String.Format(Language.GetString("RS_PatchingBytes"), Utility.FormatFileSize(current), Utility.FormatFileSize(total))
        ' DoEvents lets the labels repaint while a long loop keeps the UI thread busy.
        Application.DoEvents()
    End Sub

    Public Sub UpdateButtonStatus(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonStatusHandler(AddressOf UpdateButtonStatus), New Object() {blnEnable})
            Exit Sub

        End If
        Me.btnEdit.Enabled = blnEnable
        Me.tvwDevice.Enabled = blnEnable
        Me.btnCheck.Enabled = blnEnable
        Me.btnImport.Enabled = blnEnable
        Me.btnReload.Enabled = blnEnable
        Me.btnExport.Enabled = blnEnable
        Me.btnNewPlaylist.Enabled = blnEnable
        Me.dgvDetail.Enabled = blnEnable
        Me.btnSync.Enabled = blnEnable
        Me.txtSearch.Enabled = blnEnable
        ' Voice memos keep add, delete and remove-from-playlist disabled even when enabling. The
        ' controls set above still follow the caller's value.
        If mMediaType = MediaType.VoiceMemo Then
            blnEnable = False
        End If
        Me.btnAdd.Enabled = blnEnable
        Me.btnDelete.Enabled = blnEnable
        Me.tsmiAdd.Enabled = blnEnable
        Me.tsmiRemoveFromPlaylist.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' With isReDown set, an item whose Name key is already in the list is removed and appended at
    ''' the end, so it does not keep its old position.
    ''' </summary>
    Private Sub AddItemsToListView(ByVal targetListView As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal isReDown As Boolean = False)
        If targetListView.InvokeRequired Then
            targetListView.Invoke(New AddItemsToListViewHandler(AddressOf AddItemsToListView), New Object() {targetListView, itemList, isReDown})
            Exit Sub
        End If
        ' Returning on an empty list also protects the last-item index used for EnsureVisible.
        If itemList.Count = 0 Then
            Exit Sub
        End If

        ' Suspending layout batches the additions so the list does not re-layout after each item.
        targetListView.SuspendLayout()
        For Each item As ListViewItem In itemList

            If isReDown AndAlso targetListView.Items.ContainsKey(item.Name) Then
                targetListView.Items.RemoveByKey(item.Name)
            End If
            targetListView.Items.Add(item)
        Next

        itemList.Item(itemList.Count - 1).EnsureVisible()

        targetListView.Focus()

        targetListView.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The status label belongs to the application window, so the Invoke check uses that label
    ''' rather than this form.
    ''' </summary>
    Private Sub SetMessages(ByVal Text As String)
        If Me.mApplication.StatusLabel.InvokeRequired Then
            Me.mApplication.StatusLabel.Invoke(New SetMessagesHandler(AddressOf SetMessages), New Object() {Text})
            Exit Sub

        End If
        Me.mApplication.StatusLabel.Text = Text
    End Sub

    ''' <summary>
    ''' True enables the controls and hides the progress panel. False disables them and shows the
    ''' panel.
    ''' </summary>
    Private Sub ChangePart(ByVal isSyncing As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New ChangePartHandler(AddressOf ChangePart), New Object() {isSyncing})
            Exit Sub
        End If

        Me.UpdateButtonStatus(isSyncing)
        Me.pnlShowProgress.Visible = Not isSyncing
        Application.DoEvents()
    End Sub

    Private Sub menuBackSource_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddMusicDownloadToLibrary()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddMediaFile()
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        StartCheckFilesExist()
    End Sub

    ''' <summary>
    ''' Podcasts and audiobooks open the info editor. Ringtones open a modal RingMakerForm centred
    ''' on the application window. Every other media type does nothing.
    ''' </summary>
    Private Sub tsmiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim ringMaker As RingMakerForm
        If Me.mMediaType = MediaType.Podcast OrElse Me.mMediaType = MediaType.Audiobook Then
            EditInfo()
            Exit Sub

        End If
        If Me.mMediaType <> MediaType.Ringtone Then
            Exit Sub
        End If

        ringMaker = New RingMakerForm(Me.mApplication)
        ringMaker.StartPosition = FormStartPosition.CenterParent
        ringMaker.ShowDialog(Me.mApplication)

    End Sub

    ''' <summary>
    ''' The button stays disabled while the tree is rebuilt, so the reload cannot be started again
    ''' meanwhile. Clearing both flags makes the next music selection check the sync state again.
    ''' </summary>
    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.btnReload.Enabled = False
        m_bEnterParse = False
        m_Synchronizing = False

        tvwDeviceInitNode(True)
        Me.btnReload.Enabled = True
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteSelectedTracks()
    End Sub

    ''' <summary>
    ''' Music whose database is not synchronizing loads directly and skips RefreshDeviceData.
    ''' Synchronizing music and all other media types take the refresh path.
    ''' </summary>
    Private Sub iPodManage_ReceiveDeviceInfo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mMediaType = MediaType.Music Then
            m_Synchronizing = IsDatabaseSynchronizing(mIPod.FileSystem)
            If Not m_Synchronizing Then
                LoadMusicData(m_Synchronizing)
                Return
            End If
        End If

        RefreshDeviceData()
    End Sub

    Private Sub tvwDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs) Handles tvwDevice.SelectedIndexChanged
        ' Selecting a node that is not a playlist leaves the media type and track list unchanged.
        If Not Me.IsPlaylistNode(e.Node) Then
            Exit Sub
        End If

        mMediaType = GetMediaType()

        If mMediaType = MediaType.Music AndAlso Not m_bEnterParse Then
            m_bEnterParse = True
            m_Synchronizing = IsSoloPhoneToOwner()
        End If

        LoadTracks(e.Node.Tag)
    End Sub

    Private Sub tvwDevice_DischargeButtonClick(ByVal sender As System.Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        SubDeletePlaylist(e.Node.Text, CType(e.Node, Welmero.Components.tbTreeNode))
    End Sub

    ''' <summary>
    ''' Cancelling the edit keeps the old node text when another playlist already has the new name.
    ''' </summary>
    Public Sub SubNode_TreeNodeTextValidating(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeNodeCancelEventArgs)
        Dim existingPlaylist As SharePodLib.Parsers.iTunesDB.Playlist
        Dim renamedPlaylist As SharePodLib.Parsers.iTunesDB.Playlist

        existingPlaylist = mIPod.Playlists.GetPlaylistByName(e.NewText)
        If existingPlaylist IsNot Nothing Then
            mApplication.ShowMessage(String.Format(Language.GetString("RS_PlaylistNameExists"), e.NewText))
            e.Cancel = True
            Return
        End If

        renamedPlaylist = mIPod.Playlists.GetPlaylistByName(e.OldText)
        renamedPlaylist.Name = e.NewText
        ' A playlist already queued as added or modified is renamed in place and not queued a
        ' second time.
        If mIPod.AddPlaylists.Contains(renamedPlaylist) OrElse mIPod.ModPlaylists.Contains(renamedPlaylist) Then
            Return
        End If
        mIPod.ModPlaylists.Add(renamedPlaylist)
    End Sub

    Private Sub tsmiSync_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSync_Click()
    End Sub

    Private Sub tsmiCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        StartCheckFilesExist()
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteSelectedTracks()
    End Sub

    Private Sub tsmiRemoveFromPlaylist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRemoveFromPlaylist.Click
        SubRemoveTracks()
    End Sub

    Private Sub ctxtmenuDetailRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

    Private Sub tsmiSelectInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSelectInv.Click
        InvertSelection()
    End Sub

    Private Sub tsmiSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectAllRows()
    End Sub

    Private Sub tsmiUnseletAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectNone()
    End Sub

    Private Sub ctxtmenuRemPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SubDeletePlaylist(Me.tvwDevice.SelectedNode.Text, Me.tvwDevice.SelectedNode)
    End Sub

    Private Sub tsmiCorrectionMusicLRC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCorrectionMusicLRC.Click
        Dim selTrack As Track
        Dim tracklist As List(Of Track)

        tracklist = New List(Of Track)

        For Each row As DataGridViewRow In Me.dgvDetail.SelectedRows

            selTrack = CType(row.Tag, Track)

            ' The device copy is checked only when the track reports lyrics. Otherwise, or when
            ' that copy is absent, the FILE_FOLDER-prefixed path is tried.
            If selTrack.HasLyrics AndAlso mDevice.Exists(mIPod.MobileAfcHandle, selTrack.VirtualLyricsLocation) Then
                tracklist.Add(selTrack)
            ElseIf mDevice.Exists(FILE_FOLDER & selTrack.VirtualLyricsLocation) Then
                tracklist.Add(selTrack)
            End If

            ' DoEvents on each row keeps the window responsive while many selected rows are
            ' checked.
            Application.DoEvents()
        Next

        ' Only tracks with a lyrics file found in either place are passed on. An empty selection
        ' passes an empty list.
        DisplayIPodContent(tracklist)
    End Sub

    Private Sub mnuMusic_RightClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' The menu appears only for nodes whose Name begins with VirtualDirectoryPrefix, at
            ' the click point relative to the tree.
            If Me.tvwDevice.SelectedNode.Name.StartsWith(VirtualDirectoryPrefix) Then
                Me.mnuMusic.Show(Me.tvwDevice, e.Location)
            End If
        End If
    End Sub

End Class
End Namespace
