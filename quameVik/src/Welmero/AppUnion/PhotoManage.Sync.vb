' Pushes the photo manager's pending deletions and uploads to the connected device, choosing one
' of three sync paths by the device's VersionNumber. DoSync is the entry point: it locks the UI,
' brackets the work with StartSync/EndSync, runs the selected path, and then restores the view.
' Both upload paths make two passes: one totals the bytes for the progress bar, and one copies
' each file. mIsStopSync is reset before these passes and checked after every item, so a stop
' request ends them early. Failed copies are collected and reported in one message box.
Imports System.IO
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits Welmero.Components.tbBaseGuiForm

#Region "变量定义"
        Private mDeviceAFC As iPhoneDevice
        ''' <summary>
        ''' Reset to False at the start of each upload phase and checked after every sized or copied
        ''' item; it is also handed to each copy call.
        ''' </summary>
        Private mIsStopSync As Boolean
        Private mIsSyncing As Boolean
        ''' <summary>
        ''' Total bytes of the pending uploads, summed before copying so progress has a denominator;
        ''' DoSync reports it as the completed amount for versions below 600.
        ''' </summary>
        Private mDataTotalTranSize As Long
        Private mCompletedTotalSize As Long
        Private mNodeFolders As Welmero.Components.tbTreeNode
        Private mSelectedTemplatFiles As List(Of String)
        Private mIsProcessing As Boolean
#End Region

#Region "方法定义"

        ''' <summary>
        ''' Sync path for devices whose VersionNumber is below 500, working from mPhotoDB's delete
        ''' list and upload dictionary, whose keys are device paths and values are PC paths.
        ''' </summary>
        Private Sub DoSyncOnPhone()
            Dim failedFiles As List(Of String)

#Region "删除文件~~~"
            For Each photoName As String In Me.mPhotoDB.DeletePhotos
                Me.mDeviceAFC.DeletePhoto(Me.mPhotoDB.iPod.PhotoFolder, photoName)
                ' On jailbroken devices, a file at the derived path is also removed directly, but
                ' only after checking that it exists.
                If Me.mDeviceAFC.Jailbreaked Then
                    Dim photoPath As String = "" & photoName
                    If Me.mDeviceAFC.Exists(photoPath) Then
                        Me.mDeviceAFC.DeleteFileByAFC(photoPath)
                    End If
                End If
                Application.DoEvents()
            Next
            ' Clearing the list after the loop stops the next sync from deleting the same photos
            ' again.
            Me.mPhotoDB.DeletePhotos.Clear()
#End Region

            ' With nothing to upload the method returns here, so no success tip or failure message
            ' is shown.
            If Me.mPhotoDB.iPod.DicUploadFilesPhoto.Count = 0 Then
                Return
            End If

#Region "添加文件~~~"
            Me.mIsStopSync = False
            Me.mIsSyncing = True
            Me.mDataTotalTranSize = 0
            Me.mCompletedTotalSize = 0
            failedFiles = New List(Of String)

            Try
                For Each item As KeyValuePair(Of String, String) In Me.mPhotoDB.iPod.DicUploadFilesPhoto
                    ' A value that is not an existing file is treated as a folder and sized
                    ' recursively; a missing path makes GetFiles throw, and the Catch below ends
                    ' the sizing pass.
                    If File.Exists(item.Value) Then
                        Me.mDataTotalTranSize = Me.mDataTotalTranSize + New FileInfo(item.Value).Length
                    Else
                        Me.mDataTotalTranSize = Me.mDataTotalTranSize + Me.GetFolderSize(item.Value)
                    End If
                    If Me.mIsStopSync Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            If Not Me.mIsStopSync Then
                For Each item As KeyValuePair(Of String, String) In Me.mPhotoDB.iPod.DicUploadFilesPhoto
                    ' Creates the parent folder on the device before copying, so the copy has a
                    ' destination directory.
                    Me.mDeviceAFC.CheckFolder(Me.GetParentFolder(item.Key), Me.mDeviceAFC.MobileAfcHandle)
                    If Not Me.mDeviceAFC.CopyToPhoneByAFC(item.Value, item.Key, New DataTransferEventHandler(AddressOf Me.OnDataTransfer), Nothing, Me.mIsStopSync) Then
                        failedFiles.Add(item.Key)
                    End If
                    If Me.mIsStopSync Then
                        Exit For
                    End If
                Next
            End If

            ' Pending uploads are cleared even after a stop or a failure, so unsent items are not
            ' retried automatically.
            Me.mPhotoDB.iPod.ClearUploadFiles()
#End Region

            ' The success tip needs both no stop and no failures; a stopped run that had failures
            ' still shows the failure list.
            If Not Me.mIsStopSync AndAlso failedFiles.Count = 0 Then
                Me.ShowTip(Language.GetString("photomanage_warming_1"))
            End If

            If failedFiles.Count > 0 Then
                Dim fileList As String = ""
                For Each failedFile As String In failedFiles
                    ' Only the file name of each failed device path is listed, not its folder.
                    fileList = fileList & "" & Path.GetFileName(failedFile)
                Next
                MessageBox.Show(Language.GetString("photomanage_add_files_1") & Language.GetString("photomanage_add_files_2") & fileList, Language.GetString("photomanage_add_files_info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Sync path for VersionNumber 500 to 599, driven by each PhotoItem's Operation flag in
        ''' mSqlitePhotoDB instead of separate lists; DoSync clears that database afterwards.
        ''' </summary>
        Private Sub DoSyncOnPhoneNew()
            Dim failedFiles As List(Of String)

#Region "删除文件~~~"
            For Each photo As PhotoItem In Me.mSqlitePhotoDB.Photos
                If photo.Operation = pChangeType.Delete Then
                    Me.mDeviceAFC.DeleteFileByAFC(photo.FilePathOnPhone)
                    Application.DoEvents()
                End If
            Next
#End Region

#Region "添加文件~~~"
            Me.mIsStopSync = False
            Me.mIsSyncing = True
            Me.mDataTotalTranSize = 0
            Me.mCompletedTotalSize = 0
            failedFiles = New List(Of String)

            Try
                For Each photo As PhotoItem In Me.mSqlitePhotoDB.Photos
                    ' Only Copy items count toward the total; Delete items were handled in the
                    ' first loop.
                    If photo.Operation = pChangeType.Copy Then
                        If File.Exists(photo.FilePathOnPC) Then
                            Me.mDataTotalTranSize = Me.mDataTotalTranSize + New FileInfo(photo.FilePathOnPC).Length
                        Else
                            Me.mDataTotalTranSize = Me.mDataTotalTranSize + Me.GetFolderSize(photo.FilePathOnPC)
                        End If
                        If Me.mIsStopSync Then
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            If Not Me.mIsStopSync Then
                Me.mDeviceAFC.CreateDirectoryByAFC("")
                Me.mDeviceAFC.CreateDirectoryByAFC("")

                For Each photo As PhotoItem In Me.mSqlitePhotoDB.Photos
                    If photo.Operation = pChangeType.Copy Then
                        If Not Me.mDeviceAFC.CopyToPhoneByAFC(photo.FilePathOnPC, photo.FilePathOnPhone, New DataTransferEventHandler(AddressOf Me.OnDataTransfer), Nothing, Me.mIsStopSync) Then
                            ' Failures are recorded by their device path, which feeds the same
                            ' message box format as the older path.
                            failedFiles.Add(photo.FilePathOnPhone)
                        End If
                        If Me.mIsStopSync Then
                            Exit For
                        End If
                    End If
                Next
            End If
#End Region

            If Not Me.mIsStopSync AndAlso failedFiles.Count = 0 Then
                Me.ShowTip(Language.GetString("photomanage_warming_1"))
            End If

            If failedFiles.Count > 0 Then
                Dim fileList As String = ""
                For Each failedFile As String In failedFiles
                    fileList = fileList & "" & Path.GetFileName(failedFile)
                Next
                MessageBox.Show(Language.GetString("photomanage_add_files_1") & Language.GetString("photomanage_add_files_2") & fileList, Language.GetString("photomanage_add_files_info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Example: VersionNumber 520 fails the first test and passes neither the 600 nor the 500
        ''' branch condition, so it runs Reload, DoSyncOnPhoneNew, then Clear.
        ''' </summary>
        Private Sub DoSync(ByVal e As Boolean)
            ' CheckOperate can veto the sync, and then no UI state has been changed yet.
            If Not Me.CheckOperate(OperateType.Sync) Then
                Return
            End If

            Me.mNodeFolders.Loading = True
            Me.mIsProcessing = True
            Me.UpdateControlEnableState(False)

            Me.mDeviceAFC.StartSync()
            Me.mIsSyncing = True
            Me.SetProgress(Language.GetString(""), 0, 0, ProgressAction.Prepair)
            Me.UpdateControlEnableState(False)

            ' Lets the form repaint the disabled controls and the prepare state before the long
            ' blocking sync.
            Application.DoEvents()

#Region "同步到设备~~~"
            If Me.mDeviceAFC.VersionNumber >= 600 Then
                Me.mSqlitePhotoDB.Sync()
            ElseIf Me.mDeviceAFC.VersionNumber < 500 Then
                Me.mPhotoDB.Save()
                Me.DoSyncOnPhone()
            Else
                Me.mSqlitePhotoDB.Reload()
                Me.DoSyncOnPhoneNew()
                Me.mSqlitePhotoDB.Clear()
            End If
#End Region

            ' Template selections are dropped after every sync attempt, whichever branch ran.
            If Not Me.mSelectedTemplatFiles Is Nothing AndAlso Me.mSelectedTemplatFiles.Count > 0 Then Me.mSelectedTemplatFiles.Clear()

            ' The 600 and above branch never updates mDataTotalTranSize here, so only the older
            ' paths get this completion call.
            If Me.mDeviceAFC.VersionNumber < 600 Then
                Me.SetProgress("", Me.mDataTotalTranSize, Me.mDataTotalTranSize, ProgressAction.Completed)
            End If

            Me.ShowFile(True)
            Me.mDeviceAFC.EndSync()
            Me.UpdateControlEnableState(True)

            Me.mNodeFolders.Loading = False
            Me.mIsProcessing = False
            Me.SetBtnText()
            Me.UpdateButtonStatus()
        End Sub

        ''' <summary>
        ''' Returns the form to an idle state: progress back to Prepair at zero, the database
        ''' reloaded, and the form re-enabled with the normal cursor.
        ''' </summary>
        Private Sub ResetView()
            Me.SetProgress("", 0, Me.mDataTotalTranSize, ProgressAction.Prepair)
            Me.ShowFile(False)
            Me.SetLoading(False)
            Me.mSqlitePhotoDB.Load()
            Me.UpdateControlEnableState(True)
            Me.UseWaitCursor = False
            Me.Enabled = True
        End Sub

        Private Function IsPhotoFile(ByVal filePath As String) As Boolean
            Dim result As Boolean = False

            ' Lower-casing first makes the extension checks case-insensitive.
            filePath = filePath.ToLower()
            If filePath.EndsWith("") OrElse filePath.EndsWith("") OrElse filePath.EndsWith("") OrElse filePath.EndsWith("") OrElse filePath.EndsWith("") OrElse filePath.EndsWith("") Then
                result = True
            End If

            ' Extra extensions are accepted only in the photo library view on devices at
            ' VersionNumber 500 or above, and only when the first check failed.
            If Me.mCurrentSelect = ButtonSelect.PhotoLib AndAlso Not result AndAlso Me.mDeviceAFC.VersionNumber >= 500 Then
                If filePath.EndsWith("") OrElse filePath.EndsWith("") OrElse filePath.EndsWith("") Then
                    result = True
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Recursively sums file lengths; example: two files of 100 and 200 bytes plus a subfolder
        ''' holding a 50-byte file gives 350.
        ''' </summary>
        Private Function GetFolderSize(ByVal folder As String) As Long
            Dim size As Long = 0

            For Each fileName As String In Directory.GetFiles(folder)
                size = size + New FileInfo(fileName).Length
            Next
            ' Runs once per folder level, keeping the UI responsive on deep trees.
            Application.DoEvents()

            For Each subFolder As String In Directory.GetDirectories(folder)
                size = size + Me.GetFolderSize(subFolder)
            Next

            Return size
        End Function

        ''' <summary>
        ''' Takes the directory part via Path.GetDirectoryName; DoSyncOnPhone passes the result to
        ''' CheckFolder before each upload.
        ''' </summary>
        Private Function GetParentFolder(ByVal filePath As String) As String
            Return Replace(Path.GetDirectoryName(filePath), "", "")
        End Function

#End Region

    End Class
End Namespace
