' These members of the device form convert audio to M4r, rewrite tracks on the device and then
' resync it, check for the book reader app, toggle the book view between a list and a placeholder
' panel, and finish a plugin framework download. Each long operation calls ChangePart(False) to
' show the progress area and ChangePart(True) to restore it, and those calls must stay paired.
' DisplayIPodContent shares m_bCancel, m_inSync and the size totals with the progress display. The
' download callbacks can arrive on a worker thread, so they re-enter through Invoke before
' touching controls.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm



    ''' <summary>
    ''' DisplayIPodContent clears this at its start and checks it after each track download, so
    ''' setting it stops the loop at the next check.
    ''' </summary>
    Private m_bCancel As Boolean
    ''' <summary>
    ''' Holds the expected byte total, with every track counted twice: once for the download and
    ''' once for the upload.
    ''' </summary>
    Private _sumTotalSyncSize As Long
    Private _sumTransferSize As Long
    ''' <summary>
    ''' True only while DisplayIPodContent is running.
    ''' </summary>
    Private m_inSync As Boolean
    ''' <summary>
    ''' Title of the track being processed, which is also the name added to the failure list.
    ''' </summary>
    Private m_TransFile As String
    Private m_stateCheckiBooks As Boolean
    Private m_bShowList As Boolean
    Private m_Downloader As PluginDownloadManager
    ''' <summary>
    ''' Files that AddMedia retries once the framework download finishes; the retry runs only if
    ''' this list is set and not empty.
    ''' </summary>
    Private m_ReturnFailed As List(Of String)
    Private _addBooksForm As Boolean

    ''' <summary>
    ''' The sender must be a RingMaster, and e.ProgressValue must fall within the progress bar's
    ''' range or the assignment throws.
    ''' </summary>
    Private Sub OnFaacProgress(ByVal sender As Object, ByVal e As ConvertProgressArgs)
        lblCurrentFile.Text = String.Format(Language.GetString(""), Path.GetFileNameWithoutExtension(CType(sender, RingMaster).FileM4r))
        pbarShowProgress.Value = e.ProgressValue
    End Sub

    ''' <summary>
    ''' Builds the temp output paths from the input's base name, then either decodes to WAV and
    ''' encodes, or encodes the input directly. The M4r path is returned even when Decode fails and
    ''' CreateM4r is skipped.
    ''' </summary>
    Private Function ConvertToM4r(ByVal filePath As String) As String
        Dim ring As New RingMaster()
        ' The extension is lowercased, so the comparison below ignores case.
        Dim ext As String = Path.GetExtension(filePath).ToLower()
        Dim fileName As String = Path.GetFileNameWithoutExtension(filePath)
        Dim needDecode As Boolean = True
        If ext = "" Then
            needDecode = False
        End If

        If needDecode Then
            ring.FileMp3 = filePath
            ring.FileWav = Folder.TempFolder & fileName & ""
        Else
            ring.FileWav = filePath
        End If
        ring.FileM4r = Folder.TempFolder & fileName & ""

        ChangePart(False)
        lblTransSize.Text = ""
        pbarShowProgress.Value = 0

        ' Removing the handlers before adding them keeps each one attached exactly once.
        RemoveHandler ring.DecodeProgress, AddressOf OnDecodeProgress
        RemoveHandler ring.FaacProgress, AddressOf OnFaacProgress
        AddHandler ring.DecodeProgress, AddressOf OnDecodeProgress
        AddHandler ring.FaacProgress, AddressOf OnFaacProgress

        If needDecode Then
            If ring.Decode() Then
                ring.CreateM4r()
            End If
        Else
            ring.CreateM4r()
        End If

        ChangePart(True)
        Return ring.FileM4r
    End Function

    Private Sub SetAddBooksForm(ByVal value As Boolean)
        _addBooksForm = value
    End Sub

    ''' <summary>
    ''' For each track, this copies the file down to the temp folder, re-saves it through Mp3Info,
    ''' and uploads it back to the same device path. Failures are listed by title, and at the end
    ''' the device is resynced.
    ''' </summary>
    Private Sub DisplayIPodContent(ByVal listTrack As List(Of Parsers.iTunesDB.Track))
        m_bCancel = False
        m_inSync = True
        _sumTotalSyncSize = 0
        _sumTransferSize = 0
        Me.btnAbrot.Visible = True
        Me.btnSync.Visible = False

        ChangePart(False)
        For Each ttrack As Parsers.iTunesDB.Track In listTrack
            ' For example, tracks of 3 MB and 5 MB give a total of 16 MB.
            _sumTotalSyncSize += ttrack.FileSize.ByteCount * 2
        Next
        Dim falseFileList As New List(Of String)
        Try
            For Each itunesTrack As Parsers.iTunesDB.Track In listTrack
                m_TransFile = itunesTrack.Title
                Try
                ShowOperateProgress("", 0, 0, ProgressAction.Transfer)
                Dim tempDir As String = Folder.TempFolder & "\"
                Dim tempFile As String = tempDir & Path.GetFileName(itunesTrack.FilePath)
                Folder.CheckFolder(tempDir)
                mDevice.DownFromPhoneByAFC(itunesTrack.FilePath, tempFile, Nothing)
                ' Cancel takes effect only after the current download finishes. Exit For still
                ' runs the completion, report and resync steps below.
                If m_bCancel Then Exit For
                If File.Exists(tempFile) Then
                    Dim mp3 As New Mp3Info(tempFile)
                    mp3.Save()
                Else
                    ' With no downloaded file there is nothing to upload, so the track is marked
                    ' failed and skipped.
                    falseFileList.Add(m_TransFile)
                    Continue For
                End If
                If Not mDevice.CopyToPhoneByAFC(tempFile, itunesTrack.FilePath, New DataTransferEventHandler(AddressOf OnDataTransfer), Nothing) Then
                    falseFileList.Add(m_TransFile)
                End If
                Catch ex As Exception
                    ' Catching here keeps one bad track from stopping the remaining ones.
                    falseFileList.Add(m_TransFile)
                End Try
            Next
        Catch ex As Exception
        End Try

        ' Passing the total as both current and maximum shows the bar as full.
        ShowOperateProgress("", _sumTotalSyncSize, _sumTotalSyncSize, ProgressAction.Completed)
        ChangePart(True)
        Me.btnAbrot.Visible = False
        Me.btnSync.Visible = True

        If falseFileList.Count > 0 Then
            Dim falseFileString As String = ""
            For Each itemfile As String In falseFileList
                falseFileString &= vbCrLf & itemfile
            Next
            MessageBox.Show(Language.GetString("notransfer") & Language.GetString("notransfer1") & falseFileString, Language.GetString("info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The stats file is removed through an absolute path when the device flag is set, and
        ' through the AFC handle otherwise. The StartSync and EndSync pair follows either way.
        If mDevice.Jailbreaked Then
            mDevice.DeleteFile("/var/root/Media/iTunes_Control/iTunes/iTunesStats")
        Else
            mDevice.DeleteFile(mIPod.MobileAfcHandle, "iTunesStats")
        End If

        mDevice.StartSync()
        mDevice.EndSync()
        m_inSync = False
    End Sub

    ''' <summary>
    ''' Shows a status text on the "ibooks" node and pumps messages so it repaints during the
    ''' blocking check, then restores the label from the node's Tag. The node must exist and its Tag
    ''' must hold the display name.
    ''' </summary>
    Private Function InstalleBooks() As Boolean
        Dim installed As Boolean = False
        Dim node As tbTreeNode
        Dim appname As String

        node = tvwDevice.Nodes("ibooks")
        appname = CStr(node.Tag)
        node.Text = Me.Language.GetString("notinstalledibooks")
        Application.DoEvents()
        installed = quameVik.iPhoneDeviceHelper.CheckiBooksInstalled(mIPod.FileSystem)
        node.Text = appname
        Return installed
    End Function

    Private Sub ShowIPodUtilities()
        Dim website As PluginWebSite
        If mDevice.HasIPodKeyboard Then
            website = CType(mApplication.GetService(GetType(PluginWebSite)), PluginWebSite)
            If Not website Is Nothing Then
                website.NavigateInTonbutui("")
            End If
        Else
            Common.OpenExplorer("")
        End If
    End Sub

    ''' <summary>
    ''' True shows the grid and enables editing. False shows the placeholder panel, clears the count
    ''' labels, and needs a selected tree node.
    ''' </summary>
    Private Sub EnableDeleteandAdd(ByVal Enabled As Boolean)
        Dim bAdd As Boolean
        If Enabled Then
            btnGetIBooks.Visible = False
            dgvDetail.Visible = True
            pnliBooks.Visible = False
            pnliBooks.SendToBack()
            btnSync.Enabled = True
            m_bShowList = True
            Me.btnCheck.Enabled = True
            btnReload.Enabled = True
            btnNewPlaylist.Enabled = True
            Me.btnEdit.Enabled = True
            btnCheckEBooks.Enabled = True

            ' Add and Delete stay disabled while mMediaType equals &H100001.
            bAdd = Not mMediaType = &H100001
            Me.btnAdd.Enabled = bAdd
            btnDelete.Enabled = bAdd
            Me.tsmiAdd.Enabled = bAdd
            Me.tsmiDelete.Enabled = bAdd
        Else
            btnGetIBooks.Visible = True
            dgvDetail.Visible = False
            pnliBooks.Visible = True
            pnliBooks.BringToFront()
            btnSync.Enabled = False
            m_bShowList = False
            lblFilePath.Text = ""
            lblTotalCount.Text = ""
            tvwDevice.SelectedNode.NodeCountNumber = ""
            Me.btnCheck.Enabled = False
            btnNewPlaylist.Enabled = False
            Me.btnEdit.Enabled = False
            btnDelete.Enabled = False

            Me.btnAdd.Enabled = False
            ' btnAdd was just disabled, so the three assignments below disable the delete button
            ' and both menu items as well.
            btnDelete.Enabled = Me.btnAdd.Enabled
            Me.tsmiAdd.Enabled = btnAdd.Enabled
            Me.tsmiDelete.Enabled = Me.btnAdd.Enabled
        End If
    End Sub

    Private Sub btnCheckEBooks_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button is disabled for the duration of the check so it cannot be clicked again
        ' meanwhile. When the app is found, re-selecting the current node reloads the view.
        btnCheckEBooks.Enabled = False
        m_stateCheckiBooks = InstalleBooks()
        If m_stateCheckiBooks Then
            Me.SelectTreeNode(Me.tvwDevice.SelectedNode.Tag)
        End If
        btnCheckEBooks.Enabled = True
    End Sub

    Private Sub btnGetIBooks_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnGetIBooks.Enabled = False
        ShowIPodUtilities()
        btnGetIBooks.Enabled = True
    End Sub

    Private Sub m_Downloader_DownloadProgress(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem
        ' Calls from a worker thread re-run this handler on the UI thread with the same arguments.
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadHandler(AddressOf m_Downloader_DownloadProgress), sender, e)
        Else
            item = CType(sender, MultiThreadDownloadItem)
            ' Only the framework plugin item updates the progress display; other downloads are
            ' ignored here.
            If item.ItemInfo.[Class] = ResourceClass.Plugin AndAlso item.ItemInfo.Type = ResourceType.WebKitFrameWork Then
                lblCurrentFile.Text = Language.GetString("frameworking")
                lblTransSize.Text = String.Format(Language.GetString("installexSize"), Utility.FormatFileSize(e.ReceiveSize), Utility.FormatFileSize(e.SumSize))
                pbarShowProgress.Value = e.Progress

                ChangePart(False)
            End If
        End If
    End Sub

    Private Sub m_Downloader_DownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem
        Dim zipFile As String
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf m_Downloader_DownloadItemCompleted), sender, e)
        Else
            item = CType(sender, MultiThreadDownloadItem)
            ' When the framework item completes, this restores the panel, unhooks both handlers,
            ' unpacks the archive into the script directory, deletes the archive, and retries the
            ' pending files.
            If item.ItemInfo.[Class] = ResourceClass.Plugin AndAlso item.ItemInfo.Type = ResourceType.WebKitFrameWork Then
                ChangePart(True)
                ShowOperateProgress("", 0, 0, ProgressAction.Completed)
                ' A new delegate instance still removes the handler, because .NET delegates
                ' compare equal when target and method match.
                RemoveHandler m_Downloader.DownloadItemCallBack, New MultiThreadDownloadHandler(AddressOf m_Downloader_DownloadProgress)
                RemoveHandler m_Downloader.DownloadItemCompleted, New MultiThreadDownloadCompletedHandler(AddressOf m_Downloader_DownloadItemCompleted)

                zipFile = Folder.Plugins & "\webkit.zip"
                Utility.unzip(zipFile, Settings.ScriptDirectory, New String() {"scripts"}, False, False)
                Try
                    ' A failed delete is ignored, so the leftover archive does not stop the retry
                    ' below.
                    File.Delete(zipFile)
                Catch ex As Exception
                End Try

                If m_ReturnFailed IsNot Nothing Then
                    If m_ReturnFailed.Count > 0 Then
                        If tvwDevice.SelectedNode IsNot Nothing Then
                            ' Files are retried only when the expected file exists in the script
                            ' directory; otherwise a tip is shown.
                            If File.Exists(Settings.ScriptDirectory & "") Then
                                AddMedia(m_ReturnFailed.ToArray(), tvwDevice.SelectedNode, mMediaType)
                            Else
                                mApplication.ShowMainTipForm(Language.GetString(""))
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
