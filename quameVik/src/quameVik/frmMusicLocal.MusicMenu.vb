' Builds and handles the right-click menu of the music grid dgvMusic. InitMusicMenu creates the
' menu and its items and wires their handlers, and cmsMusic_Opening rebuilds the visible item list
' on every opening, adding a device entry when a device is connected. Most click handlers read the
' "musicPath" cell of the grid's current or selected rows to play, open, edit, cut a ringtone from
' or delete tracks. DeleteMusic asks for confirmation, updates the music database, optionally
' removes the files from disk and then refreshes the rows, player, status and counts.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik

Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set only in InitMusicMenu; cmsMusic_Opening reads its ConnectedDevices, so InitMusicMenu has
    ''' to run before the menu is first opened.
    ''' </summary>
    Private mDeviceManager As IMobileDeviceManager

    '音乐右键菜单
    Private cmsMusic As tbContextMenuStrip

    ''' <summary>
    ''' Creates fresh menu and item objects on each call. The final item list is not fixed here but
    ''' rebuilt in cmsMusic_Opening.
    ''' </summary>
    Protected Overridable Sub InitMusicMenu()

        '音乐右键菜单
        mDeviceManager = MobileDeviceManager.Instance()
        cmsMusic = New tbContextMenuStrip
        RemoveHandler cmsMusic.Opening, AddressOf Me.cmsMusic_Opening
        AddHandler cmsMusic.Opening, AddressOf Me.cmsMusic_Opening

        tsmiPlay = New ToolStripMenuItem
        RemoveHandler tsmiPlay.Click, AddressOf Me.tsmiPlay_Click
        AddHandler tsmiPlay.Click, AddressOf Me.tsmiPlay_Click

        tsmiRingstoneMaker = New ToolStripMenuItem
        RemoveHandler tsmiRingstoneMaker.Click, AddressOf Me.tsmiRingstoneMaker_Click
        AddHandler tsmiRingstoneMaker.Click, AddressOf Me.tsmiRingstoneMaker_Click

        tsmiDelete = New ToolStripMenuItem
        RemoveHandler tsmiDelete.Click, AddressOf Me.tsmiDelete_Click
        AddHandler tsmiDelete.Click, AddressOf Me.tsmiDelete_Click

        tsmiOpenExplorer = New ToolStripMenuItem
        RemoveHandler tsmiOpenExplorer.Click, AddressOf Me.tsmiOpenExplorer_Click
        AddHandler tsmiOpenExplorer.Click, AddressOf Me.tsmiOpenExplorer_Click

        tsmiEdit = New ToolStripMenuItem
        RemoveHandler tsmiEdit.Click, AddressOf Me.tsmiEdit_Click
        AddHandler tsmiEdit.Click, AddressOf Me.tsmiEdit_Click

        tss1 = New ToolStripSeparator
        tss2 = New ToolStripSeparator
        tss3 = New ToolStripSeparator
        tss4 = New ToolStripSeparator

        ' Only the explorer item is placed now; the first opening replaces this list.
        cmsMusic.Items.AddRange(New ToolStripItem() {Me.tsmiOpenExplorer})
    End Sub

    Private Sub cmsMusic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim tsmiDevice As ToolStripMenuItem

        ' With no selected row the opening is cancelled, so no menu appears, but the rebuild below
        ' still runs.
        If dgvMusic.SelectedRows Is Nothing OrElse dgvMusic.SelectedRows.Count = 0 Then
            e.Cancel = True
        End If

        ' SuspendLayout and ResumeLayout wrap the Clear and AddRange calls so the layout is
        ' recalculated once.
        cmsMusic.SuspendLayout()
        ' Clearing first keeps the device item, which is newly created on each opening, from
        ' accumulating across openings.
        cmsMusic.Items.Clear()
        cmsMusic.Items.AddRange(New ToolStripItem() {Me.tsmiOpenExplorer, Me.tss1, Me.tsmiDelete, Me.tsmiEdit, Me.tss2, Me.tsmiPlay, Me.tsmiRingstoneMaker})
        ' The device entry needs both at least one connected device in the manager and a device on
        ' this form.
        If mDeviceManager.ConnectedDevices.Count > 0 AndAlso mDevice IsNot Nothing Then
            cmsMusic.Items.AddRange(New ToolStripItem() {Me.tss3})

            ' DirectCast requires Me.Device to be an iPhoneDevice, otherwise an
            ' InvalidCastException is thrown here; the item's Tag carries mDevice for the sync
            ' handler.
            tsmiDevice = New ToolStripMenuItem(Language.GetString("LangShPlGB2312X_0") & "" & DirectCast(Me.Device, iPhoneDevice).DeviceName, GetIcon(Me.Device), AddressOf Me.tsmiSyncToDevice_Click)
            tsmiDevice.Tag = Me.mDevice
            tsmiDevice.Enabled = Me.CheckIsSupportRingtone(Me.mDevice.ProductType)
            cmsMusic.Items.AddRange(New ToolStripItem() {tsmiDevice})
        End If
        cmsMusic.ResumeLayout()
    End Sub

    Private Sub tsmiSyncToDevice_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Any exception from the sync is caught here and passed to ClearErrorState, so it never reaches the
        ' menu click.
        Try
            SyncToDevice()
        Catch ex As Exception
            ClearErrorState()
        End Try
    End Sub

    Private Sub tsmiPlay_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Plays the current row, not the whole selection; with no current row nothing happens.
        If Me.dgvMusic.CurrentRow IsNot Nothing Then
            Me.ActivateRow(Me.dgvMusic.CurrentRow.Index, True)
        End If
    End Sub

    Private Sub tsmiRingstoneMaker_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.ShowRingtoneMaker()
    End Sub

    Private Sub ShowRingtoneMaker()
        Dim frmRing As Welmero.AppUnion.RingMakerForm
        Dim colPath As String

        ' The path stays empty when no row is selected, and the ringtone maker is then opened with
        ' an empty path; when rows are selected, the path comes from the current row.
        colPath = ""
        If Me.dgvMusic.SelectedRows IsNot Nothing AndAlso Me.dgvMusic.SelectedRows.Count > 0 Then
            colPath = CStrEx(dgvMusic.CurrentRow.Cells("musicPath").Value)
        End If

        ' An empty path skips this check. The .flac extension, in any case, is
        ' rejected. For example, "a.flac" is reported as "FLAC".
        If colPath.Length > 0 AndAlso colPath.ToLower.EndsWith(".flac") Then
            tbMessageBox.Show(Me.mApplication, String.Format(Language.GetString("LangShPlGB2312X_0"), IO.Path.GetExtension(colPath).TrimStart("."c).ToUpper()), Language.GetString("LangShPlGB2312X_0"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' The dialog is modal and owned by mApplication, so this method returns only after it
        ' closes.
        frmRing = New Welmero.AppUnion.RingMakerForm(Me.mApplication, Me.mDevice)
        frmRing.LoadFile(colPath)
        frmRing.StartPosition = FormStartPosition.CenterParent
        frmRing.ShowDialog(mApplication)
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        DeleteMusic()
    End Sub

    Private Sub tsmiOpenExplorer_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim strPath As String

        ' Only the current row's path is opened, even when several rows are selected.
        If Me.dgvMusic.CurrentRow Is Nothing Then Exit Sub

        strPath = CStr(dgvMusic.CurrentRow.Cells("musicPath").Value)
        Welmero.CoreFoundation.Common.OpenExplorer(strPath)
    End Sub

    Private Sub tsmiEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        CallEditMusicInfo(Me)
    End Sub

    Private Sub OnDeleteMusic(ByVal sender As Object, ByVal e As EventArgs)
        CallDeleteMusic(Me)
    End Sub

    ''' <summary>
    ''' Works on every selected row; without a selection it shows a message and returns before
    ''' anything changes.
    ''' </summary>
    Protected Overridable Sub DeleteMusic()
        Dim colPath As String
        Dim colData As List(Of String)
        Dim reload As Boolean

        If Me.dgvMusic.SelectedRows IsNot Nothing AndAlso Me.dgvMusic.SelectedRows.Count > 0 Then
            reload = False
            colPath = ""
            ' One selected row shows its title; several rows show the first row's path and the
            ' count, for example 3 with three rows, and the Name "bte" adds a further resource
            ' string.
            If Me.dgvMusic.SelectedRows.Count = 1 Then
                colPath = String.Format(Language.GetString("LangShPlGB2312X_7"), Me.dgvMusic.SelectedRows(0).Cells("musicTitle").Value)
            ElseIf Me.Name = "bte" Then
                colPath = String.Format(Language.GetString("WaringFirstMusic"), Me.dgvMusic.SelectedRows(0).Cells("musicPath").Value, Me.dgvMusic.SelectedRows.Count, Language.GetString("LangShPlGB2312X_4"))
            Else
                colPath = String.Format(Language.GetString("WaringMusic"), Me.dgvMusic.SelectedRows(0).Cells("musicPath").Value, Me.dgvMusic.SelectedRows.Count)
            End If
        Else
            tbMessageBox.Show(String.Format(Language.GetString("ErrorNoSelectSomeMusicOrRingtoneToDelete"), Language.GetString("LangShPlGB2312X_1")), Language.GetString("LangShPlGB2312X_2"), MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If

        ' reload starts False, and files on disk are deleted below only if it is True after this
        ' call. Anything but OK refreshes the delete button and leaves everything unchanged.
        If tbMessageBox.Show(Me.mApplication, colPath, Language.GetString("LangShPlGB2312X_6"), MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Language.GetString("ConfirmDeleteExcludeFlash"), reload, True) <> DialogResult.OK Then
            UpdateDeleteButton()
            Return
        End If

        ' Paired with SetDeleteBusy(False) at the end of the delete.
        SetDeleteBusy(True)

        colData = New List(Of String)
        ' All selected paths are gathered before any row is removed, because DelMusic changes the
        ' grid's rows.
        For Each row As DataGridViewRow In dgvMusic.SelectedRows
            colData.Add(CStrEx(row.Cells("musicPath").Value))
        Next
        Me.SetLoadingText(Language.GetString("LangShPlGB2312X_10"))

        ' The database is updated before the files and rows are touched.
        mMusicDB.Update_MusicInfo_MusicBaseInfo_DelFile(colData)

        ' Empty paths and missing files are skipped, and a failure on one file is ignored so the
        ' loop goes on to the next.
        If reload Then
            For Each sString As String In colData
                If sString.Length > 0 Then
                    Try
                        If IO.File.Exists(sString) Then
                            IO.File.Delete(sString)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If

        Me.DelMusic(colData, True)

        ' Once the grid is empty the player no longer keeps a current track.
        If Me.dgvMusic.RowCount <= 0 Then
            mPlayer.CurrentMp3Info = Nothing
        End If

        Me.SetStatusText(Language.GetString("LangShPlGB2312X_11"))
        If Me.dgvMusic.RowCount = 0 Then
            SetPnlStatus(False)
            If mFrmMusic IsNot Nothing Then
                mFrmMusic.SetAlbum(Nothing)
            End If
        End If

        ' The busy state is cleared before the count and button updates, which then reflect the
        ' grid after deletion.
        SetDeleteBusy(False)
        UpdateMusicCount()
        UpdateDeleteButton()
    End Sub

    Private Sub OnRefreshMusic(ByVal sender As Object, ByVal e As EventArgs)
        ' Refreshes the library from the MusicManage singleton.
        RefreshLibrary(Welmero.CoreFoundation.MusicManage.Instance())
    End Sub

    '开始载入
    Private Sub StartLoad()
        ' A non-empty form Name reloads all music; an empty Name reloads ringtones with False.
        If Me.Name <> "" Then
            ReloadAllMusic()
        Else
            ReloadAllRingtone(False)
        End If
    End Sub

End Class

End Namespace
