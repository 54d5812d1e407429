' Checks whether a photo operation may go ahead, and pushes pending photo changes to the device.
' CheckCanOperate runs gates based on device version, the current view, the thumbnail store and
' photo-database timestamps. Each blocking gate shows a message and returns False.
' SyncCameraPhotos and SyncPhotoLibrary both follow the same order: apply queued deletions, reset
' the shared progress fields (mCancel, mIsUpload, mTotalSize, mTranslateSize), total the upload
' bytes, then copy each file by AFC with the DataTransferProgress callback. A cancel set through
' mCancel stops either loop. Failed files are listed in one message at the end.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

#Region "优化"
    ''' <summary>
    ''' Compared with GetPhotoDBTimeOnDevice for 5.x devices; any difference makes CheckCanOperate
    ''' reload the data and refuse the operation.
    ''' </summary>
    Private mPhotoDBTime As Date

    ''' <summary>
    ''' Holds the "don't show" checkbox state from frmPhotoInfo, so the info dialog is skipped on
    ''' later non-export operations.
    ''' </summary>
    Private mNoShowPhotoInfo As Boolean
#End Region

#Region "private function"
    ''' <summary>
    ''' Gates run in order and the first that blocks returns False. For example, a Delete on version
    ''' 550 skips the 600+ gates, may hit the conversion prompt, then the info dialog, then the two
    ''' timestamp checks.
    ''' </summary>
    Private Function CheckCanOperate(Optional ByVal operateType As PhotoOperateType = PhotoOperateType.None) As Boolean
        ' On 600+, the camera view blocks every operation type, but it shows a message only for
        ' Import and Delete.
        If mDevice.VersionNumber >= 600 Then
            If mButtonSelect = ButtonSelect.Camera Then
                If operateType = PhotoOperateType.Import Then
                    tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf operateType = PhotoOperateType.Delete Then
                    tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return False
            End If
            If mButtonSelect = ButtonSelect.Vedio Then
                tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' Reached only outside the camera and video views; a thumbnail store flagged
            ' NeedRepair blocks everything.
            If mPhotoThumb.NeedRepair Then
                tbMessageBox.Show(Me, "该软件不可用", Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Common.Log("")
                Return False
            End If
        End If

        ' Returns False even when the user accepts the conversion, so the operation has to be
        ' started again after the refresh.
        If mDevice.VersionNumber >= 500 AndAlso mDevice.VersionNumber < 600 AndAlso _
           IO.File.Exists(IO.Path.Combine(Folder.AppFolder, "")) AndAlso mPhotoThumb.NeedConvert Then
            If tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                Me.ConvertPhotoThumb()
                Me.OnRefresh()
            End If
            Return False
        End If

        ' Import and Delete act on the selected album. This assumes a node is selected and that
        ' its Tag holds an AlbumItem.
        If mDevice.VersionNumber >= 600 AndAlso mButtonSelect = ButtonSelect.PhotoLib AndAlso _
           (operateType = PhotoOperateType.Import OrElse operateType = PhotoOperateType.Delete) Then
            Dim node As tbTreeNode = CType(tvwDevice.SelectedNode, tbTreeNode)
            ' A node with an empty Name moves the selection to the photo-library root before its
            ' album is read.
            If node.Name = "" Then
                tvwDevice.SelectedNode = mNodePhotoLibrary
            End If
            Dim album As AlbumItem = CType(tvwDevice.SelectedNode.Tag, AlbumItem)
            If album.AlbumKind = pAlbumKind.Master Then
                tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' The version window 500–599 is the only range that reaches the info dialog and the
        ' timestamp checks.
        If mDevice.VersionNumber >= 500 AndAlso mDevice.VersionNumber < 600 Then
            If operateType <> PhotoOperateType.Export AndAlso Not mNoShowPhotoInfo Then
                Dim frmInfo As New frmPhotoInfo(mApplication, mDevice)
                Dim result As Windows.Forms.DialogResult = frmInfo.ShowDialog()
                mNoShowPhotoInfo = frmInfo.cbxNoShow.Checked
                If result = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If

            Dim dtOnDevice As Date = Me.GetPhotoDBTimeOnDevice()
            Dim dtOnPC As Date = Me.GetPhotoDBTimeOnPC()
            ' A one-second tolerance applies. With a PC copy at 10:00:05 and the device at
            ' 10:00:03, 10:00:03 is earlier than 10:00:04, so the user is asked. A device time of
            ' 10:00:04.5 passes. Date.MinValue means there is no PC copy, and the check is
            ' skipped.
            If dtOnPC > Date.MinValue AndAlso dtOnDevice < dtOnPC.AddSeconds(-1) AndAlso _
               tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Return False
            End If

            ' The device database changed since mPhotoDBTime, so the view is reloaded and the user
            ' must act again on fresh data.
            If mPhotoDBTime <> dtOnDevice Then
                tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                LoadData(True)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Each upload entry passes its Value and Key to CopyToPhoneByAFC; the Key of every failed copy
    ''' is collected for the final report.
    ''' </summary>
    Private Sub SyncCameraPhotos()
        Dim blnDeleted As Boolean
        Dim dicfiles As List(Of String)
        Dim failedfiles As String = ""
        Dim strPath As String

        blnDeleted = False
        ' Deletions are applied before any upload; blnDeleted later picks which success message is
        ' shown.
        For Each item As String In mPhotoDB.DeletePhotos
            blnDeleted = True
            mDevice.DeletePhoto(mPhotoDB.iPod.PhotoFolder, item)
            ' On jailbroken devices, an extra file at a path built from the item is also removed
            ' if it exists.
            If mDevice.Jailbreaked Then
                strPath = String.Format("", item)
                If mDevice.Exists(strPath) Then
                    mDevice.DeleteFile(strPath)
                End If
            End If
            ' Keeps the form responsive during a long run of deletions.
            Application.DoEvents()
        Next

        ' Clearing the queue stops the same deletions from being sent again on the next sync.
        mPhotoDB.DeletePhotos.Clear()

        ' When only deletions were queued, the method leaves here, so no success status is shown
        ' for that case.
        If mPhotoDB.iPod.DicUploadFilesPhoto.Count = 0 Then
            Exit Sub
        End If
        ' mTotalSize is summed in full before the first copy starts.
        mCancel = False
        mIsUpload = True
        mTotalSize = 0

        mTranslateSize = 0

        dicfiles = New List(Of String)
        Dim dicfilesFault As New List(Of ListViewItem)

        ''一个文件分成两部分处理
        Try
            For Each item As KeyValuePair(Of String, String) In mPhotoDB.iPod.DicUploadFilesPhoto
                If IO.File.Exists(item.Value) Then
                    mTotalSize = mTotalSize + New IO.FileInfo(item.Value).Length
                Else
                    ' Paths not found as local files are sized through CaculateSize instead of
                    ' FileInfo.
                    mTotalSize = mTotalSize + CaculateSize(item.Value)
                End If
                ' A cancel during sizing jumps to ClearPhoto, skipping every copy.
                If mCancel Then GoTo ClearPhoto
            Next
        Catch ex As Exception
        End Try

        Dim source As iPhoneFileInfo

        For Each item As KeyValuePair(Of String, String) In mPhotoDB.iPod.DicUploadFilesPhoto
            source = Nothing

            ' mCancel is handed to the copy; once it is set, the loop stops after the current
            ' file.
            If mDevice.CopyToPhoneByAFC(item.Value, item.Key, AddressOf DataTransferProgress, Nothing, mCancel) = False Then
                dicfiles.Add(item.Key)
            End If
            If mCancel Then Exit For
        Next

ClearPhoto:
        ' Runs on completion, on cancel and on failure alike, emptying the pending photo state.
        mPhotoDB.iPod.ClearPhoto()

        ' Success is reported only when nothing was cancelled or failed.
        If Not mCancel AndAlso dicfiles.Count = 0 Then
            If blnDeleted Then
                UpdateMainLableText(Language.GetString(""))
            Else
                UpdateMainLableText(Language.GetString(""))
            End If
        End If

        ' Failed files are shown by file name only, one per line.
        If dicfiles.Count > 0 Then
            failedfiles = ""
            For Each strFile As String In dicfiles
                failedfiles = failedfiles & Environment.NewLine & IO.Path.GetFileName(strFile)
            Next
            tbMessageBox.Show(Me, Language.GetString("") & Language.GetString("") & failedfiles, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Works from the Operation flag on each PhotoItem rather than separate queues. Unlike the
    ''' camera sync, it has no early exit when nothing is added, so a successful deletion-only sync
    ''' still updates the status.
    ''' </summary>
    Private Sub SyncPhotoLibrary()
        Dim blnDeleted As Boolean
        Dim mErrorPhotoList As List(Of String)
        Dim failedfiles As String = ""

        blnDeleted = False
        For Each item As PhotoItem In mPhotoThumb.Photos
            If item.Operation = pChangeType.Delete Then
                ' Deletes by the photo's device path. The flags are not cleared here, unlike the
                ' camera sync.
                mDevice.DeleteFileByAFC(item.FilePathOnPhone)
                Application.DoEvents()
                blnDeleted = True
            End If
        Next

        mCancel = False
        mIsUpload = True
        mTotalSize = 0

        mTranslateSize = 0

        mErrorPhotoList = New List(Of String)
        Dim dicdeletefiles As New List(Of ListViewItem)
        Dim ex As Exception

        Try
            For Each item As PhotoItem In mPhotoThumb.Photos
                If item.Operation = pChangeType.Add Then
                    If IO.File.Exists(item.FilePathOnPC) Then
                        mTotalSize = mTotalSize + New IO.FileInfo(item.FilePathOnPC).Length
                    Else
                        mTotalSize = mTotalSize + CaculateSize(item.FilePathOnPC)
                    End If
                    ' A cancel during sizing jumps to PhotosLog; because mCancel is then True, no
                    ' success message appears.
                    If mCancel Then GoTo PhotosLog
                End If
            Next
        Catch ex
        End Try

        '拷贝文件 
        mDevice.CheckFolder("/iTunes_Control/iTunes")
        mDevice.CheckFolder("/iTunes_Control/iTunes")

        For Each item As PhotoItem In mPhotoThumb.Photos
            If item.Operation = pChangeType.Add Then
                ' Copies from FilePathOnPC to FilePathOnPhone; a failure records the device path.
                If mDevice.CopyToPhoneByAFC(item.FilePathOnPC, item.FilePathOnPhone, AddressOf DataTransferProgress, Nothing, mCancel) = False Then
                    mErrorPhotoList.Add(item.FilePathOnPhone)
                End If
                If mCancel Then Exit For
            End If
        Next

PhotosLog:
        ' Not cancelled and no failures: the message shown depends on whether anything was
        ' deleted.
        If Not mCancel AndAlso mErrorPhotoList.Count = 0 Then
            If blnDeleted Then
                UpdateMainLableText(Language.GetString(""))
            Else
                UpdateMainLableText(Language.GetString(""))
            End If
        End If

        ' Failed names are joined into one string shown in a single message.
        If mErrorPhotoList.Count > 0 Then
            failedfiles = ""
            For Each strFile As String In mErrorPhotoList
                failedfiles = failedfiles & "" & IO.Path.GetFileName(strFile)
            Next
            tbMessageBox.Show(Me, Language.GetString("") & Language.GetString("") & failedfiles, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

End Class
End Namespace
