' Handles the device-sync side of iPodManage: it clears blocking processes, drops missing tracks,
' runs a sync and reports copy progress. SyncPhysicalDevice is the driver. On devices with
' VersionNumber 500 or higher it calls StopIPodService, then opens an ATHost sync session, saves
' the database, uploads plists and closes the session; older devices only re-parse the database.
' The transfer callbacks share curPos, maxPos, IsTrans and ErrType with the copy calls. Setting
' IsTrans to True cancels the running transfer at its next progress event.
Imports System.IO
Imports Welmero.Device
Imports Welmero.Components

Namespace Welmero.AppUnion
    Partial Public Class iPodManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Cancel request; each progress callback copies it into e.Cancel.
        ''' </summary>
        Dim IsTrans As Boolean
        ''' <summary>
        ''' Last error type reported by a transfer callback; also passed by reference into
        ''' CopyToPhoneByAFC.
        ''' </summary>
        Dim ErrType As Welmero.Device.ErrorType
        Dim IsError As Boolean
        ''' <summary>
        ''' Total bytes expected for the progress bar; curPos adds each callback's LastTransSize
        ''' toward it.
        ''' </summary>
        Dim maxPos As Long
        Dim curPos As Long
        Dim objSyncSign As tbTreeNode
        Private _isSyncFinished As Boolean
        ''' <summary>
        ''' Track being copied; its title labels audio progress and its DBId and MediaType go into
        ''' ATHost progress messages.
        ''' </summary>
        Private _transTrack As SharePodLib.Parsers.iTunesDB.Track
        Private CurTrackSpeed As Double
        ''' <summary>
        ''' Last progress step sent to ATHost, in tenths of the file (0–10), so repeated values are
        ''' not resent.
        ''' </summary>
        Private _lastpos As Integer

        ''' <summary>
        ''' Returns True when matching processes were killed or there were none to kill, and False
        ''' when the user declines the prompt.
        ''' </summary>
        Private Function StopIPodService() As Boolean
            Dim ret As Boolean = False
            Dim lstID As New List(Of UInt32)
            Dim dictProcessNames As New Dictionary(Of Long, String)
            For Each p As Process In Process.GetProcesses
                If String.Compare(p.ProcessName, "", True) = 0 Then
                    lstID.Add(CUInt(p.Id))
                End If
                ' Maps every running process ID to its name so the matched IDs can be named in the
                ' prompt below.
                dictProcessNames.Add(p.Id, p.ProcessName)
            Next
            Dim product_names As String = String.Empty
            Dim lstKillID As New List(Of UInt32)
            Dim pid As Long
            Dim name As String
            For Each id As UInt32 In lstID
                pid = id
                If dictProcessNames.ContainsKey(pid) Then
                    name = dictProcessNames(pid)
                    ' The current process is never listed or killed; a matched ID missing from the
                    ' map is killed without being named.
                    If name IsNot Nothing AndAlso name <> Process.GetCurrentProcess.ProcessName Then
                        ' Substring check keeps a name from being repeated when several processes
                        ' share it.
                        If Not product_names.Contains(name) Then
                            product_names = product_names & name & ","
                        End If
                        lstKillID.Add(CUInt(pid))
                    End If
                Else
                    lstKillID.Add(id)
                End If
            Next
            product_names = product_names.TrimEnd(","c)
            ' With no names to show, the processes are killed without asking; kill failures, such
            ' as a process that already exited, are ignored.
            If product_names.Count <= 0 Then
                For Each id As UInt32 In lstKillID
                    Try
                        Diagnostics.Process.GetProcessById(id).Kill()
                    Catch

                    End Try
                Next
                ret = True
            Else
                Dim msg As String = String.Format(Language.GetString("iPod_ClosePhone_xxxx"), product_names)
                If MessageBox.Show(msg, Language.GetString("DeviceLockForm_Prompt_Title"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    For Each id As UInt32 In lstKillID
                        Try
                            Diagnostics.Process.GetProcessById(id).Kill()
                        Catch

                        End Try
                    Next
                    ' Short pause after killing, before the caller starts the sync.
                    CoreFoundation.Utility.WaitSeconds(0.2)
                    lstID.Clear()
                    ret = True
                Else
                    ret = False
                End If
            End If
            dictProcessNames.Clear()
            Return ret
        End Function

        ''' <summary>
        ''' Finds tracks whose IsExist is False and, after an OK/Cancel prompt, removes them.
        ''' Returns True only when they were removed; an empty list, Cancel or any exception returns
        ''' False.
        ''' </summary>
        Private Function LoadTrack() As Boolean
            Try
                Dim lst As New List(Of SharePodLib.Parsers.iTunesDB.Track)
                For Each item As SharePodLib.Parsers.iTunesDB.Track In mIPod.Tracks
                    If Not item.IsExist Then
                        lst.Add(item)
                    End If
                Next
                If lst.Count > 0 AndAlso MessageBox.Show(String.Format(Language.GetString("iPod_MustDeleteTracks_xxxx"), CalculateTitle(lst)), Language.GetString("iPodDeleteTrackform_Form_Text"), _
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.OK Then

                    For Each oTrack As SharePodLib.Parsers.iTunesDB.Track In lst
                        If mIPod.Tracks.Contains(oTrack) Then
                            mIPod.Tracks.Remove(oTrack)
                        End If
                        ' Audio and movie tracks are also removed from the master playlist, and
                        ' ringtones from the ringtone list, both keyed by the file's name.
                        Select Case oTrack.MediaType
                            Case SharePodLib.Parsers.iTunesDB.MediaKinds.Audio, SharePodLib.Parsers.iTunesDB.MediaKinds.Movie
                                mIPod.Playlists.MasterPlaylist.Remove(IO.Path.GetFileName(oTrack.FilePath))
                            Case SharePodLib.Parsers.iTunesDB.MediaKinds.Ringtone
                                mIPod.Ringtones.Remove(IO.Path.GetFileName(oTrack.FilePath))
                        End Select
                    Next
                    Return True
                End If
            Catch
            End Try
            Return False

        End Function

        ''' <summary>
        ''' Returns whether SyncApplicationsIfNecessary reported that saving is needed. The value of
        ''' PrepareSync only decides whether ShowSyncResult runs at the end.
        ''' </summary>
        Private Function SyncPhysicalDevice() As Boolean
            Dim needsave As Boolean
            Dim ret As Boolean
            Dim connected As Boolean = True
            needsave = False
            If Not CheckBeforeSync() Then
                Return needsave
            End If
            ret = PrepareSync()
            IsError = True
            If mDevice.VersionNumber >= 500 Then
                ' Returning here, or at the Prepaired check below, skips the ChangePart(True) and
                ' InSync reset at the end.
                If Not StopIPodService() Then
                    Return needsave
                End If
                ' Marks the tree node as syncing and disables parts of the UI until the end of the
                ' method.
                objSyncSign.InSync = True
                _isSyncFinished = True
                ShowOperateProgress("", 0, 0, ProgressAction.SyncPrepair)
                ChangePart(False)
                CoreFoundation.Common.Log("")
                If mDevice.ATHostSendSyncRequest() Then
                    ShowOperateProgress("", 0, 0, ProgressAction.Prepair)
                    CoreFoundation.Common.Log("Prepair Save And Parse iTunesdb's Mhsd Data")
                    ' Changes must be saved before the copy, since the uploaded plists come from
                    ' mIPod.DicUploadPlists.
                    mIPod.SaveChanges()
                    CoreFoundation.Common.Log("Begin Copy Files")
                    mDevice.CheckFolder(mDevice.iPath.iTunesControlSyncMediaFolder, mIPod.MobileAfcHandle)
                    mDevice.CheckFolder(mDevice.iPath.iTunesControlRingtonesSyncFolder, mIPod.MobileAfcHandle)
                    For Each item As KeyValuePair(Of String, String) In mIPod.DicUploadPlists
                        Dim lst As List(Of String) = Nothing
                        mDevice.CopyToPhoneByAFC(item.Value, item.Key, Nothing, lst, IsTrans, ErrType)
                    Next
                    CoreFoundation.Common.Log("")
                    ' The flag tells the device whether any tracks were added in this sync.
                    mDevice.ATHostSendSyncFinished(mIPod.AddTracks.Count > 0)
                    CoreFoundation.Common.Log("")
                Else
                    MessageBox.Show(Language.GetString("iPod_ConnectDeviceError"), Language.GetString("DeviceNotFoundForm_Content_Title"), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Skips the whole post-sync block below, but still restores the UI.
                    connected = False
                End If
            Else
                objSyncSign.InSync = True
                _isSyncFinished = True
                ShowOperateProgress("", 0, 0, ProgressAction.Prepair)
                ChangePart(False)
                mIPod.ParseiTunesDb()
            End If

            If connected Then
                If Not mDevice.Prepaired() Then
                    Return needsave
                End If
                If IsNothing(mIPod) Then
                    MessageBox.Show(Language.GetString("iPod_TempIsNull"), Language.GetString("Error"), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mIPod.MoveiTunesToMobileSuc = False Then
                    MessageBox.Show(Language.GetString("iPod_MoveiTunesToMobile"), Language.GetString("iPod_MoveiTunesToMobileTitile"), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteErrorFile("Move iTunes to Mobile Faield")
                ElseIf Not mIPod.IsConnected Then
                    Dim dlg As New MessageNetworkUnavailableForm(mApplication)
                    dlg.ShowDialog()
                Else
                    ' After a save, SyncInfo2 is deleted, over FTP or through the AFC handle
                    ' depending on how the device is reached.
                    needsave = SyncApplicationsIfNecessary()
                    If needsave Then
                        If mDevice.FtpType Then
                            mDevice.DeleteFile("")
                        Else
                            mDevice.DeleteFile(mIPod.MobileAfcHandle, "/iTunes_Control/iTunes/SyncInfo2")
                        End If
                    End If
                End If
            End If

            ChangePart(True)
            objSyncSign.InSync = False
            _isSyncFinished = False
            If ret Then
                ShowSyncResult(True)
            End If
            Return needsave
        End Function

        ''' <summary>
        ''' Progress callback for copying to the phone. On devices with version 500 or higher it
        ''' also sends ATHost per-file progress in tenths. Example: TransSize 3,500 of FileSize
        ''' 10,000 gives floor(3.5) = 3, so 0.3 is sent once, if _lastpos was not already 3.
        ''' </summary>
        Private Sub DataTransferCopyToPhone_FileTransferCompleted(ByVal e As Welmero.Device.DataTransferEventArgs)
            Dim intPercent As Integer
            curPos += e.LastTransSize
            ' Audio tracks show their title; any other file, or no current track, shows the PC
            ' file name.
            If _transTrack Is Nothing OrElse _transTrack.MediaType <> SharePodLib.Parsers.iTunesDB.MediaKinds.Audio Then
                ShowOperateProgress(Path.GetFileName(e.FileOnPC), curPos, maxPos, ProgressAction.Transfer)
            Else
                ShowOperateProgress(_transTrack.Title, curPos, maxPos, ProgressAction.Transfer)
            End If
            e.Cancel = IsTrans
            ErrType = e.ErrorType
            ' Lets the UI repaint and handle clicks, such as a cancel that sets IsTrans, during
            ' the blocking copy.
            Application.DoEvents()
            If mDevice.VersionNumber < 500 Then
                Exit Sub
            End If
            intPercent = 0
            ' A zero FileSize keeps the step at 0, avoiding a division by zero.
            If e.FileSize > 0 Then
                intPercent = CInt(Math.Floor(e.TransSize * 10 / e.FileSize))
            End If
            If intPercent = _lastpos Then
                Exit Sub
            End If
            _lastpos = intPercent
            If _transTrack IsNot Nothing Then mDevice.ATHostConnectionSendFileProgress(_transTrack.DBId.ToString, _transTrack.MediaType, _lastpos / 10, CurTrackSpeed)
        End Sub

        ''' <summary>
        ''' Same progress and cancel handling as the callback above, without ATHost progress
        ''' messages.
        ''' </summary>
        Private Sub DataTransferCopyToPhone_FileTransferCompleted_new(ByVal e As Welmero.Device.DataTransferEventArgs)
            curPos += e.LastTransSize
            If _transTrack IsNot Nothing AndAlso _transTrack.MediaType = SharePodLib.Parsers.iTunesDB.MediaKinds.Audio Then
                ShowOperateProgress(_transTrack.Title, curPos, maxPos, ProgressAction.Transfer)
            Else
                ShowOperateProgress(Path.GetFileName(e.FileOnPC), curPos, maxPos, ProgressAction.Transfer)
            End If
            e.Cancel = IsTrans
            ErrType = e.ErrorType
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Progress for the database update step; it advances the same curPos/maxPos pair but does
        ''' not record ErrType.
        ''' </summary>
        Private Sub DataTransferFileTransmissionCompleted(ByVal e As Welmero.Device.DataTransferEventArgs)
            curPos += e.LastTransSize
            ShowOperateProgress(Path.GetFileName(e.FileOnPC), curPos, maxPos, ProgressAction.UpdateDatabase)
            e.Cancel = IsTrans
            Application.DoEvents()
        End Sub
    End Class
End Namespace
