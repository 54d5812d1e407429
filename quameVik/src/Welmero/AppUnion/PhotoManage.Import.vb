' Imports files from the local disk into a connected phone's camera, video or wallpaper section.
' ConvertImageFileEx filters the given paths by extension and expands folders one level deep. In
' photo library mode it hands the files and folder groups to AddingPhoto after a limit check; in
' other modes it flattens them and passes the list to UploadToPhoneThread, or parks it in
' pendingUploadFiles. ThreadUploadFiles converts each file, sums the sizes of the results, copies
' them between StartSync and EndSync, then adds list items, restores the form and reports counts
' and failures. The stopflag field is checked between steps, so the upload can be stopped part
' way.
Imports Welmero.Components
Imports System.Runtime.InteropServices
Imports Welmero.Device
Imports Microsoft.Win32
Imports System.IO
Imports Welmero.CoreFoundation
Imports System.Data.SQLite

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Device whose AFC handles, version values and sync calls the upload uses.
        ''' </summary>
        Private iPhone As iPhoneDevice
        Private lv_Monent As tbListView
        Private lv_PhotoLib As tbListView
        ''' <summary>
        ''' Emptied at the end of every upload that reaches the DoExit label.
        ''' </summary>
        Private iPhoneFileImgMd5Dic As Dictionary(Of String, String)
        Private photoFilePath As String
        ''' <summary>
        ''' Set by ThreadUploadFiles from GeneratePhotoDatePath only when the numeric version is 200
        ''' or more; otherwise it keeps its previous value.
        ''' </summary>
        Private photoDatePath As String
        ''' <summary>
        ''' Folder where PNG files are rewritten as JPEG under the name "&lt;original&gt;.png.jpg".
        ''' </summary>
        Private tmpPath As String
        ''' <summary>
        ''' Reset to False at the start of each upload and checked after each converted file, each
        ''' size sum and each copy.
        ''' </summary>
        Private stopflag As Boolean
        Private stopisok As Boolean
        ''' <summary>
        ''' Sum of the byte sizes of the converted files; at completion it is reported as both the
        ''' done and the total value.
        ''' </summary>
        Private totalLength As Long
        Private totalWriteLength As Long
        ''' <summary>
        ''' Holds the last import list that was not uploaded because the DCIM move check failed;
        ''' each new deferral replaces it.
        ''' </summary>
        Private pendingUploadFiles As List(Of String)

        ''' <summary>
        ''' The argument is cast from Object, so Nothing or an empty list returns before any form
        ''' state changes, while a value of another type throws and ends in the outer Catch.
        ''' </summary>
        Private Sub ThreadUploadFiles(ByVal uploadFiles As Object)
            Try
                Dim files As List(Of String) = CType(uploadFiles, List(Of String))
                If files Is Nothing OrElse files.Count = 0 Then Return
                stopflag = False
                stopisok = True
                totalLength = 0
                totalWriteLength = 0
                ' From here on the form is busy and disabled; the DoExit block and the outer Catch
                ' both undo these four calls.
                SetProgress("", 0, 0, ProgressAction.Prepair)
                UpdateControlEnableState(False)
                SetBusyState(Me, True)
                SetFocus(Me, False)
                Dim productType, productVersion As String
                productType = ""
                productVersion = ""
                Dim ver As Integer = 200
                productType = iPhone.ProductType
                productVersion = iPhone.ProductVersion
                ' The dotted version becomes a number of at least three digits: "4.2.1" gives 421,
                ' "7.0" gives "70" padded to 700, and "10.3.1" gives 1031. A version with other
                ' characters throws and ends the upload in the outer Catch.
                ver = CInt(productVersion.Replace(".", "").PadRight(3, "0"c))

                ' Collects the files produced by the conversion helpers; only these are sized,
                ' mapped and copied.
                Dim listCalendar As New List(Of String)
                ' Filled by the conversion helpers; after a copy, only a file found in this list
                ' gets a list view item.
                Dim listWallpaper As New List(Of String)
                ' Gathers failures from both the conversion loop and the copy loop, so one error
                ' list is shown at the end.
                Dim copyError As New List(Of String)

                Dim listOfAllItems As New List(Of ListViewItem)
                Dim listOfGifAndVideoItems As New List(Of ListViewItem)
                Dim f As String
                ' An exception for one file records it as failed and the loop goes on with the
                ' remaining files.
                For Each f In files
                    Try
                        If File.Exists(f) Then

                            SetProgress(Path.GetFileName(f), 0, 0, ProgressAction.CreateThumbnail)

                            'check image
                            If String.Compare(Path.GetExtension(f), ".png", True) = 0 Then
                                'convert to jpg
                                Dim filenew As Object = Path.Combine(tmpPath, (Path.GetFileName(f) & ".jpg"))
                                ' The PNG is reloaded and saved as JPEG in tmpPath, and f is
                                ' pointed at that copy, so the helpers receive the JPEG. A failure
                                ' after this point records the temporary path instead of the
                                ' dropped one.
                                Dim imgpng As New Bitmap(f)
                                imgpng.Save(filenew, Imaging.ImageFormat.Jpeg)
                                Call myDispose(imgpng)
                                f = CStr(filenew)
                            End If

                            'copy to dir
                            If mCurrentSelect = ButtonSelect.Wallpaper Then
                                ' Wallpaper mode converts with the product type and camera or
                                ' video mode with the numeric version. In any other mode nothing
                                ' reaches listCalendar, so nothing is copied.
                                listCalendar.AddRange(ConvertWallpaperFiles(f, productType, listWallpaper))
                            ElseIf mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio Then
                                listCalendar.AddRange(OptimizeGraph(f, ver, listWallpaper))
                            End If
                        End If
                    Catch ex As Exception
                        Common.Log("Convert photo error" & ex.ToString())
                        copyError.Add(f)
                    End Try
                    ' Jumping to DoExit skips sizing, copying and list updates, but the form is
                    ' still restored and the messages are still built.
                    If stopflag Then GoTo DoExit
                Next f

                For Each fileCopy As String In listCalendar
                    ' Sizes are summed before copying, so the final progress call has a total. A
                    ' file the helper did not create throws here and reaches the outer Catch.
                    totalLength = (totalLength + New FileInfo(fileCopy).Length)
                    If stopflag Then GoTo DoExit
                Next fileCopy

                files.AddRange(listCalendar)
                Dim isApplied As Boolean = False
                Dim afcHandle As IntPtr = IntPtr.Zero
                ' A jailbroken device in camera or video mode copies through MobileAfcHandle with
                ' paths converted by FormatToMobilePath. Every other case uses AfcHandle with
                ' paths as given, and isApplied records which route applies.
                If iPhone.Jailbreaked AndAlso (mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio) Then
                    afcHandle = iPhone.MobileAfcHandle
                    isApplied = True
                Else
                    afcHandle = iPhone.AfcHandle
                    isApplied = False
                End If
                ' EndSync sits in the Finally block, so the sync session ends even if a copy or
                ' folder check throws.
                iPhone.StartSync()
                Try
                If mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio Then
                    Dim photoFolder As String = Me.photoFilePath
                    If isApplied Then photoFolder = iPhone.FormatToMobilePath(photoFolder)
                    ' The base folder is checked before the dated folder, because the dated path
                    ' is derived from it.
                    iPhone.CheckFolder(photoFolder, afcHandle)

                    ' For example, "4.2.1" gives 421 and gets a dated folder, while "1.1.4" gives
                    ' 114 and copies only into the base folder.
                    If ver >= 200 Then
                        photoDatePath = Me.GeneratePhotoDatePath(Me.photoFilePath, productVersion)
                        Dim photoDateFolder As String = photoDatePath
                        If isApplied Then photoDateFolder = iPhone.FormatToMobilePath(photoDateFolder)
                        iPhone.CheckFolder(photoDateFolder, afcHandle)
                    End If
                End If
                ' Each key is a local file and each value its destination path on the phone; being
                ' a Dictionary, each local file is copied once.
                Dim iPhoneListDirectoriesDic As Dictionary(Of String, String) = CreateListDirectoriesDic(listCalendar, productVersion)

                For Each item As KeyValuePair(Of String, String) In iPhoneListDirectoriesDic
                    Dim fileUpload As String = item.Key
                    Dim dirDate As String = item.Value

                    Dim phonePath As String = String.Empty
                    Dim FileInfoD As iPhoneFileInfo = Nothing
                    Dim fileExtension As String = String.Empty
                    If isApplied Then
                        phonePath = iPhone.FormatToMobilePath(dirDate)
                    Else
                        phonePath = dirDate
                    End If
                    ' CopyToPhone reports the bytes it writes through TransferProgressCallBack.
                    Dim result As Boolean = iPhone.CopyToPhone(afcHandle, fileUpload, phonePath, AddressOf TransferProgressCallBack)
                    If result Then
                        ' Only files listed in listWallpaper get a thumbnail. The target list is
                        ' chosen by the destination extension: JPG, PNG and MOV go to
                        ' listOfAllItems, and GIF, MP4 and M4V go to listOfGifAndVideoItems. Other
                        ' extensions are copied without a list entry.
                        If listWallpaper.Contains(fileUpload) Then
                            ' IsDirectory is used to fill FileInfoD for the copied path; when it
                            ' stays Nothing, no item is made.
                            iPhone.IsDirectory(afcHandle, phonePath, FileInfoD)
                            If FileInfoD IsNot Nothing Then
                                fileExtension = Path.GetExtension(dirDate).ToUpper()
                                If fileExtension = ".JPG" Then
                                    listOfAllItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                ElseIf fileExtension = ".PNG" Then
                                    listOfAllItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                ElseIf (fileExtension = ".MOV") Then
                                    listOfAllItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                ElseIf fileExtension = ".GIF" Then
                                    listOfGifAndVideoItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                ElseIf fileExtension = ".MP4" Then
                                    listOfGifAndVideoItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                ElseIf fileExtension = ".M4V" Then
                                    listOfGifAndVideoItems.Add(CreateListViewItem(dirDate, FileInfoD, mCurrentView = View.LargeIcon, True, False))
                                End If
                            End If
                        End If
                    Else
                        ' A copy that fails after a stop request is not counted as an error.
                        If Not stopflag Then
                            copyError.Add(item.Key)
                        End If
                    End If
                    ' Leaving the loop still runs EndSync and the list updates for the files
                    ' already copied.
                    If stopflag Then Exit For
                Next
                Finally
                iPhone.EndSync()
                End Try
                ' In wallpaper mode only listOfAllItems is shown, so GIF and video items built
                ' there are not added to any view.
                Select Case mCurrentSelect
                    Case ButtonSelect.Camera, ButtonSelect.Vedio
                        ItemsAdd(lv_Monent, listOfAllItems, False)
                        ItemsAdd(lv_PhotoLib, listOfGifAndVideoItems, False)
                    Case ButtonSelect.Wallpaper
                        ItemsAdd(lv_Wallpaper, listOfAllItems, False)
                End Select
' Reached both after a normal run and from the stop jumps; progress is set to totalLength of
' totalLength.
DoExit:
                SetProgress("", totalLength, totalLength, ProgressAction.Completed)
                SetFocus(Me, True)
                SetBusyState(Me, False)

                SetAbortVisible(False)
                UpdateControlEnableState(True)
                iPhoneFileImgMd5Dic.Clear()
                If mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio Then
                    ' The summary is built only when something was added. It is shown only when
                    ' the numeric version is 320 or more, so "3.1.3" (313) gets no dialog and
                    ' "4.0" (400) does.
                    If listOfGifAndVideoItems.Count > 0 OrElse listOfAllItems.Count > 0 Then
                        DoRefresh()
                        Dim strMsg As String = ""
                        If listOfAllItems.Count > 0 Then
                            strMsg = strMsg & String.Format(Language.GetString(""), listOfAllItems.Count)
                        End If
                        If listOfGifAndVideoItems.Count > 0 Then
                            strMsg = strMsg & String.Format(Language.GetString(""), listOfGifAndVideoItems.Count)
                        End If
                        strMsg = strMsg & "" & Language.GetString("")
                        ' Uses the device's VersionNumber property, not the ver value derived
                        ' above.
                        If iPhone.VersionNumber >= 500 Then
                            strMsg = strMsg & "" & Language.GetString("")
                        End If
                        If ver >= 320 Then
                            MessageBox.Show(strMsg, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
                ' The success tip appears only when the run was not stopped and nothing failed.
                If Not stopflag AndAlso copyError.Count = 0 Then
                    ShowTip(Language.GetString(""))
                End If
                If copyError.Count > 0 Then
                    Dim failedFileList As String = ""
                    ' Each failed path is shown through GetAppDataFileRelativePath and appended
                    ' after the two heading strings.
                    For Each filterFiles As String In copyError
                        failedFileList = failedFileList & "" & GetAppDataFileRelativePath(filterFiles)
                    Next filterFiles
                    MessageBox.Show(Language.GetString("") & Language.GetString("") & failedFileList, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.[Error])
                End If
                ' The count label is taken from whichever list view GetListView returns, then the
                ' view for the current section is redisplayed.
                SetItemCount(lblTotalCount, GetListView().Items.Count)
                If mCurrentSelect = ButtonSelect.Camera Then
                    Me.DisplayPic(lv_Monent)
                ElseIf mCurrentSelect = ButtonSelect.Vedio Then
                    Me.DisplayPic(lv_PhotoLib)
                ElseIf mCurrentSelect = ButtonSelect.Wallpaper Then
                    Me.DisplayPic(lv_Wallpaper)
                End If
            Catch ex As Exception
                ' Errors outside the inner loop end the upload here; they are logged and the form
                ' is restored.
                Common.Log("Upload photos error" & ex.ToString())
                ' A closed page has nothing left to restore.
                If Not Me.IsHandleCreated Then Return
                SetProgress("", totalLength, totalLength, ProgressAction.Completed)
                SetFocus(Me, True)
                SetBusyState(Me, False)
                SetAbortVisible(False)
                UpdateControlEnableState(True)
            End Try
        End Sub

        ''' <summary>
        ''' The eight extensions are stored in upper case because ConvertImageFileEx upper-cases
        ''' each path's extension before the lookup.
        ''' </summary>
        Private Sub ConvertImageFileExAryString(ByVal droppedPaths As Array)
            Dim listExtensions As List(Of String) = New List(Of String)()
            listExtensions.Add(".JPG")
            listExtensions.Add(".MP4")
            listExtensions.Add(".JPEG")
            listExtensions.Add(".PNG")
            listExtensions.Add(".BMP")
            listExtensions.Add(".GIF")
            listExtensions.Add(".MOV")
            listExtensions.Add(".M4V")
            Call ConvertImageFileEx(droppedPaths, listExtensions)
            listExtensions.Clear()
        End Sub

        ''' <summary>
        ''' A narrower set than ConvertImageFileExAryString: ".JPEG", ".BMP" and the video
        ''' extensions are rejected here.
        ''' </summary>
        Private Sub ConvertImageFileExAryPhoto(ByVal droppedPaths As Array)
            Dim listExtensions As List(Of String) = New List(Of String)()
            listExtensions.Add(".PNG")
            listExtensions.Add(".GIF")
            listExtensions.Add(".JPG")
            Call ConvertImageFileEx(droppedPaths, listExtensions)
            listExtensions.Clear()
        End Sub

        Private Sub ConvertImageFileEx(ByVal droppedPaths As Array, listExtensions As List(Of String))

            ' When EnableOperation refuses the import, nothing is scanned and no upload starts.
            If (Not EnableOperation(OperationType.Import)) Then
                Return
            End If

            Try
                Dim ext As String
                Dim extItem As String
                Dim listImportFiles As List(Of String) = New List(Of String)()
                Dim allListDiretories As New Dictionary(Of String, List(Of String))
                If droppedPaths.Length > 0 Then

                    ' Every element of the array must be a String, because the For Each casts each
                    ' one.
                    For Each itemPath As String In droppedPaths
                        ext = Path.GetExtension(itemPath).ToUpper
                        ' The extension test runs before the directory test, so a path with an
                        ' accepted extension is taken as a file even if it is a folder.
                        If listExtensions.Contains(ext) Then
                            listImportFiles.Add(itemPath)
                        ElseIf Directory.Exists(itemPath) Then
                            ' Directory.GetFiles returns only the top level, so files in
                            ' subfolders are not imported.
                            Dim listdirFolder As String() = Directory.GetFiles(itemPath)
                            Dim listdir As New List(Of String)
                            For Each phit As String In listdirFolder
                                extItem = Path.GetExtension(phit).ToUpper
                                If listExtensions.Contains(extItem) Then
                                    listdir.Add(phit)
                                End If
                                ' DoEvents lets the form keep handling messages while a large
                                ' folder is scanned.
                                Application.DoEvents()
                            Next
                            If listdir.Count > 0 Then
                                ' Folders with the same name are grouped under one entry.
                                If allListDiretories.ContainsKey(Path.GetFileName(itemPath)) Then
                                    ' For example, dropping both "C:\a\Pics" and "D:\b\Pics" puts
                                    ' both folders' files under the single key "Pics".
                                    allListDiretories(Path.GetFileName(itemPath)).AddRange(listdir)
                                Else
                                    allListDiretories.Add(Path.GetFileName(itemPath), listdir)
                                End If
                            End If
                        End If
                        Application.DoEvents()
                    Next itemPath

                    If listImportFiles.Count > 0 OrElse allListDiretories.Count > 0 Then
                        ' The photo library path flattens everything only to test the camera roll
                        ' limit, then passes the loose files and the folder groups separately to
                        ' AddingPhoto.
                        If mCurrentSelect = ButtonSelect.PhotoLib Then
                            Dim listfull As New List(Of String)
                            If listImportFiles.Count > 0 Then
                                listfull.AddRange(listImportFiles.ToArray)
                            End If

                            For Each pJ As Object In allListDiretories.Values
                                Dim plist As List(Of String) = DirectCast(pJ, List(Of String))
                                If plist.Count > 0 Then
                                    listfull.AddRange(plist.ToArray)
                                End If
                            Next
                            ' The import stops here only when the limit is exceeded and the DCIM
                            ' move check also fails.
                            If (IsCameraRollPathImageOverLimit(listfull.ToArray()) AndAlso Not chkPhotoMoveToDcimAllot()) Then
                                Return
                            End If

                            listfull.Clear()
                            listfull = Nothing

                            AddingPhoto(listImportFiles.ToArray, allListDiretories, False)

                        Else
                            ' Other sections flatten the folder files into listImportFiles. In
                            ' wallpaper mode only folder files are checked with
                            ' canAddImageResolution; loose files were added earlier without that
                            ' check.
                            If Not IsNothing(allListDiretories) AndAlso allListDiretories.Count > 0 Then
                                For Each items As Object In allListDiretories.Values
                                    For Each tmp As String In DirectCast(items, List(Of String))
                                        If mCurrentSelect = ButtonSelect.Wallpaper Then
                                            If Me.canAddImageResolution(tmp) Then listImportFiles.Add(tmp)
                                        Else
                                            listImportFiles.Add(tmp)
                                        End If
                                        Application.DoEvents()
                                    Next
                                Next

                            End If
                            ' When the DCIM move is not allowed, the list is kept in pendingUploadFiles
                            ' and nothing is uploaded now. Clear acts on the previous list before
                            ' the reference is replaced.
                            If Not chkPhotoMoveToDcimAllot() Then
                                If pendingUploadFiles Is Nothing Then
                                    pendingUploadFiles = New List(Of String)
                                End If
                                pendingUploadFiles.Clear()
                                pendingUploadFiles = listImportFiles
                                Return
                            End If

                            ' Reached only when chkPhotoMoveToDcimAllot returns True.
                            UploadToPhoneThread(listImportFiles)

                        End If
                    End If
                End If

            Catch ex As Exception
                ' Errors are only logged, so a failed scan shows no message to the user.
                Common.Log("Import photos error" & ex.ToString())
            End Try
        End Sub

        ''' <summary>
        ''' Both branches call ConvertImageFileExAryString, so a chosen folder is filtered with the
        ''' eight-extension list in every section.
        ''' </summary>
        Private Sub ImportFolder()
            If Not EnableOperation(OperationType.Import) Then
                Exit Sub
            End If
            Dim folderBrowseFile As FolderBrowserDialog
            folderBrowseFile = New FolderBrowserDialog
            ' The dialog cannot create folders, so only an existing folder can be picked; one
            ' folder is wrapped into a single-element array.
            folderBrowseFile.ShowNewFolderButton = False
            If folderBrowseFile.ShowDialog() = DialogResult.OK Then
                Dim listOfPath As List(Of String) = New List(Of String)()
                listOfPath.Add(CStr(folderBrowseFile.SelectedPath))
                If mCurrentSelect = ButtonSelect.Vedio Then
                    Call Me.ConvertImageFileExAryString(listOfPath.ToArray)
                Else
                    Call Me.ConvertImageFileExAryString(listOfPath.ToArray)
                End If
            End If
        End Sub
    End Class
End Namespace
