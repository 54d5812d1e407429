' Drives the form's side of a device sync. Sync locks the toolbar, tree and panel, records the
' device's sync index and starts mIPod.Sync. PodScape_ConvertProgress then receives sync events on
' the UI thread and updates the labels and the per-row transfer progress in the detail grid. On
' Finish it completes every row and shows the back-sync dialog, whose OK and Cancel handlers
' restore or disable controls. mDictNewTrack, keyed by track DBId, counts each track the first
' time it copies, and SyncEnd clears it.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports System.IO
Imports System.Text
Imports System.Threading

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits quameVik.frmDeviceBase


#Region " 变量 "

    '传输进度
    '当前所打开的设备
    '传输的数据
    Private mRedoSync As Boolean

#End Region

#Region " 事件 "

    ''' <summary>
    ''' Resets the sync UI once a sync ends. Clearing mDictNewTrack makes the next sync start
    ''' counting from an empty set.
    ''' </summary>
    Private Sub SyncEnd(ByVal sender As Object, ByVal e As System.EventArgs)
        mtrShowInfo.Stop()
        Me.SetPanel(False)
        Me.ShowSyncInfo(True)
        Me.EnableToolbar(True)

        Me.UpdateButtonStatus(True)
        Me.RefreshDetail()
        mDictNewTrack.Clear()
    End Sub

    Private Sub PodScape_ConvertProgress(ByVal sender As Object, ByVal e As SharePodLib.SyncMediaEventArgs)
        Try
            ' Sync events can arrive on a worker thread, so the handler re-invokes itself on the
            ' UI thread and returns. Only the UI-thread call touches controls.
            If Me.InvokeRequired Then
                Me.Invoke(New EventHandler(Of SyncMediaEventArgs)(AddressOf PodScape_ConvertProgress), sender, e)
                Return
            End If

            ' The loading picture is hidden on Finish. For other actions it is shown only while
            ' mLoadingDetail is not visible, so the two indicators never overlap.
            If e.Action = SyncAction.Finish Then
                Me.picLoading.Visible = False
            ElseIf Me.mLoadingDetail.Visible = False Then
                Me.picLoading.Visible = True
            End If

            Select Case e.Action
                Case SyncAction.Convert
                    Me.lblCount.Text = Language.GetString("")
                Case SyncAction.Process
                    Me.SetLabelTextString(Me.lblCurrentFile, Language.GetString(""))
                Case SyncAction.Copy
                    ' Each DBId is counted once: its value flips from False to True on the first
                    ' copy event, so mCurrentTrackIndex rises once per track. For example, with
                    ' three keys, the first copy of the second track shows 2 of 3. DBIds that are
                    ' not keys are never counted.
                    If mDictNewTrack.ContainsKey(e.Current.DBId) AndAlso Not mDictNewTrack(e.Current.DBId) Then
                        '表示是一个新的
                        mDictNewTrack(e.Current.DBId) = True

                        Me.mCurrentTrackIndex += 1
                        Me.SetLabelTextString(Me.lblCount, String.Format(Language.GetString(""), Me.mCurrentTrackIndex, mDictNewTrack.Count, e.Current.Title))
                    End If

                    ' Finds the row whose Tag is the same Track object as e.Current, compared by
                    ' reference.
                    For Each row As DataGridViewRow In Me.dgvDetail.Rows
                        If row.Tag Is e.Current Then
                            Dim value As Integer = 0

                            ' The percentage is DoneSize*100/ByteCount, rounded by CInt, so 512 of
                            ' 2048 bytes gives 25. A zero-size file stays at 0 and avoids dividing
                            ' by zero.
                            If e.Current.FileSize.ByteCount > 0 Then
                                ''精度不要太高
                                value = CInt((e.DoneSize * 100) / e.Current.FileSize.ByteCount)
                            End If

                            CType(row.Cells("Transfer"), tbDataGridViewMediaCell).tbProgressValue = value
                            Exit For
                        End If
                    Next
                Case SyncAction.Finish
                    ' The completion UI runs only if the index saved in Sync has not passed the
                    ' device's current index and no redo is pending. It forces all rows to 100,
                    ' resets the counter and shows the back-sync dialog.
                    If mCurrentSyncIndex <= mIPod.CurSyncIndex AndAlso Not mRedoSync Then
                        Me.lblCount.Text = Language.GetString("")

                        For Each row As DataGridViewRow In Me.dgvDetail.Rows
                            CType(row.Cells("Transfer"), tbDataGridViewMediaCell).tbProgressValue = 100
                        Next

                        mCurrentTrackIndex = 0

                        Me.mBackSync.Show()
                    End If

                    ' After Finish, an added track that passes the string test makes the Podcast
                    ' node visible only if LoadTrack still returns podcasts.
                    If Not mNodeDevice Is Nothing Then
                        Dim nodePodCast As tbTreeNode = mNodeDevice.ChildNodes("Podcast")

                        If Not e.Current Is Nothing AndAlso e.Current.ToString = "" AndAlso e.Current.Operation = OperationType.Add AndAlso Not nodePodCast Is Nothing Then

                            nodePodCast.Visible = Me.LoadTrack(MediaType.Podcast).Count > 0
                        End If
                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmBackSync_Cancel(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.EnabledControl(False)
    End Sub

    Private Sub frmBackSync_OK(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Controls are re-enabled only when no download or redo sync is pending, but mCanEnabled
        ' is set in every case.
        If Not Me.mIsDownloading AndAlso Not Me.mRedoSync Then
            Me.EnabledControl(True)
        End If
        Me.mCanEnabled = True

        '刷新容量
        mRefreshCapacity = True
        Me.RefreshCapacity()
        Me.UpdateButtonStatus(True)
    End Sub

#End Region

#Region " 方法 "

    Private Function ConvertMedia(ByVal strFile As String) As String
        Dim strResult As String = String.Empty
        ' Handlers are attached before Convert and removed after it, so repeated calls do not
        ' stack subscriptions on MediaMasterTask events.
        Dim mediaTask As New MediaMasterTask(mDevice.Identifier)
        Dim strName As String = Path.GetFileNameWithoutExtension(strFile)

        AddHandler mediaTask.ConvertBegin, AddressOf ConvertBegin
        AddHandler mediaTask.ConvertEnd, AddressOf ConvertEnd
        AddHandler mediaTask.ConvertProgress, AddressOf ConvertProgress

        mediaTask.InputFile = strFile
        mediaTask.OutputFile = Folder.TempFolder & strName & ""
        Try
            ' Any old output is deleted first, so the File.Exists check below reflects only this
            ' conversion. A failed delete is ignored.
            File.Delete(mediaTask.OutputFile)
        Catch ex As Exception
        End Try

        ' Media info is read before Info.StartTime is set to 0, which makes the conversion start
        ' at the beginning of the input.
        mediaTask.GetMediaInfo()
        mediaTask.Info.StartTime = 0
        mediaTask.Convert()

        ' Returns an empty string when the task was cancelled or produced no output file.
        If Not mediaTask.Cancel AndAlso File.Exists(mediaTask.OutputFile) Then
            strResult = mediaTask.OutputFile
        End If

        RemoveHandler mediaTask.ConvertBegin, AddressOf ConvertBegin
        RemoveHandler mediaTask.ConvertEnd, AddressOf ConvertEnd
        RemoveHandler mediaTask.ConvertProgress, AddressOf ConvertProgress

        Return strResult
    End Function

    Private Function CheckNeedConvert(ByVal strFile As String, ByVal kind As MediaType) As Boolean
        Dim blnResult As Boolean = False
        Dim strExt As String = Path.GetExtension(strFile)

        ' Only movie, video, music-video and ringtone kinds can need conversion; every other kind
        ' returns False. Extensions are compared in lower case.
        If kind = MediaType.Movie OrElse kind = MediaType.Video OrElse kind = MediaType.MusicVideo Then
            Select Case strExt.ToLower()
                Case "", "", "", "", "", ""
                    blnResult = True
            End Select
        ElseIf kind = MediaType.Ringtone Then
            Dim strLower As String = strExt.ToLower()
            If strLower = "" OrElse strLower = "" Then
                blnResult = True
            End If
        End If

        Return blnResult
    End Function

    Private Sub DeleteNewTracks()
        Try
            Dim lstTrack As New List(Of Track)
            ' Collects tracks not already marked Delete, whose IsExist is False and whose media
            ' type matches the selected one.
            For Each item As Track In mIPod.Tracks.Items
                If item.Operation = OperationType.Delete Then
                    Continue For
                End If
                If item.IsExist OrElse mSelectMediaType <> item.MediaType Then
                    Continue For
                End If
                lstTrack.Add(item)
            Next

            ' Nothing changes unless the user confirms with OK. The dialog's owner is mApplication
            ' when set, otherwise this form.
            If lstTrack.Count > 0 AndAlso tbMessageBox.Show(IIf(Me.mApplication Is Nothing, Me, Me.mApplication), String.Format(Language.GetString(""), lstTrack.Count), Language.GetString(""), MessageBoxButtons.OKCancel) = DialogResult.OK Then
                For Each item As Track In lstTrack
                    item.Operation = OperationType.Delete
                    If item.MediaType = MediaType.Book OrElse item.MediaType = MediaType.PDF Then
                        ' Books and PDFs are also removed from the book plist, and ringtones from
                        ' the ringtone plist, by file name.
                        mIPod.BookPlist.Remove(Path.GetFileName(item.FilePath))
                    ElseIf item.MediaType = MediaType.Ringtone Then
                        mIPod.RingtonePlist.Remove(Path.GetFileName(item.FilePath))
                    End If
                Next

                Dim lstRow As New List(Of DataGridViewRow)
                ' Rows are gathered first and removed afterwards, because removing inside For Each
                ' would change the Rows collection being enumerated.
                For Each row As DataGridViewRow In dgvDetail.Rows
                    Dim track As Track = CType(row.Tag, Track)
                    If Not track.IsExist Then
                        lstRow.Add(row)
                    End If
                Next

                For Each row As DataGridViewRow In lstRow
                    dgvDetail.Rows.Remove(row)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 同步点击
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function Sync() As Boolean
        ' Returns False without touching the UI when the device is not supported.
        If Me.CheckSupport() = False Then
            Return False
        End If

        '停止页面刷新
        Me.StopRefresh()
        Me.EnableToolbar(False)
        Me.EnableTreeView(False)
        Me.SetPanel(True)

        ' The index is saved before mIPod.Sync starts, so the Finish handler can compare it with
        ' CurSyncIndex.
        Me.mCurrentSyncIndex = mIPod.CurSyncIndex
        Dim blnResult As Boolean = mIPod.Sync()
        Me.ClearCapacity()
        Return blnResult
    End Function

    ''' <summary>
    ''' Empty hook that derived forms can override.
    ''' </summary>
    Protected Overridable Sub UpdateTreeNode(ByVal blnEnable As Boolean)
    End Sub

    Private Sub iPod_SyncProgress(ByVal e As Welmero.Device.DataTransferEventArgs)
        ' mTranslateSize builds up across callbacks, so chunks of 4096 and 2048 bytes report 6144
        ' against mTotalSize.
        mTranslateSize += e.TransferSize

        ' Book tracks are labelled by title, and other transfers by the PC file name.
        If Not mCurrentTrack Is Nothing AndAlso mCurrentTrack.MediaType = MediaType.Book Then
            Me.PodScape_ReadProgress(mCurrentTrack.Title, mTranslateSize, mTotalSize, ProgressAction.Transfer)
        Else
            Me.PodScape_ReadProgress(Path.GetFileName(e.FileOnPC), mTranslateSize, mTotalSize, ProgressAction.Transfer)
        End If

        ' The cancel flag is handed back on every chunk. DoEvents keeps the UI responsive so that
        ' a cancel click can set mCancel mid-transfer.
        e.Cancel = mCancel
        Application.DoEvents()
    End Sub
#End Region


End Class
End Namespace
