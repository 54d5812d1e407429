' Drives the music form's player toolbar buttons and the right-click menu of its track grid. Each
' player button goes to the iTunes plugin or the radio plugin, depending on the toolbar control's
' current play source. InitMusicMenu must run first: it fetches the device manager and creates the
' menu items. The menu's Opening handler then refills the strip each time it opens, adding one
' sync entry per connected device. The menu actions read the FilePath cell of the grid's current
' or selected rows. Deleting either calls DeleteFromDisk_EX, or logs the paths out of the library
' and hands them to mMusicDelHandler.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Common
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.Setting

Namespace Welmero.AppUnion

    Partial Public Class BaseMusicForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Invoked last by DeleteFromPlayList_EX with this form and the collected file paths; when
        ''' it is Nothing, the paths are only logged.
        ''' </summary>
        Private mMusicDelHandler As MuiscDelHandler
        ''' <summary>
        ''' Track grid whose selected rows and current row supply the FilePath and IsMonitorFile
        ''' cells the menu actions read; an empty selection cancels the menu.
        ''' </summary>
        Friend tbPanel1 As tbDataGridView
        ''' <summary>
        ''' Set from the application's services in InitMusicMenu; the Opening handler and mi_Click
        ''' enumerate its ConnectedDevices, so it must be set before the menu first opens.
        ''' </summary>
        Private mMobileManager As Device.IMobileDeviceManager
        Private mITunesPlayer As Components.IPluginPlayer
        Private mRadioPlayer As Components.IPluginRadio
        ''' <summary>
        ''' Created in InitMusicMenu but filled only in mRingMenuStrip_Opening, which rebuilds its
        ''' items on every opening.
        ''' </summary>
        Private mRingMenuStrip As ContextMenuStrip
        Private tsmiRing As ToolStripMenuItem
        Private tsmiAddToType As ToolStripMenuItem
        Private tssp1 As ToolStripSeparator
        Private tssp2 As ToolStripSeparator
        ''' <summary>
        ''' tssp3 is appended only when at least one device is connected, to separate the fixed
        ''' items from the per-device sync entries.
        ''' </summary>
        Private tssp3 As ToolStripSeparator

        Private Sub mPlayerControl_Click(ByVal sender As Object, ByVal e As tbPlayerControl.ButtonClickEventArgs)
            Dim playerControl As tbPlayerControl = CType(CType(mApplication.GetToolBar(""), Control).Controls(""), tbPlayerControl)

            ' Each button goes to the iTunes plugin when PlaySource is iTunes and to the radio
            ' plugin otherwise.
            Select Case e.ButtonType
                Case tbPlayerControl.ButtonTypes.Prev
                    If playerControl.PlaySource = PlaySource.iTunes Then
                        mITunesPlayer.Previous()
                    Else
                        mRadioPlayer.Prev()
                    End If
                Case tbPlayerControl.ButtonTypes.Play
                    If playerControl.PlaySource = PlaySource.iTunes Then
                        mITunesPlayer.Play()
                        ' If iTunes is not in the playing state right after Play, the click is
                        ' marked with CancelPlayPauseClick; radio Play never sets it.
                        If mITunesPlayer.PlayState <> WMPPlayState.wmppsPlaying Then
                            e.CancelPlayPauseClick = True
                        End If
                    Else
                        mRadioPlayer.Play()
                    End If
                Case tbPlayerControl.ButtonTypes.Pause
                    If playerControl.PlaySource = PlaySource.iTunes Then
                        mITunesPlayer.Pause()
                    Else
                        mRadioPlayer.Pause()
                        ' Radio Pause always sets CancelPlayPauseClick, while iTunes Pause never
                        ' does.
                        e.CancelPlayPauseClick = True
                    End If
                Case tbPlayerControl.ButtonTypes.Next
                    If playerControl.PlaySource = PlaySource.iTunes Then
                        mITunesPlayer.Next()
                    Else
                        mRadioPlayer.Next()
                    End If
            End Select
        End Sub

        Protected Overridable Sub InitMusicMenu()
            ' The result is cast directly, and the Opening handler later dereferences
            ' mMobileManager, so the service has to be registered before this runs.
            mMobileManager = CType(mApplication.GetService(GetType(Device.IMobileDeviceManager)), Device.IMobileDeviceManager)
            mRingMenuStrip = New ContextMenuStrip
            RemoveHandler mRingMenuStrip.Opening, AddressOf mRingMenuStrip_Opening
            AddHandler mRingMenuStrip.Opening, AddressOf mRingMenuStrip_Opening

            tsmiRing = New ToolStripMenuItem
            RemoveHandler tsmiRing.Click, AddressOf tsmiRing_Click
            AddHandler tsmiRing.Click, AddressOf tsmiRing_Click

            tsmiRingstoneMaker = New ToolStripMenuItem()
            RemoveHandler tsmiRingstoneMaker.Click, AddressOf tsmiRingstoneMaker_Click
            AddHandler tsmiRingstoneMaker.Click, AddressOf tsmiRingstoneMaker_Click

            tsmiAddToType = New ToolStripMenuItem
            RemoveHandler tsmiAddToType.Click, AddressOf tsmiAddToType_Click
            AddHandler tsmiAddToType.Click, AddressOf tsmiAddToType_Click

            tsmiDeleteFromDisk = New ToolStripMenuItem
            RemoveHandler tsmiDeleteFromDisk.Click, AddressOf tsmiDeleteFromDisk_Click
            AddHandler tsmiDeleteFromDisk.Click, AddressOf tsmiDeleteFromDisk_Click

            ' Separators and items are only created here; the Opening handler decides their order
            ' and whether they appear.
            tssp1 = New ToolStripSeparator
            tssp2 = New ToolStripSeparator
            tssp3 = New ToolStripSeparator
            tss4 = New ToolStripSeparator
        End Sub

        Private Sub mRingMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            ' An empty selection cancels the menu, but the items below are still rebuilt.
            If Me.tbPanel1.SelectedRows Is Nothing OrElse Me.tbPanel1.SelectedRows.Count = 0 Then
                e.Cancel = True
            End If

            mRingMenuStrip.SuspendLayout()

            ' Clearing first keeps device entries from a previous opening from piling up alongside
            ' this pass's entries.
            mRingMenuStrip.Items.Clear()

            mRingMenuStrip.Items.AddRange(New ToolStripItem() {tsmiAddToType, tssp1, tsmiRingstoneMaker, tss4, tsmiRing, tssp2, tsmiDeleteFromDisk})

            ' With no device connected, the menu ends at tsmiDeleteFromDisk.
            If mMobileManager.ConnectedDevices.Count <= 0 Then
                mRingMenuStrip.ResumeLayout()
                Return
            End If

            mRingMenuStrip.Items.AddRange(New ToolStripItem() {tssp3})

            Dim mi As ToolStripMenuItem
            ' Each device gets an entry tagged with the device; it is shown but disabled when
            ' CheckIsSupportRingtone rejects its ProductType.
            For Each tempDevice As iPhoneDevice In mMobileManager.ConnectedDevices
                mi = New ToolStripMenuItem(String.Concat(Language.GetString("LSTR_SYNCTO"), "   ", tempDevice.DeviceName), GetDeviceIcon(tempDevice), AddressOf mi_Click)
                mi.Tag = tempDevice
                mi.Enabled = CheckIsSupportRingtone(tempDevice.ProductType)

                mRingMenuStrip.Items.AddRange(New ToolStripItem() {mi})
            Next

            mRingMenuStrip.ResumeLayout()
        End Sub

        Private Sub mi_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Any exception, including a failed cast of the Tag, is caught and dropped, so an
            ' exception on one device in the "all" loop ends the remaining syncs without a
            ' message.
            Try
                ' A Tag whose text is "all" syncs every connected device that passes
                ' CheckIsSupportRingtone; the entries built in the Opening handler carry a device
                ' instead and take the single-device path.
                If sender.Tag IsNot Nothing AndAlso sender.Tag.ToString() = "all" Then
                    For Each device As iPhoneDevice In mMobileManager.ConnectedDevices
                        If Not CheckIsSupportRingtone(device.ProductType) Then
                            Continue For
                        End If

                        SyncToDevice(device)
                    Next
                    Return
                End If

                Dim selectedDevice As iPhoneDevice = CType(sender.Tag, iPhoneDevice)
                SyncToDevice(selectedDevice)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub tsmiRing_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Me.tbPanel1.CurrentRow IsNot Nothing Then
                ' Uses the current row only, even when several rows are selected; nothing happens
                ' without a current row.
                SetDeviceToRing(Me.tbPanel1.CurrentRow.Index, True)
            End If
        End Sub

        Private Sub tsmiRingstoneMaker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            OpenRingstoneMaker()
        End Sub

        Private Sub OpenRingstoneMaker()
            Dim filePath As String
            Dim rm As RingMakerForm
            rm = New RingMakerForm(mApplication)
            filePath = ""
            ' The path comes from the current row, but only when a row is selected; CStr of an
            ' empty cell gives Nothing, which Len counts as length 0.
            If Me.tbPanel1.SelectedRows IsNot Nothing AndAlso Me.tbPanel1.SelectedRows.Count > 0 Then
                filePath = CStr(Me.tbPanel1.CurrentRow.Cells("FilePath").Value)
            End If

            ' No path opens the maker empty. A non-mp3 path, checked case-insensitively, shows a
            ' message with the bare upper-case extension ("tone.wav" gives "WAV") and no maker. An
            ' mp3 path is preloaded and centred.
            If Len(filePath) = 0 Then
                rm.ShowDialog(mApplication)
            ElseIf Not filePath.ToLower.EndsWith(".mp3") Then
                MessageBox.Show(String.Format(Language.GetString("LSTR_56"), Path.GetExtension(filePath).TrimStart(New Char() {"."c}).ToUpper()), Language.GetString("LSTR_COMFIRM"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                rm.FilePath = filePath
                rm.StartPosition = FormStartPosition.CenterParent
                rm.ShowDialog(mApplication)
            End If
            ' Dispose runs on every branch, including the one where the dialog was never shown.
            rm.Dispose()
        End Sub

        Private Sub tsmiAddToType_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim filePath As String
            If Me.tbPanel1.CurrentRow Is Nothing Then
                Return
            End If

            ' The current row's FilePath goes straight to Common.OpenExplorer.
            filePath = CStr(Me.tbPanel1.CurrentRow.Cells("FilePath").Value)
            Common.OpenExplorer(filePath)
        End Sub

        Private Sub tsmiDeleteFromDisk_Click(ByVal sender As Object, ByVal e As EventArgs)
            OnDelete()
        End Sub

        Protected Overridable Sub OnDelete()
            ' A missing or empty selection returns before any prompt is shown.
            If Me.tbPanel1.SelectedRows Is Nothing Then
                Return
            End If

            If Me.tbPanel1.SelectedRows.Count <= 0 Then Return

            Dim ChkShowAgain = False
            If quameVik.tbMessageBox.Show(mApplication, Language.GetString("LSTR_REMOVEFROMYYY"), Language.GetString("LSTR_COMFIRM"), MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Language.GetString("IDS_SHOW_WARNING"), ChkShowAgain, True) <> DialogResult.OK Then
                Return
            End If

            ' ChkShowAgain as it stands after the dialog picks the branch: True calls
            ' DeleteFromDisk_EX, False calls DeleteFromPlayList_EX.
            If ChkShowAgain Then
                DeleteFromDisk_EX()
            Else
                DeleteFromPlayList_EX()
            End If
        End Sub

        Protected Overridable Sub DeleteFromPlayList_EX()
            Dim total As Integer
            Dim count As Integer
            Dim mr As MuiscDelHandler
            Dim media As List(Of String) = New List(Of String)
            Dim k As Integer = 0

            ' Every selected row's path is collected, even an empty one, while k counts only rows
            ' whose IsMonitorFile cell is True.
            For Each row As DataGridViewRow In Me.tbPanel1.SelectedRows
                media.Add(CStr(row.Cells("FilePath").Value))
                If Not CBool(row.Cells("IsMonitorFile").Value) Then
                    Continue For
                End If
                k = k + 1
            Next

            ' The selected list's count drops by the number of checked rows, so a count of "10"
            ' with 3 checked rows becomes 7.
            mApplication.MainTreeView.SetcategoryMesicCount(CInt(Val(mApplication.SelectedNode.NodeCountNumber & "")) - k)

            total = 0
            count = media.Count
            ' total advances before the empty-path check, so the status shows real positions: with
            ' three paths where the second is empty, it reads 1/3 then 3/3.
            For Each s As String In media
                total = total + 1
                If s.Length <= 0 Then Continue For
                Me.mMusicDB.LogTrace(PlaylistState.tTrace_Delete_Library, s)
                mApplication.StatusLabel.Text = String.Concat(Language.GetString("LSTR_50_1"), String.Format("{0}/{1}", total, count))
                ' DoEvents lets the status label repaint during the loop, which also lets other
                ' queued UI events run before the delegate is called.
                Application.DoEvents()
            Next

            ' The delegate receives the full list, including empty paths that were not logged.
            mr = Me.mMusicDelHandler
            If mr Is Nothing Then Return
            mr.Invoke(Me, media)
        End Sub

    End Class
End Namespace
