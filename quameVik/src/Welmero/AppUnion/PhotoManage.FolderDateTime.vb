' Uploads photos for files passed in by a device-tree event, builds firmware-specific thumbnail
' bitmaps for early device versions, and detects changes to the device's photo data by reading
' modification times over AFC. The upload handler picks the camera roll or photo library view by
' VersionNumber. It then drains incoming and queued files in a loop, skipping paths already
' recorded in UploadedFiles. SavePhotoFolderDateTime stores the baseline that IsPhotoFolderChanged
' later compares with a fresh GetPhotoFolderDateTime, so it must run first for the comparison to
' mean anything.
Imports Welmero.CoreFoundation
Imports System.IO
Imports System.Windows
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private Sub tvwDevice_AfteriPodDeviceBinary(ByVal sender As Object, ByVal e As Welmero.Device.FuncFilesEventArgs)
        Dim files As List(Of String)
        mCurrentSelect = ButtonSelect.PhotoLib
        If Not Me.Visible Then
            Me.Show()
        End If
        ' While an upload is running, incoming files are only queued, and the loop below uploads
        ' them after the current batch.
        If IsUploading Then
            TempAddedFiles.AddRange(e.Files)
            Return
        End If
        If Not CheckDeviceReady(DeviceChecker.CheckType.Normal) Then
            Return
        End If
        HasUploaded = True
        ' Versions below 500 show the camera roll: 432 goes to CameraRollNode, while 500 or more
        ' goes to PhotoLibNode.
        If CurrentDevice.VersionNumber < 500 Then
            tvwDevice.SelectedNode = CameraRollNode
            LoadCameraRoll(False)
        Else
            tvwDevice.SelectedNode = PhotoLibNode
            LoadPhotoLib(False)
        End If
        files = New List(Of String)
        files.AddRange(e.Files)
        ' Each pass merges queued files, drops paths uploaded earlier, records the rest and
        ' uploads them. The pass repeats while new files were queued in the meantime.
        Do
            If TempAddedFiles.Count > 0 Then
                files.AddRange(TempAddedFiles)
                TempAddedFiles.Clear()
            End If
            ' The early return only checks the list before filtering. If every file was uploaded
            ' before, UploadPhotos still receives an empty array.
            If files.Count = 0 Then
                Return
            End If
            ' Pending UI events run here, so a re-entrant call can add to TempAddedFiles, and the
            ' Loop While condition picks that up.
            System.Windows.Forms.Application.DoEvents()
            If UploadedFiles Is Nothing Then
                UploadedFiles = New List(Of String)
            End If
            ' List.Remove drops only the first match, so a path listed twice in files stays once
            ' after this filter.
            For Each uploadedFile As String In UploadedFiles
                If files.Contains(uploadedFile) Then
                    files.Remove(uploadedFile)
                End If
            Next
            If files.Count > 0 Then
                For Each newFile As String In files
                    UploadedFiles.Add(newFile)
                Next
            End If
            UploadPhotos(files.ToArray(), Nothing, True)
            SetUploadState(False)
            ' Clearing makes the next pass contain only files queued since this pass began.
            files.Clear()
        Loop While TempAddedFiles.Count > 0
    End Sub

    ''' <summary>
    ''' Returns temp bitmap paths whose count and sizes depend on the ProductVersion prefix and
    ''' device name. Any version not starting with 1.1 or 1.2 gets an empty list, but the temp
    ''' folder is still created.
    ''' </summary>
    Private Function CreateThumbnails(ByVal fileName As String) As List(Of String)
        Dim li As New List(Of String)
        Dim iOSVersion As String = CurrentDevice.ProductVersion
        Dim deviceType As String = CStr(CurrentDevice.GetDeviceValue(Device.DeviceInfoKey.[DeviceName]))
        ' The GUID "N" format gives 32 hex digits without dashes, so each call gets its own
        ' folder. The trailing separator lets file names be appended by plain concatenation.
        Dim tmpThumbnailFolder As String = Path.Combine(CoreFoundation.Folder.TempFolder, Guid.NewGuid().ToString("N") & "\")
        CoreFoundation.Folder.CheckFolder(tmpThumbnailFolder)
        If iOSVersion.StartsWith("1.1") Then
            ' This branch needs CompareVersion against "1.1.1" to return the string "0" and the
            ' version to lack the 1.1.4 prefix. It then writes six files at two target sizes.
            If CoreFoundation.VersionCompare.CompareVersion(iOSVersion, "1.1.1") = "0" AndAlso Not iOSVersion.StartsWith("1.1.4") Then
                Dim thumb100 As String = tmpThumbnailFolder & "100.bmp"
                Dim thumb180 As String = tmpThumbnailFolder & "180.bmp"
                Dim thumb140 As String = tmpThumbnailFolder & "140.bmp"
                Dim thumb320 As String = tmpThumbnailFolder & "320.bmp"
                Dim thumb320_2 As String = tmpThumbnailFolder & "320_2.bmp"
                Dim thumb53 As String = tmpThumbnailFolder & "53.bmp"
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb100, New System.Drawing.Size(320, 480), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb180, New System.Drawing.Size(320, 480), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb140, New System.Drawing.Size(102, 154), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb320, New System.Drawing.Size(320, 480), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb320_2, New System.Drawing.Size(320, 480), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb53, New System.Drawing.Size(102, 154), True)
                li.Add(thumb100)
                li.Add(thumb180)
                li.Add(thumb140)
                li.Add(thumb320)
                li.Add(thumb320_2)
                li.Add(thumb53)
            ElseIf deviceType.ToLower().StartsWith("ipod1,1") Then
                ' The decoded image is shared by both ImageToCPBitmap calls and disposed after
                ' them. If it is Nothing, thumb33 and thumb53_1 are still added to the list
                ' without being written.
                Dim org As Image = CoreFoundation.Common.ImageFromFile(fileName)
                Dim thumb2 As String = tmpThumbnailFolder & "2.bmp"
                Dim thumb33 As String = tmpThumbnailFolder & "33.bmp"
                Dim thumb53 As String = tmpThumbnailFolder & "53.bmp"
                Dim thumb53_1 As String = tmpThumbnailFolder & "53_1.bmp"
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb2, New System.Drawing.Size(102, 154), True)
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb53, New System.Drawing.Size(102, 154), True)
                If org IsNot Nothing Then
                    Common.ImageToCPBitmap(org, thumb33)
                    System.Windows.Forms.Application.DoEvents()
                    Common.ImageToCPBitmap(org, thumb53_1)
                    System.Windows.Forms.Application.DoEvents()
                    org.Dispose()
                End If
                li.Add(thumb2)
                li.Add(thumb33)
                li.Add(thumb53)
                li.Add(thumb53_1)
            Else
                ' The fallback for 1.1 firmware makes one scaled thumbnail plus one CP bitmap from
                ' the full image.
                Dim org As Image = CoreFoundation.Common.ImageFromFile(fileName)
                Dim thumb200 As String = tmpThumbnailFolder & "200.bmp"
                Dim thumb410 As String = tmpThumbnailFolder & "410.bmp"
                CoreFoundation.Utility.CreateThumbnail(fileName, thumb200, New System.Drawing.Size(206, 308), True)
                If org IsNot Nothing Then
                    Common.ImageToCPBitmap(org, thumb410)
                    System.Windows.Forms.Application.DoEvents()
                    org.Dispose()
                End If
                li.Add(thumb200)
                li.Add(thumb410)
            End If
        ElseIf iOSVersion.StartsWith("1.2") Then
            Dim thumb200 As String = tmpThumbnailFolder & "200.bmp"
            CoreFoundation.Utility.CreateThumbnail(fileName, thumb200, New System.Drawing.Size(320, 480), True)
            li.Add(thumb200)
        End If
        Return li
    End Function

    Private Sub SavePhotoFolderDateTime()
        ' Below version 500 the stored baseline is left unchanged, so IsPhotoFolderChanged
        ' compares against whatever value was saved last.
        If CurrentDevice.VersionNumber >= 500 Then
            LastSystemPhotoFolderDateTime = GetPhotoFolderDateTime()
        End If
    End Sub

    ''' <summary>
    ''' Returns the newest modification time of three preference plists. The first existing file
    ''' sets the value unconditionally, and the later ones only when newer. If none exist, the
    ''' result is DateTime.MinValue.
    ''' </summary>
    Private Function GetPhotoFolderDateTime() As DateTime
        Dim folderDateTime As DateTime
        Dim iPhoneInfo As Welmero.Device.iPhoneFileInfo = Nothing
        Dim springBoardPath As String
        Dim peoplePickerPath As String
        Dim preferencesPath As String
        folderDateTime = DateTime.MinValue
        springBoardPath = "/var/mobile/Library/Preferences/com.apple.springboard.plist"
        peoplePickerPath = "/var/mobile/Library/Preferences/com.apple.PeoplePicker.plist"
        preferencesPath = "/var/mobile/Library/Preferences/com.apple.Preferences.plist"
        iPhoneInfo = Nothing
        If CurrentDevice.ExistsByAFC(springBoardPath) Then
            ' IsDirectory fills iPhoneInfo with the file's stats, and st_mtime is read from that.
            CurrentDevice.IsDirectory(CurrentDevice.MobileAfcHandle, springBoardPath, iPhoneInfo)
            If iPhoneInfo IsNot Nothing Then
                folderDateTime = iPhoneInfo.st_mtime
            End If
        End If
        If CurrentDevice.ExistsByAFC(peoplePickerPath) Then
            CurrentDevice.IsDirectory(CurrentDevice.MobileAfcHandle, peoplePickerPath, iPhoneInfo)
            ' Compare < 0 means the value so far is older. For example, springboard at 10:00 and
            ' PeoplePicker at 10:05 leave 10:05.
            If iPhoneInfo IsNot Nothing AndAlso DateTime.Compare(folderDateTime, iPhoneInfo.st_mtime) < 0 Then
                folderDateTime = iPhoneInfo.st_mtime
            End If
        End If
        If CurrentDevice.ExistsByAFC(preferencesPath) Then
            CurrentDevice.IsDirectory(CurrentDevice.MobileAfcHandle, preferencesPath, iPhoneInfo)
            If iPhoneInfo IsNot Nothing AndAlso DateTime.Compare(folderDateTime, iPhoneInfo.st_mtime) < 0 Then
                folderDateTime = iPhoneInfo.st_mtime
            End If
        End If
        iPhoneInfo = Nothing
        Return folderDateTime
    End Function

    ''' <summary>
    ''' Uses the modification time of the DCIM folder instead of the preference plists, with a
    ''' one-year-back fallback.
    ''' </summary>
    Private Function GetPhotoFolderDateTimeOld() As DateTime
        Dim folderDateTime As DateTime
        Dim iPhoneInfo As Welmero.Device.iPhoneFileInfo = Nothing
        Dim photoPath As String
        Dim defaultDateTime As DateTime = Now
        ' If the DCIM folder is absent or gives no stats, the result is one year before the
        ' current local time.
        folderDateTime = defaultDateTime.AddYears(-1)
        iPhoneInfo = Nothing
        photoPath = "/var/root/Media/DCIM"
        If CurrentDevice.ExistsByAFC(photoPath) Then
            ' The path is under /var/root but is read through MobileAfcHandle, the same handle the
            ' plist checks use.
            CurrentDevice.IsDirectory(CurrentDevice.MobileAfcHandle, photoPath, iPhoneInfo)
            If iPhoneInfo IsNot Nothing Then
                folderDateTime = iPhoneInfo.st_mtime
            End If
        End If
        Return folderDateTime
    End Function

    Private Function IsPhotoFolderChanged() As Boolean
        Dim changed As Boolean = False
        ' Any difference counts, whether newer or older. If no plist exists and the baseline is
        ' still DateTime.MinValue, both sides are MinValue and no change is reported.
        If DateTime.Compare(GetPhotoFolderDateTime(), LastSystemPhotoFolderDateTime) <> 0 Then
            changed = True
        End If
        Return changed
    End Function

    Private Sub NaviSyncDidComplete(ByVal sender As Object, ByVal e As EventArgs)

        ' When the sync-complete event fires, the photo database is written back as a plist
        ' through mPhotoDB.
        Dim fullSavePath As String = mPhotoDB.SavePlist()
    End Sub

End Class
End Namespace
