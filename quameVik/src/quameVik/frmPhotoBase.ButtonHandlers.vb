' Handles the photo form's toolbar, view toggles, import menu, closing and drag-out events, and
' copies selected photos from the connected device to the PC. A save or drag-out reaches the
' overload that takes a folder and a list. That overload totals sizes for the progress display,
' downloads each file with a fallback path, and fills mDownloadFiles. UpdateTranslateStatus and
' SetFormStatus switch the progress row and the form's enabled state around each transfer. The
' mCancel field is shared between the abort button and the transfer loops.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    Protected Overrides Sub UpdateTranslateStatus(ByVal blnEnable As Boolean)
        ' This can be called from a transfer thread, so it re-invokes itself on the UI thread
        ' before touching any controls.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateTranslateStatusHandler(AddressOf UpdateTranslateStatus), blnEnable)
        Else
            ' Enabling collapses row 2 to a zero-height absolute row and hides the progress panel.
            ' Disabling gives it a fixed 30 pixels so the progress panel shows during a transfer.
            If blnEnable Then
                Me.tlpMain.RowStyles(2).SizeType = System.Windows.Forms.SizeType.Absolute
                Me.tlpMain.RowStyles(2).Height = 0
            Else
                Me.tlpMain.RowStyles(2).SizeType = System.Windows.Forms.SizeType.Absolute
                Me.tlpMain.RowStyles(2).Height = 30
            End If
            Me.pnlProgress.Visible = Not blnEnable
        End If
    End Sub

    Private Sub frmPhotoBase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Closes the thumbnail form along with this one, if it was ever created.
        If mPhotoThumb IsNot Nothing Then
            mPhotoThumb.Close()
        End If
    End Sub

    ''' <summary>
    ''' This only acts on the drop itself, and only when the cursor is outside the rectangle that
    ''' GetDeskTopBounds returns for this form. The selected files are then downloaded to the temp
    ''' folder and attached back to the drag data.
    ''' </summary>
    Private Sub mLstFile_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs)
        If e.Action = DragAction.Drop Then
            Dim strFiles As List(Of String) = Nothing
            ' This is cleared so the single-file rename branch in the worker overload does not
            ' reuse a path picked in an earlier save dialog.
            Me.mDownloadFileName = ""
            Dim rect As Rectangle = GetDeskTopBounds(Me)
            If (rect.Contains(Cursor.Position) = False) Then
                strFiles = Me.mDataObject.GetData(HDataFormats.FileDrop, True)
                If (strFiles IsNot Nothing AndAlso strFiles.Count > 0) Then
                    ' PhotoLib on devices whose VersionNumber is below 320 goes through
                    ' DownloadPhotoFromiThumb, with the form disabled around the call. Every other
                    ' case uses the list-based download.
                    If (mButtonSelect = ButtonSelect.PhotoLib AndAlso mDevice.VersionNumber < 320) Then
                        Me.SetFormStatus(False)
                        Me.DownloadPhotoFromiThumb(Folder.TempFolder, True)
                        Me.SetFormStatus(True)
                    Else
                        Me.DownLoadPhotoToPC(Folder.TempFolder, strFiles)
                    End If
                    ' mDownloadFiles holds only the paths written by this drop, because the worker
                    ' clears it first. Their array is stored in the data object under the
                    ' downloaded-files format.
                    If (Me.mDownloadFiles IsNot Nothing) AndAlso (Me.mDownloadFiles.Count > 0) Then
                        Dim obj As Object = Me.mDataObject.GetData(HDataFormats.welmeroFiledownloaded)
                        obj = Me.mDownloadFiles.ToArray
                        Me.mDataObject.SetData(HDataFormats.welmeroFiledownloaded, obj)
                    End If
                    e.Action = DragAction.Drop
                End If
            End If
        End If
    End Sub

    Private Sub btnAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This only raises a flag. The download loops check mCancel between files, and after a
        ' failed transfer before trying the fallback.
        Me.mCancel = True
    End Sub

    Private Sub btnViewLargeIcon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewLargeIcon.CheckedChanged
        ' CheckedChanged fires on both check and uncheck. The guards make sure OnViewLargeIcon
        ' runs only when the button becomes checked and the view actually changes.
        If (Me.btnViewLargeIcon.Checked = False) Then
            Exit Sub
        ElseIf (Me.mCurrentView = View.LargeIcon) Then
            Exit Sub
        End If
        Me.mCurrentView = View.LargeIcon
        Me.OnViewLargeIcon()
    End Sub

    Private Sub btnLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This reads btnViewList, not btnLarge. It switches to Details only when that button is
        ' newly checked and Details is not already the current view.
        If (Me.btnViewList.Checked = False) Then
            Exit Sub
        ElseIf (Me.mCurrentView = View.Details) Then
            Exit Sub
        End If

        Me.mCurrentView = View.Details
        Me.OnViewList()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Opens the import menu attached to btnImport, so its items pick between file import and
        ' folder import.
        Me.cmsImport.Show(Me.btnImport, New Point(0, Me.btnImport.Bottom))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.OnDelete()
    End Sub

    Private Sub btnDownLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Me.DownLoadPhotoToPC()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OnRefresh()
    End Sub

    Private Sub lstFile_MenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsOperate.Opening
        Me.OnMenuOpening()
    End Sub

    Private Sub tsmiImportFileButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImportFileButton.Click
        Me.OnImportFile()
    End Sub

    Private Sub tsmiImportFolderButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImportFolderButton.Click
        Me.ImportFolder()
    End Sub

    Private Sub btnImport_Click1(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.OnImportFile()
    End Sub

    Private Sub btnImportFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.OnImportFolder()
    End Sub

    Private Sub tsmiDeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OnDelete()
    End Sub

    Private Sub btnSaveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DownLoadPhotoToPC()
    End Sub

    Private Sub btnExport_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.SizeChanged
        ' Import is placed 10 pixels past GetButtonTotalSize and Delete 10 pixels after Import.
        ' Both stay level with Export when Export's size changes.
        Me.btnImport.Location = New Point(Me.GetButtonTotalSize + 10, Me.btnExport.Top)
        Me.btnDelete.Location = New Point(Me.btnImport.Right + 10, Me.btnImport.Top)
    End Sub

    Protected Overridable Sub DownLoadPhotoToPC()
        Dim lvwFile As ListView = Me.mLstFile
        ' With nothing selected, no dialog is shown and nothing is downloaded.
        If (lvwFile.SelectedItems.Count = 0) Then
            Exit Sub
        End If
        Dim strFilesOnPhone As List(Of String) = New List(Of String)
        Dim strFileName As String = ""
        Dim blnOther As Boolean = False

        For Each item As ListViewItem In lvwFile.SelectedItems
            If (Not item.Name.StartsWith("")) Then
                blnOther = True
            End If
            strFilesOnPhone.Add(item.Name)
            strFileName &= "" & item.Text & IIf(String.IsNullOrEmpty(Path.GetExtension(item.Text)), "", "")
        Next
        ' The suggested name has trailing semicolons removed and is capped at 100 characters. For
        ' example, a 150-character joined name keeps only its first 100 characters.
        strFileName = strFileName.TrimEnd(";"c)
        If (strFileName.Length > 100) Then
            strFileName = strFileName.Substring(0, 100)
        End If

        Dim dlgSave As SaveFileDialog = New SaveFileDialog()
        dlgSave.Filter = Language.GetString("") & ""
        dlgSave.Title = Language.GetString("")
        dlgSave.FileName = strFileName
        If (dlgSave.ShowDialog() <> DialogResult.OK) Then
            Exit Sub
        End If
        Dim strPCFolder As String = Path.GetDirectoryName(dlgSave.FileName)
        ' The full path chosen in the dialog is kept so the worker can use it as the exact target
        ' when only one file is selected.
        Me.mDownloadFileName = dlgSave.FileName

        ' The selected file names are always collected in strFilesOnPhone. In the iThumb branch,
        ' however, they are not passed on, and DownloadPhotoFromiThumb works from its own state.
        If (Me.mButtonSelect = ButtonSelect.PhotoLib) AndAlso (Me.mDevice.VersionNumber < 320 OrElse blnOther) Then
            Me.SetFormStatus(False)
            Me.DownloadPhotoFromiThumb(strPCFolder, False)
            Me.SetFormStatus(True)
        Else
            Me.DownLoadPhotoToPC(strPCFolder, strFilesOnPhone)
        End If
    End Sub

    ''' <summary>
    ''' Works in two passes over strFilesOnPhone. The first sums byte sizes into mTotalSize for the
    ''' progress bar, and the second downloads each file. Files that fail both download routes are
    ''' sorted into strPhotoName or strPhotoFolder and passed to downLoadPhotos at the end.
    ''' </summary>
    Protected Overridable Sub DownLoadPhotoToPC(ByVal strPCFolder As String, ByRef strFilesOnPhone As List(Of String))
        Me.SetFormStatus(False)
        Me.mCancel = False
        Me.mIsUpload = False
        Me.mTotalSize = 0
        Me.mTranslateSize = 0
        ' mDownloadFiles is reset so it reports only this run's successes, which QueryContinueDrag
        ' reads afterwards.
        Me.mDownloadFiles.Clear()
        Me.SetFormStatus(False)

        Me.ShowProgress("", 0, Me.mTotalSize, ProgressAction.Prepair)
        Me.UpdateButtonAbortStatus(True)
        Dim strPhotoFolder As List(Of String) = New List(Of String)
        Dim strPhotoName As List(Of String) = New List(Of String)

        Dim iphoneFolder As IntPtr = IntPtr.Zero
        ' PhotoLib, and other sources on VersionNumber 500 or above that are not Wallpaper, use
        ' the device's DefaultAfcHandle. Everything else opens a directory handle through
        ' iPhoneFileSystem.OpenDirectory.
        If (Me.mButtonSelect <> ButtonSelect.PhotoLib) Then
            If (mDevice.VersionNumber >= 500) AndAlso (Me.mButtonSelect <> ButtonSelect.Wallpaper) Then
                iphoneFolder = Me.mDevice.DefaultAfcHandle
            Else
                iphoneFolder = iPhoneFileSystem.OpenDirectory(Me.mDevice)
            End If
        Else
            iphoneFolder = Me.mDevice.DefaultAfcHandle
        End If
        For Each strFileName As String In strFilesOnPhone
            Dim fileStat As iPhoneFileInfo = Nothing
            ' Names that do not exist add nothing to the total. Directories are sized with
            ' GetDirectorySizeOniPhone, and files by their stat size.
            If ((Me.mDevice.Exists(iphoneFolder, strFileName))) Then
                If (Me.mDevice.IsDirectory(iphoneFolder, strFileName, fileStat)) Then
                    Me.mTotalSize += Me.GetDirectorySizeOniPhone(strFileName, iphoneFolder)
                Else
                    Me.mTotalSize += fileStat.GetFileSize
                End If
            End If
            If (Me.mCancel = True) Then
                ' Cancelling during sizing skips every download but still runs the cleanup at
                ' DO_EXIT, including downLoadPhotos with empty lists.
                GoTo DO_EXIT
            End If
        Next

        Dim blnRenamDialogFlg As Boolean = False
        Dim eDialogResult As FileOperate = FileOperate.None
        For Each strFileName As String In strFilesOnPhone
            Dim strPhotoPCPath As String = Path.Combine(strPCFolder, iPhoneFileSystem.GetName(strFileName))
            ' For a single file, the dialog path replaces the default folder-plus-name path. The
            ' phone file's extension is appended if the path lacks it, compared
            ' case-insensitively. For example, "C:\Pics\beach" for "IMG_1.JPG" becomes
            ' "C:\Pics\beach.JPG".
            If (strFilesOnPhone.Count = 1) Then
                If (Me.mDownloadFileName.Length > 0) Then
                    If (Me.mDownloadFileName.ToLower.EndsWith(Path.GetExtension(strFileName).ToLower)) Then
                        strPhotoPCPath = Me.mDownloadFileName
                    Else
                        strPhotoPCPath = Me.mDownloadFileName + Path.GetExtension(strFileName)
                    End If
                End If
            End If
            ' An existing PC file triggers the prompt only when several files are downloaded. A
            ' single file goes straight to DownFromPhone with its chosen path.
            If ((File.Exists(strPhotoPCPath) = True) AndAlso (strFilesOnPhone.Count > 1)) Then
                If (Me.mMessageForm Is Nothing) Then
                    Me.mMessageForm = New frmFileExist(Me.mApplication)
                End If
                ' Once the user ticks UnPrompt, the remembered eDialogResult is applied to every
                ' later conflict without showing the dialog again. Any result other than Cancel,
                ' Skip or CopyNew keeps the existing path.
                If (blnRenamDialogFlg = False) Then
                    Me.mMessageForm.Path = strPhotoPCPath
                    Me.mMessageForm.ShowDialog()
                    blnRenamDialogFlg = Me.mMessageForm.UnPrompt
                    eDialogResult = Me.mMessageForm.Operate
                End If

                If (eDialogResult = FileOperate.Cancel) Then
                    Me.mCancel = True
                    Exit For
                ElseIf (eDialogResult = FileOperate.Skip) Then
                    Continue For
                ElseIf (eDialogResult = FileOperate.CopyNew) Then
                    strPhotoPCPath = Me.CreateNewPathOnPC(strPhotoPCPath)
                End If
            End If
            ' A PNG that downloads successfully is re-saved over itself through
            ' iPhonePNG.ImageSaveAs.
            If (mDevice.DownFromPhone(iphoneFolder, strFileName, strPhotoPCPath, AddressOf DataTransferProgress)) Then
                If (strFileName.ToUpper.EndsWith(".PNG")) Then
                    iPhonePNG.ImageSaveAs(strPhotoPCPath, strPhotoPCPath)
                End If
                ' Copies the phone file's birth and modification times onto the PC file, except
                ' for wallpapers. Any exception while setting the times is ignored, so the file
                ' still counts as downloaded.
                If (Me.mButtonSelect <> ButtonSelect.Wallpaper) Then
                    Dim fileInfo As iPhoneFileInfo = Nothing
                    If (Not mDevice.IsDirectory(iphoneFolder, strFileName, fileInfo)) Then
                        Try
                            With New FileInfo(strPhotoPCPath)
                                .CreationTime = fileInfo.st_birthtime
                                .LastWriteTime = fileInfo.st_mtime
                            End With
                        Catch ex As Exception
                        End Try
                    End If

                End If
                Me.mDownloadFiles.Add(strPhotoPCPath)
            Else
                If (Me.mCancel = False) Then
                    ' When the handle-based download fails and the user has not cancelled, this
                    ' retries the same name under the iPhoneHFolder.cDCIM prefix.
                    Dim strThumbPath As String = iPhoneHFolder.cDCIM & strFileName
                    If (Me.mDevice.DownFromPhone(strThumbPath, strPhotoPCPath, AddressOf DataTransferProgress)) Then
                        If (strFileName.ToUpper.EndsWith(".PNG")) Then
                            iPhonePNG.ImageSaveAs(strPhotoPCPath, strPhotoPCPath)
                        End If
                        If (Me.mButtonSelect <> ButtonSelect.Wallpaper) Then
                            Dim fileInfo As iPhoneFileInfo = Nothing
                            If (Not mDevice.IsDirectory(strThumbPath, fileInfo)) Then
                                Try
                                    With New FileInfo(strPhotoPCPath)
                                        .CreationTime = fileInfo.st_birthtime
                                        .LastWriteTime = fileInfo.st_mtime
                                    End With
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                        Me.mDownloadFiles.Add(strPhotoPCPath)
                    ElseIf (Me.mDevice.Exists(strFileName) = False) Then
                        strPhotoName.Add(strFileName)
                    Else
                        strPhotoFolder.Add(strFileName)
                    End If
                End If
            End If
            If (Me.mCancel = True) Then
                Exit For
            End If
        Next
DO_EXIT:
        ' The bar is set to the full total, so it reads complete even after a cancel or skipped
        ' files.
        Me.ShowProgress("", Me.mTotalSize, Me.mTotalSize, ProgressAction.Completed)
        Me.SetFormStatus(True)
        Me.UpdateButtonAbortStatus(False)
        ' The finishing status text is shown only when the run was not cancelled and no file was
        ' left for downLoadPhotos.
        If (Me.mCancel = False) AndAlso (strPhotoFolder.Count = 0) Then
            If (strPhotoName.Count = 0) Then
                Me.UpdateMainLableText(Language.GetString(""))
            End If
        End If
        ' This runs even after a cancel, with whatever names were gathered before the loop
        ' stopped.
        Me.downLoadPhotos(strPhotoFolder, strPhotoName)
        Me.SetFormStatus(True)
    End Sub

End Class
End Namespace
