' Copies desktop images into the device's camera roll or photo library and then refreshes the
' form's list views and status text. CreateThumbnailsPhotoLibraryByJPEG and
' CreateThumbnailsPhotoLibraryByNonJPEG pick an extension filter and pass it to
' CreateThumbnailsPhotoLibrary, which gathers matching files and folder contents. In photo library
' mode it passes them to ShowConfirmSyncToiPhoneDoActionAsync; otherwise it flattens them into one
' list for UploadToPhoneThread. WorkThreadUploadDesktopImagesToPhone creates the device folders
' and copies the files between StartSync and EndSync, then AfterUploadRefreshAfterCopyImages
' reports the results on the UI thread. The work shares mCancel, mTotalSize, mButtonSelect and the
' two mobile path fields.
Imports System.IO
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    ''' <summary>
    ''' Receives the list items built for uploaded files whose device extension falls in the second
    ''' Select Case group.
    ''' </summary>
    Private listGridViewPhotoLibrary As Welmero.Components.tbListView
    ''' <summary>
    ''' Receives the list items built for uploaded files whose device extension falls in the first
    ''' Select Case group.
    ''' </summary>
    Private listCameraRoll As Welmero.Components.tbListView
    ''' <summary>
    ''' Cleared at the end of every upload, including a cancelled one.
    ''' </summary>
    Private listThumbnailWorkItemsPhotoLibraryInfoXML As Dictionary(Of String, String)
    ''' <summary>
    ''' Set during an upload from the camera roll path and the device version, but only when the
    ''' version number is 200 or more.
    ''' </summary>
    Private _strMobilePath_100APPLE As String
    Private _strMobilePath_CameraRoll As String

    ''' <summary>
    ''' The argument arrives as Object and is cast to List(Of String); Nothing returns at once, and
    ''' any other type throws in the cast and is only logged by the outer handler.
    ''' </summary>
    Private Sub WorkThreadUploadDesktopImagesToPhone(ByVal listFiles As Object)
        Try
            Dim listUploadFiles As List(Of String) = CType(listFiles, List(Of String))
            If listUploadFiles Is Nothing OrElse listUploadFiles.Count = 0 Then Return
            ' Resets the shared progress and cancel state; mCancel is checked after each step
            ' below so a cancel can stop the loops.
            mCancel = False
            mIsUpload = True
            mTotalSize = 0
            mTranslateSize = 0
            Me.ShowProgress("", 0, 0, ProgressAction.Prepair)
            Me.UpdateTranslateStatus(False)

            Me.UseWaitCursor = True
            SetControlStatus(False)
            Dim strDeviceProductType As String = ""
            Dim strDeviceVersion As String = ""
            Dim iPhoneIcon As Integer = 200
            strDeviceProductType = mDevice.ProductType
            strDeviceVersion = mDevice.ProductVersion
            ' The version text is padded on the right with zeros to at least three characters and
            ' then converted, so "43" becomes "430" = 430 and "5" becomes 500. A longer string is
            ' not cut, and text that is not numeric makes CInt throw, which ends the whole method
            ' through the outer handler.
            iPhoneIcon = CInt(strDeviceVersion.Replace("", "").PadRight(3, "0"c))
            Dim listAllFiles As New List(Of String)
            Dim listJpegFiles As New List(Of String)
            Dim listUploadFailFiles As New List(Of String)
            Dim listNewItems As New List(Of ListViewItem)
            Dim listNewItemsMov As New List(Of ListViewItem)
            Dim pathConverted As Object
            ' A file that fails to convert is recorded as failed and the loop goes on. Files
            ' already gathered in listAllFiles are still sized and copied below.
            Try
                Dim intTotalCount As Integer = listUploadFiles.Count
                Dim intProcessCount As Integer = 0
                ' The counter moves for every input file, supported or not, so the progress total
                ' matches the input count.
                For Each strImageFile As String In listUploadFiles
                    intProcessCount += 1
                    Try
                    If IsSupportedImage(strImageFile) Then
                        Me.ShowProgress(Path.GetFileName(strImageFile), intProcessCount, intTotalCount, ProgressAction.CreateThumbnail)
                        ' On a case-insensitive match the image is re-saved as JPEG into
                        ' mTempFolder, and from here on the temp copy is used instead of the
                        ' original.
                        If String.Compare(Path.GetExtension(strImageFile), "", True) = 0 Then
                            pathConverted = Path.Combine(mTempFolder, Path.GetFileNameWithoutExtension(strImageFile) & "")
                            Dim bmp As New Bitmap(strImageFile)
                            bmp.Save(pathConverted, Imaging.ImageFormat.Jpeg)
                            bmp.Dispose()
                            strImageFile = CStr(pathConverted)
                        End If
                        ' Only Camera and Vedio modes add files here; in any other mode
                        ' listAllFiles stays empty, so nothing is copied.
                        If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                            ' listJpegFiles is passed along and later decides which copied files
                            ' get list view items.
                            listAllFiles.AddRange(CreateTemporyImages(strImageFile, iPhoneIcon, listJpegFiles))
                        End If
                    End If
                    Catch exConvert As Exception
                        ' If the failure came after conversion, the temp path is what gets
                        ' recorded and later shown as failed.
                        listUploadFailFiles.Add(strImageFile)
                    End Try
                    ' Cancelling jumps past sizing, copying and syncing, but the completion code
                    ' at DO_EXIT still runs.
                    If mCancel Then
                        GoTo DO_EXIT
                    End If
                Next
            Catch ex As Exception

            End Try
            For Each desktopFilePath As String In listAllFiles
                ' Sums the byte sizes of the files to copy, which sets the range for the progress
                ' bar.
                mTotalSize += (New IO.FileInfo(desktopFilePath)).Length
                If mCancel Then GoTo DO_EXIT
            Next
            ' The generated files are added to the caller's own list object.
            listUploadFiles.AddRange(listAllFiles)
            Dim isiPad3Photo5 As Boolean = False
            Dim hServiceConnect As IntPtr = IntPtr.Zero
            ' When NeediPad3Photo5Fix holds in Camera or Vedio mode, the device's AFC handle is
            ' used and every device path must go through FormatToMobilePath; otherwise the photo
            ' sync service connection takes raw paths.
            If NeediPad3Photo5Fix(mDevice) AndAlso (mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio) Then
                hServiceConnect = mDevice.MobileAfcHandle
                isiPad3Photo5 = True
            Else
                hServiceConnect = GetPhotoSyncServiceConnect(mDevice)
                isiPad3Photo5 = False
            End If
            Dim listCopiedFiles As New List(Of String)
            ' Paired with EndSync in the Finally block, so the sync is ended even when copying
            ' throws.
            mDevice.StartSync()
            Try
            If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                Dim currentFolder As String = _strMobilePath_CameraRoll

                If isiPad3Photo5 Then
                    currentFolder = mDevice.FormatToMobilePath(currentFolder)
                End If
                mDevice.CheckFolder(currentFolder, hServiceConnect)

                ' For example, version "2" gives 200 and also checks the 100APPLE folder, while
                ' "13" gives 130 and checks only the camera roll.
                If iPhoneIcon >= 200 Then
                    _strMobilePath_100APPLE = GetFilePath100APPLE(_strMobilePath_CameraRoll, strDeviceVersion)
                    Dim newFolder As String = _strMobilePath_100APPLE
                    If isiPad3Photo5 Then
                        newFolder = mDevice.FormatToMobilePath(newFolder)
                    End If
                    mDevice.CheckFolder(newFolder, hServiceConnect)
                End If


            End If

            ' Maps each desktop file (key) to its device path (value); the keys come from
            ' listAllFiles.
            Dim dicNewFolder As Dictionary(Of String, String) = _GetFilesByNewFolder(listAllFiles, strDeviceVersion)

            For Each itemPair As KeyValuePair(Of String, String) In dicNewFolder

                Dim strMobileFilePath As String = itemPair.Value
                Dim strDesktopFilePath As String = itemPair.Key
                Dim strDevicePath As String = String.Empty
                Dim objMobileFileInfo As Welmero.Device.iPhoneFileInfo = Nothing
                If isiPad3Photo5 Then
                    strDevicePath = mDevice.FormatToMobilePath(strMobileFilePath)
                Else
                    strDevicePath = strMobileFilePath
                End If

                ' CopyToPhone reports byte progress through DataTransferProgress; a False result
                ' counts as a failed file.
                If mDevice.CopyToPhone(hServiceConnect, strDesktopFilePath, strDevicePath, AddressOf DataTransferProgress) Then
                    listCopiedFiles.Add(strDesktopFilePath)

                    ' Only files in listJpegFiles get list items, and only when IsDirectory
                    ' returns file info for the new device path.
                    If listJpegFiles.Contains(strDesktopFilePath) = True Then
                        mDevice.IsDirectory(hServiceConnect, strDevicePath, objMobileFileInfo)
                        If objMobileFileInfo IsNot Nothing Then
                            ' The device path's extension, in upper case, decides which list the
                            ' new item goes to. Extensions outside both groups get no item.
                            Select Case Path.GetExtension(strMobileFilePath).ToUpper
                                Case "", "", ""
                                    listNewItems.Add(
                                          CreateListViewItem_4X(
                                              strMobileFilePath,
                                              objMobileFileInfo,
                                              mCurrentView = View.LargeIcon,
                                              True, False
                                              )
                                          )
                                Case "", "", ""
                                    listNewItemsMov.Add(
                                          CreateListViewItem_4X(
                                              strMobileFilePath,
                                              objMobileFileInfo,
                                              mCurrentView = View.LargeIcon,
                                              True, False
                                              )
                                          )
                            End Select
                        End If
                    End If
                Else
                    ' A copy that failed because of a cancel is not reported as a failed file.
                    If mCancel Then Exit For
                    listUploadFailFiles.Add(itemPair.Key)
                End If
                If mCancel Then Exit For
            Next
            Catch exSync As Exception
                LoggerError("WorkThreadUploadFiles:" & exSync.StackTrace)
                ' The files not copied when the error came are reported as failed.
                For Each strFile As String In listAllFiles
                    ' Both Contains checks stop a file from being listed twice.
                    If Not listCopiedFiles.Contains(strFile) AndAlso Not listUploadFailFiles.Contains(strFile) Then listUploadFailFiles.Add(strFile)
                Next
            Finally
                mDevice.EndSync()
            End Try
            Select Case mButtonSelect
                Case ButtonSelect.Camera, ButtonSelect.Vedio
                    ' New items from the first extension group go to the camera roll view and
                    ' those from the second group to the photo library grid.
                    AddItemToListView(listCameraRoll, listNewItems, False, False)
                    AddItemToListView(listGridViewPhotoLibrary, listNewItemsMov, False, False)
            End Select

' Reached both after a normal run and on cancel; the progress is shown as complete with mTotalSize
' as both the done and the total value.
DO_EXIT:
            Me.ShowProgress("", CLng(mTotalSize), CLng(mTotalSize), ProgressAction.Completed)
            Me.UpdateTranslateStatus(True)


            Me.UseWaitCursor = False
            SetControlStatus(True)
            listThumbnailWorkItemsPhotoLibraryInfoXML.Clear()
            ' Builds the success or failure messages; this has to run before the counts and
            ' thumbnails below are refreshed.
            AfterUploadRefreshAfterCopyImages(iPhoneIcon, listNewItems, listNewItemsMov, listUploadFailFiles)
            lblFileCount.SelectedItemCount = GetCurrentListView.Items.Count


            ' Camera mode refreshes camera roll thumbnails and Vedio mode refreshes photo library
            ' thumbnails; other modes refresh neither.
            If mButtonSelect = ButtonSelect.Camera Then
                UpdateThumbnailCamera(listCameraRoll)
                Return
            ElseIf mButtonSelect = ButtonSelect.Vedio Then
                UpdateThumbnailPhotoLib(listGridViewPhotoLibrary)
            End If

        Catch ex As Exception
            LoggerError("WorkThreadUploadFiles:" & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Called from the upload code, which may run off the UI thread; in that case it calls itself
    ''' again through Invoke with the same arguments and returns.
    ''' </summary>
    Private Sub AfterUploadRefreshAfterCopyImages(ByVal iPhoneIcon As Integer, ByVal listNewItems As List(Of ListViewItem), ByVal listNewItemsMov As List(Of ListViewItem), ByVal listUploadFailFiles As List(Of String))
        If Me.InvokeRequired Then
            Dim d As New GetToCopyImagesDelegate(AddressOf AfterUploadRefreshAfterCopyImages)
            Me.Invoke(d, New Object() {iPhoneIcon, listNewItems, listNewItemsMov, listUploadFailFiles})
        Else

            If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                ' When any item was added, DeleteCameraDBFiles runs and a summary of photo and
                ' video counts is built.
                If listNewItemsMov.Count > 0 OrElse listNewItems.Count > 0 Then
                    Me.DeleteCameraDBFiles()
                    Dim strShowText As String = ""
                    If listNewItems.Count > 0 Then strShowText = strShowText & String.Format(Language.GetString("ALERT_UPLOAD_PHOTOS"), listNewItems.Count)
                    If listNewItemsMov.Count > 0 Then strShowText = strShowText & String.Format(Language.GetString("ALERT_UPLOAD_VEDIOS"), listNewItemsMov.Count)
                    strShowText &= vbCrLf & vbCrLf & Language.GetString("ALERT_MESSAGE_MENU_INFO1")
                    ' Devices whose VersionNumber is 500 or more get one extra line of menu
                    ' guidance.
                    If mDevice.VersionNumber >= 500 Then
                        strShowText &= vbCrLf & Language.GetString("ALERT_MESSAGE_MENU_INFO3")
                    End If
                    ' The summary box appears only when the version number is 320 or more; below
                    ' that the text is dropped, although DeleteCameraDBFiles has already run.
                    If iPhoneIcon >= 320 Then
                        tbMessageBox.Show(Me, strShowText, Language.GetString("ALERT_UPLOAD_PHOTO_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            End If


            ' The completion text appears only when nothing was cancelled and nothing failed.
            If mCancel = False AndAlso listUploadFailFiles.Count = 0 Then
                Me.UpdateMainLableText(Language.GetString("SAVE_PHOTOS_COMPLETED"))
            End If
            ' Lists every failed file by name, one per line, below the partial-upload messages.
            If listUploadFailFiles.Count > 0 Then
                Dim strNames As String = ""
                For Each filePath As String In listUploadFailFiles
                    strNames &= vbCrLf & Path.GetFileName(filePath)
                Next
                tbMessageBox.Show(Me, Language.GetString("PHOTOS_PARTIALLY_UPLOADED") & Language.GetString("PHOTOS_FILE_NOT_SUPPORTED") & strNames, Language.GetString("TITLE_SAVE_FAILED"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End If

    End Sub

    ''' <summary>
    ''' The extensions are upper case because CreateThumbnailsPhotoLibrary compares them with
    ''' upper-cased file extensions.
    ''' </summary>
    Private Sub CreateThumbnailsPhotoLibraryByJPEG(ByVal listFiles As Array)
        Dim extensions As New List(Of String)
        extensions.Add(".JPG")
        extensions.Add(".JPEG")
        extensions.Add(".JPE")
        CreateThumbnailsPhotoLibrary(listFiles, extensions)
        extensions.Clear()
    End Sub
    Private Sub CreateThumbnailsPhotoLibraryByNonJPEG(ByVal listFiles As Array)
        Dim extensions As New List(Of String)
        extensions.Add(".PNG")
        extensions.Add(".TIF")
        extensions.Add(".TIFF")
        extensions.Add(".BMP")
        extensions.Add(".ICO")
        extensions.Add(".PSD")
        extensions.Add(".XCF")
        extensions.Add(".TGA")
        CreateThumbnailsPhotoLibrary(listFiles, extensions)
        extensions.Clear()
    End Sub


    ''' <summary>
    ''' Returns at once when ContinueOnVersion rejects the photo function. An
    ''' UnauthorizedAccessException on a subfolder is logged and skipped; any other exception ends
    ''' the method through the outer handler without logging.
    ''' </summary>
    Private Sub CreateThumbnailsPhotoLibrary(ByVal listFiles As Array, ByVal listExtensions As List(Of String))
        If Not ContinueOnVersion(FunctionVersion.Photo) Then Return
        Try
            Dim listJPEGFiles As New List(Of String)
            Dim dicFolders As New Dictionary(Of String, List(Of String))
            Dim strExt As String
            If listFiles.Length > 0 Then
                ' Each element of the array is read as a String path.
                For Each itemPath As String In listFiles
                    strExt = Path.GetExtension(itemPath).ToUpper
                    If listExtensions.Contains(strExt) Then
                        listJPEGFiles.Add(itemPath)
                    ElseIf Directory.Exists(itemPath) Then

                        Me.AddFolderToDICH(itemPath, dicFolders, listExtensions)
                        Dim listSubFolders() As String = Directory.GetDirectories(itemPath)
                        For Each currentPath As String In listSubFolders
                            Try
                                Me.AddFolderToDICH(currentPath, dicFolders, listExtensions)
                            Catch exAccess As UnauthorizedAccessException
                                LoggerError("CreateThumbnailsPhotoLibrary:" & exAccess.Message)
                            End Try
                        Next

                    End If

                    ' Keeps window messages flowing while large selections are scanned.
                    Application.DoEvents()
                Next
                If listJPEGFiles.Count > 0 OrElse dicFolders.Count > 0 Then
                    ' Photo library mode keeps loose files and per-folder groups apart for the
                    ' confirm step; every other mode merges the folder files into one flat list.
                    If mButtonSelect = ButtonSelect.PhotoLib Then
                        Me.ShowConfirmSyncToiPhoneDoActionAsync(listJPEGFiles.ToArray, dicFolders, False)

                    Else


                        If dicFolders IsNot Nothing AndAlso dicFolders.Count > 0 Then
                            For Each dicF As List(Of String) In dicFolders.Values
                                For Each lmFilePath As String In dicF
                                    listJPEGFiles.Add(lmFilePath)
                                    Application.DoEvents()
                                Next
                            Next
                        End If

                        ' Starts the upload with the merged list of loose files and folder files.
                        Me.UploadToPhoneThread(listJPEGFiles)

                    End If

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Scans only the direct files of the folder. A folder with no matching file adds no entry, so
    ''' the dictionary never holds an empty list.
    ''' </summary>
    Private Sub AddFolderToDICH(ByVal currentPath As String, ByRef dicFolders As Dictionary(Of String, List(Of String)), ByVal listExtensions As List(Of String))
        Dim listJPEGFiles As New List(Of String)
        Dim strExt As String
        For Each itemPath As String In Directory.GetFiles(currentPath)
            strExt = Path.GetExtension(itemPath).ToUpper
            If listExtensions.Contains(strExt) Then
                listJPEGFiles.Add(itemPath)
            End If
            Application.DoEvents()
        Next
        If listJPEGFiles.Count > 0 Then
            ' Keys are folder names, not full paths, so two folders with the same name elsewhere
            ' are given distinct keys.
            Dim strNewFolder As String = Me.GetNewFolderName(Path.GetFileName(currentPath), dicFolders)
            dicFolders.Add(strNewFolder, listJPEGFiles)
        End If

    End Sub
    ''' <summary>
    ''' The suffix is always added to the original name, not chained: with "Trip" and "Trip_1"
    ''' already present, asking for "Trip" tries "Trip_1" and then returns "Trip_2".
    ''' </summary>
    Private Function GetNewFolderName(ByVal strFolderName As String, ByVal dicFolder As Dictionary(Of String, List(Of String))) As String
        Dim mResult As String = strFolderName
        Dim index As Integer = 0
        Do While dicFolder.ContainsKey(mResult)
            index += 1
            mResult = String.Format("{0}_{1}", strFolderName, index)
        Loop
        Return mResult
    End Function


    Private Sub MyPhotosUpdateFileCount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sends the formatted count from lblFileCount to the application's FILE_NUMBER label slot.
        mApplication.SetLabelText(Welmero.CoreFoundation.FunctionKey.FILE_NUMBER, GetCountString(lblFileCount))
    End Sub


    ''' <summary>
    ''' Besides the base behaviour, the same text goes to the FILE_NUMBER label slot, replacing any
    ''' file count shown there.
    ''' </summary>
    Protected Overrides Sub UpdateMainLableText(ByVal strText As String)
        MyBase.UpdateMainLableText(strText)
        mApplication.SetLabelText(Welmero.CoreFoundation.FunctionKey.FILE_NUMBER, strText)
    End Sub


    Private Sub Me_MyOptimizeStart(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ShowProgress(Language.GetString("STATUS_OPTIMIZING"), 0, 0, ProgressAction.Prepair)
    End Sub
    ''' <summary>
    ''' Shows the optimize progress as a transfer step, with the file name and the transferred and
    ''' total sizes from the event.
    ''' </summary>
    Private Sub Me_MyOptimizeProgress(ByVal sender As System.Object, ByVal e As SharePodLib.Parsers.Artwork.SyncPhotoEventArgs)
        Me.ShowProgress(Path.GetFileName(e.FileName), e.TransSize, e.TotalSize, ProgressAction.Transfer)
    End Sub

End Class
End Namespace
