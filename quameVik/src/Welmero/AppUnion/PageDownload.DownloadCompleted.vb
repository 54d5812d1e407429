' Reacts to finished downloads and starts new ones for the download page's task grid. Completion
' events are moved onto the UI thread and matched to a grid row by TaskID. A complete item then
' leaves the grid and goes to the music, ringtone or install path; any other result marks the row
' paused or failed. Successful software downloads pass through AddPackage2Install, which may show
' the notify form, start at most one background upload thread and report status.
' HandleMultiDownload starts plain URLs at once and sends net-disk URLs through a FIFO queue,
' taking one item per call unless the shared cancel flag is set.
Imports System.Threading
Imports System.ComponentModel

Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Util
Imports Welmero.Plugin
Imports Welmero.AppUnion

Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits tbBaseGuiForm

#Region " Windows 窗体设计器生成的代码 "

#Region "Const Varibles"

#End Region

#End Region

#Region " Members "

    Private m_application As IApplication
    Private m_multiDownload As MultiThreadDownload
    Private m_downloadNofityForm As SoftwareDownloadNotifyForm
    Private m_dataTransferThread As Thread
    Private m_dataTransferTick As List(Of Long)
    ''' <summary>
    ''' TaskIDs that the completion handler removes once their download finishes successfully.
    ''' </summary>
    Private m_dataTransfering As List(Of Long)
    ''' <summary>
    ''' FIFO of net-disk items waiting for URL analysis; each HandleMultiDownload call takes at most
    ''' one item from it.
    ''' </summary>
    Private m_dataCreateQueue As Queue(Of MultiThreadDownloadItem)
    ''' <summary>
    ''' Shared, so one flag holds dequeuing for every PageDownload instance, not just this one.
    ''' </summary>
    Private Shared m_bCanceling As Boolean

#End Region

#Region " Methods "

#Region ""
    ''' <summary>
    ''' Raised from the downloader, possibly off the UI thread; every grid access below assumes the
    ''' UI thread.
    ''' </summary>
    Private Sub multiDownload_DownloadCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)

        ' Invoke Handler
        If Me.InvokeRequired Then
            Dim completedHandler As New MultiThreadDownloadCompletedHandler(AddressOf Me.multiDownload_DownloadCompleted)
            ' Re-enters this same handler on the UI thread, then returns so the body runs only
            ' once.
            Me.Invoke(completedHandler, New Object() {sender, e})
            Return
        End If
        If Me.IsDisposed Then Return

        Try
            Dim mthreadDownloadItem As MultiThreadDownloadItem = DirectCast(sender, MultiThreadDownloadItem)

            ' On a page named after the Paused state, a paused item is sent to installing with -1
            ' and the grid is not searched.
            If mthreadDownloadItem.ItemInfo.Status = TaskState.Paused AndAlso Me.Name = TaskState.Paused.ToString Then
                ' Download Complete, Add to Installing task
                Me.AddInstallingItem(mthreadDownloadItem, -1)
                Return
            End If

            For Each row As DataGridViewRow In Me.dgvTask.Rows

                Dim currentRowItem As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)

                If currentRowItem.ItemInfo.TaskID = mthreadDownloadItem.ItemInfo.TaskID Then

                    ' Success needs a positive known size that has been fully received. With
                    ' ResourceSize 0 even a finished transfer falls to the paused/failed branch
                    ' below.
                    If Not e.Cancel AndAlso e.ReceiveSize >= e.ResourceSize AndAlso e.ResourceSize > 0 Then
                        If Me.m_dataTransfering.Contains(mthreadDownloadItem.ItemInfo.TaskID) Then
                            Me.m_dataTransfering.Remove(mthreadDownloadItem.ItemInfo.TaskID)
                        End If

                        ' The row is removed before dispatching by class, and Exit For follows, so
                        ' enumeration does not continue over the changed row collection.
                        Me.dgvTask.Rows.Remove(row)

                        Select Case currentRowItem.ItemInfo.Class
                            Case ResourceClass.Music
                                Dim musicManager As IPluginMusicManager = DirectCast(Me.m_application.GetService(GetType(IPluginMusicManager)), IPluginMusicManager)
                                musicManager.LoadMusicByPath(currentRowItem.ItemInfo.FilePath)

                            Case ResourceClass.Software
                                Me.AddPackage2Install(mthreadDownloadItem)

                            Case ResourceClass.Ringtone
                                Dim ringtoneManager As IPluginMusicManager = DirectCast(Me.m_application.GetService(GetType(IPluginMusicManager)), IPluginMusicManager)
                                CType(ringtoneManager, IMusicManager).AddRingTones(currentRowItem.ItemInfo.FilePath)
                        End Select

                        Exit For
                    End If

                    Me.dgvTask.SuspendLayout()
                    With row
                        ' Here the download was cancelled or incomplete: a cancel shows the pause
                        ' icon, anything else counts as a failure.
                        Select Case e.Cancel

                            Case True
                                .Cells(Me.COLUMN_IMAGE).Value = My.Resources.f_dgv_Pause

                            Case False
                                .Cells(Me.COLUMN_IMAGE).Value = My.Resources.f_dgv_Fail
                                Me.ShowMainStatusMsg(Language.GetString("Message_Info_DownloadFileFailed") & (.Cells(Me.COLUMN_INFO).Value & ""))
                                If currentRowItem.ItemInfo.Class = ResourceClass.Software Then
                                    Me.UploadSoftDownloadStatus(mthreadDownloadItem.ItemInfo, CStr(HtmlHelper.UploadSoftStatus.DownloadFailed))
                                End If
                        End Select

                        ' Size cells are only rewritten when the total size is known, and the
                        ' percent and status text are cleared.
                        If e.ResourceSize > 0 Then
                            .Cells(Me.COLUMN_SIZE).Value = PageDownload.GetSizeStringFromByte(e)
                            .Cells(Me.COLUMN_PER).Value = ""
                            .Cells(Me.COLUMN_STATUS).Value = ""
                        End If
                    End With
                    Me.dgvTask.ResumeLayout()

                    Exit For

                End If
            Next
        Catch exp As Exception
            Common.Log(exp.ToString)
        End Try

    End Sub

#End Region

#Region ""

    ''' <summary>
    ''' Runs only for successful software downloads. Package info is read from the saved file, and
    ''' its path is used to look up pending install tasks.
    ''' </summary>
    Private Sub AddPackage2Install(ByVal item As MultiThreadDownloadItem)
        Try
            Dim packageInfo As PackageInfo = PackageInfoReader.GetPackageInfo(item.ItemInfo.FilePath, True)
            Dim phoneIdentifiers As List(Of String) = Me.DownloadDB.Get_InstallTask_PhoneIdentifier_ByFilePath(packageInfo.PackagePath)

            ' If no device install task references this package, it is offered through the notify
            ' form instead, and a new form is created when none is open.
            If phoneIdentifiers Is Nothing OrElse phoneIdentifiers.Count = 0 Then
                ' 自动添加到安装队列
                If Common.CheckFormExist(Type.GetType("Welmero.AppUnion.SoftwareDownloadNotifyForm")) Is Nothing Then
                    Me.m_downloadNofityForm = New SoftwareDownloadNotifyForm(Me.m_application)
                End If
                Me.m_downloadNofityForm.AddPackage(packageInfo)
                Me.m_downloadNofityForm.Show()
            End If

            ' An empty UrlId skips the link upload, but the package is still registered and
            ' success is still reported.
            If item.ItemInfo.UrlId.Length > 0 Then ' 设备上的软件才上传信息
                Me.UploadSoftwareDownloadLink(item.ItemInfo.UrlId, packageInfo)
            End If
            Dim packageReader As IApplePackageReader = DirectCast(Me.m_application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
            If Not packageReader Is Nothing Then
                packageReader.AddPackage(packageInfo.PackagePath)
            End If
            Me.UploadSoftDownloadStatus(item.ItemInfo, CStr(HtmlHelper.UploadSoftStatus.DownloadSucceed))
        Catch exp As Exception
            Common.Log(exp.ToString)
        End Try

    End Sub
#End Region

#Region ""
    Private Sub ShowDownloadTip(ByVal msg As String)
        Dim node As tbTreeNode = CType(Me.m_application.MainTreeView.Nodes(Me.NODE_TIP_KEY), tbTreeNode)
        If node IsNot Nothing Then
            ' Places the tip 10 in from the node's right edge and halfway down its height.
            node.ShowToolTip(msg, node.Width - 10, CInt(node.Height / 2), 3000)
        End If
    End Sub
#End Region

#Region ""
    Private Sub UpdateDownloadCount()
        If Me.m_application.MainTreeView.InvokeRequired Then
            ' Re-enters itself on the tree view's thread, because the node count is a UI property.
            Me.m_application.MainTreeView.Invoke(New ThreadStart(AddressOf Me.UpdateDownloadCount))
        Else
            If Me.dgvTask.Rows.Count > 0 Then
                Me.m_application.MainTreeView.Nodes(Me.NODE_DOWNLOAD_KEY).ChildNodes(Me.NODE_DOWNLOADING_KEY).NodeCountNumber = CStr(Me.dgvTask.Rows.Count)
            Else
                ' With zero rows the count text is set to an empty string, so no number appears.
                Me.m_application.MainTreeView.Nodes(Me.NODE_DOWNLOAD_KEY).ChildNodes(Me.NODE_DOWNLOADING_KEY).NodeCountNumber = ""
            End If
        End If
    End Sub
#End Region

#Region ""
    Private Sub UploadSoftwareDownloadLink(ByVal urlID As String, ByVal packageInfo As PackageInfo)
        Try
            If Not Me.DeviceConfiguration.Network Then Return
            ' Only one upload thread runs at a time. A request made while a thread is still
            ' running is dropped, not queued.
            If Me.m_dataTransferThread IsNot Nothing AndAlso Me.m_dataTransferThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                Return
            End If
            Me.m_dataTransferThread = New Thread(AddressOf Me.DataTransferThread)
            ' Background, so a pending upload does not keep the process alive.
            Me.m_dataTransferThread.IsBackground = True
            ' Argument order matters: DataTransferThread reads index 0 as PackageInfo and index 1
            ' as the URL id.
            Dim o(1) As Object
            o(0) = packageInfo
            o(1) = urlID
            Me.m_dataTransferThread.Start(o)
        Catch exp As Exception

        End Try
    End Sub
#End Region

#Region ""
    ''' <summary>
    ''' Runs on the worker thread started by UploadSoftwareDownloadLink. It indexes the Object
    ''' argument through late binding.
    ''' </summary>
    Private Sub DataTransferThread(ByVal threadArgs As Object)
        Try
            Dim info As PackageInfo = DirectCast(threadArgs(0), PackageInfo)
            Dim urlID As String = CStr(threadArgs(1))
            HtmlHelper.UploadDownloadSoftInfo(info, urlID)
        Catch exp As Exception
            ' Failures are shown to the user, not logged.
            Messager.MsgBox("Msg_UploadSoftInfo_Failed" & HtmlHelper.GetExceptionMessage(exp))
        End Try
    End Sub
#End Region

#Region ""

    ''' <summary>
    ''' The status arrives as the numeric string of an UploadSoftStatus value, for example
    ''' CStr(DownloadFailed), and is parsed back with CInt. Errors, including a non-numeric string,
    ''' are swallowed.
    ''' </summary>
    Private Sub UploadSoftDownloadStatus(ByVal item As MultiThreadDownloadItemInfo, ByVal strStatus As String)
        Try
            Dim arg As New UploadSoftStatusArgs(item, CType(CInt(strStatus), HtmlHelper.UploadSoftStatus))
            HtmlHelper.Start2UploadSoftDownloadStatus(arg)
        Catch exp As Exception
        End Try
    End Sub
#End Region

#End Region

    Private Sub menuDownload_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles menuDownload.Opening
        ' Stops the context menu from opening when no grid row is selected.
        If Me.dgvTask.SelectedRows Is Nothing OrElse Me.dgvTask.SelectedRows.Count = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub OnRefreshDownloadList(ByVal sender As Object, ByVal e As EventArgs)
        Me.RefreshDownloadList()
    End Sub

#Region "Handle Multiple Thread Download"

    ''' <summary>
    ''' Entry point for starting an item. Items already waiting or downloading are ignored.
    ''' </summary>
    Private Sub HandleMultiDownload(ByVal item As MultiThreadDownloadItem)
        Try
            Dim bIsPaused As Boolean = False
            If item Is Nothing Then Return

            If Me.m_multiDownload.IsWaitingOrDownloading(item, bIsPaused) Then
                Return
            End If

            Dim source As NetDiskSource = Common.GetNetDiskSource(item.ItemInfo.SourceUrl)
            ' Non-net-disk URLs bypass the queue and start directly.
            If source = NetDiskSource.Other Then
                Me.m_multiDownload.Start(item)
                Return
            End If

            ' Task IDs in m_dataTransferTick are not queued again.
            If Me.m_dataTransferTick.Contains(item.ItemInfo.TaskID) Then Return

            If Not Me.m_dataCreateQueue.Contains(item) Then
                Me.m_dataCreateQueue.Enqueue(item)

                ' Marks the item's grid row as waiting, searching from the last row upward and
                ' stopping at the first TaskID match.
                For index As Integer = Me.dgvTask.Rows.Count - 1 To 0 Step -1
                    Dim rowItem As MultiThreadDownloadItem = CType(Me.dgvTask.Rows(index).Tag, MultiThreadDownloadItem)
                    If rowItem.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                        Me.dgvTask.Rows(index).Cells(Me.COLUMN_STATUS).Value = Language.GetString(Me.KEY_STATUS_WAITING)
                        Exit For
                    End If
                Next
            End If

            ' While canceling, the item stays queued but nothing is dequeued.
            If m_bCanceling Then Return

            If Me.m_dataCreateQueue.Count > 0 Then
                ' FIFO order: the item dequeued may be an earlier one rather than the item just
                ' passed in.
                Dim nextItem As MultiThreadDownloadItem = Me.m_dataCreateQueue.Dequeue()
                Me.StartAnalyse115Url(nextItem)
            End If
        Catch exp As Exception
            Common.Log(HtmlHelper.GetExceptionMessage(exp))
        End Try
    End Sub

#End Region


End Class
End Namespace
