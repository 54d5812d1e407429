' Runs the photo sync, library repair and upload work for the photo form, and works out
' device-side paths for the files being uploaded. SyncPhotoThread brackets its work between the
' device's StartSync and EndSync and picks a save/upload route by device VersionNumber (600+,
' 500+, or older). Upload names come from getCurDirectory, whose counter and phoneFolder are
' shared state: SpliteCreateImageFileFilterList reserves a name in mPhotoFileList, and
' makeFileNameDic reuses it or draws a fresh one. UploadToPhoneThread either uploads on the
' calling thread or starts a background thread.
Imports System.Threading

Imports Welmero.Components

Imports quameVik.Android
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    ''' <summary>
    ''' True only while SyncPhotoThread is between its setup and its Finally block.
    ''' </summary>
    Private mUpload As Boolean

    ''' <summary>
    ''' Maps a local source file to the IMG_nnnn base name already reserved for it, so
    ''' makeFileNameDic reuses that name instead of drawing a new one.
    ''' </summary>
    Private mPhotoFileList As Dictionary(Of String, String)
    Private folderName As String
    Private phoneFolder As String
    ''' <summary>
    ''' Last IMG number handed out in phoneFolder; getCurDirectory increments it before use and
    ''' wraps it past 999.
    ''' </summary>
    Private dirNameCount As Integer
    ''' <summary>
    ''' Extra files handed to ProcessFilterFiles after the library upload, only when the list is
    ''' non-empty.
    ''' </summary>
    Private listFilterFormat As List(Of String)

    Private Sub SyncPhotoThread()
        If Not Me.CheckDeviceReady(OperateType.Sync) Then
            Return
        End If

        Me.mUpload = True
        Me.SetButtonEnabled(False)
        Me.mDevice.StartSync()
        Try

        Me.mIsUpload = True
        Me.ShowProgress(Language.GetString("PREPAIR_DATA"), 0, 0, ProgressAction.Prepair)
        Me.UpdateTranslateStatus(False)

        Application.DoEvents()

        ' 600+ devices sync the thumb library directly, 500+ save, upload and then clear it, and
        ' older ones upload the photo database instead.
        If (Me.mDevice.VersionNumber >= 600) Then
            Me.mPhotoThumb.Sync()
        ElseIf (Me.mDevice.VersionNumber >= 500) Then
            Me.mPhotoThumb.Save()
            Me.UploadPhotoThumb()
            Me.mPhotoThumb.Clear()
        Else
            Me.mPhotoDB.Save()
            Me.UploadPhotoDB()
        End If

        If (Me.listFilterFormat IsNot Nothing AndAlso Me.listFilterFormat.Count > 0) Then
            Me.ProcessFilterFiles(Me.listFilterFormat)
        End If

        ' Only pre-600 devices get an explicit Completed progress report here.
        If (Me.mDevice.VersionNumber < 600) Then
            Me.ShowProgress("", Me.mTotalSize, Me.mTotalSize, ProgressAction.Completed)
        End If

        Finally
        ' Runs even if a step above throws, so the device sync is ended and the buttons and
        ' mUpload flag are restored.
        Me.SetFormStatus(True)
        Me.mDevice.EndSync() 'sync end

        Me.SetButtonEnabled(True)
        Me.mUpload = False
        End Try

        ' The file list and button state are refreshed only after the Finally block has finished.
        Me.RefreshFileList()
        Me.UpdateButtonStatus()
    End Sub

    Private Sub RepairPhotoLibThread()
        Me.ShowProgress("", 0, Me.mTotalSize, ProgressAction.Prepair)
        Me.UpdateTranslateStatus(False)

        Me.UpdateButtonAbortStatus(False)
        Me.mPhotoThumb.Repair()

        Me.SetFormStatus(True)
        Me.UpdateButtonAbortStatus(False)

        Me.SetButtonEnabled(True)
    End Sub

    Private Function GetThumbDirectory(ByVal strDirectory As String, ByVal strPhoneDirectory As String) As String
        Dim thumbDirectory As String = strDirectory.TrimEnd("/"c) & "/Thumbs/"

        ' Example: "/data/x/" becomes "/data/x/Thumbs/", and with phone directory "/DCIM/" it
        ' becomes "/data/x/DCIM/Thumbs/".
        If (strPhoneDirectory = "/DCIM/") Then
            thumbDirectory = thumbDirectory.Replace("/Thumbs/", "/DCIM/Thumbs/")
        ElseIf strPhoneDirectory.StartsWith("/Photos/") Then
            thumbDirectory = thumbDirectory.Replace("/Thumbs/", "/Photos/Thumbs/")
        End If

        Return thumbDirectory
    End Function

    Private Function getButtonSelect() As ButtonSelect
        Dim b As ButtonSelect
        If (Me.tvwDevice.SelectedNode IsNot Nothing) Then
            ' Unknown node names and no selection both fall back to Camera.
            Select Case (Me.tvwDevice.SelectedNode.Name)
                Case "Camera"
                    b = ButtonSelect.Camera
                Case "Vedio"
                    b = ButtonSelect.Vedio
                Case "Blog"
                    b = ButtonSelect.PhotoLib
                Case Else
                    b = ButtonSelect.Camera
            End Select
        Else
            b = ButtonSelect.Camera
        End If
        Return b
    End Function

    Private Function makeFileNameDic(ByRef listUploadFiles As List(Of String), ByVal phoneDirectory As String) As Dictionary(Of String, String)
        Dim retDic As New Dictionary(Of String, String)
        For Each filePath As String In listUploadFiles
            Dim targetFile As String = ""
            ' Only Camera and Vedio selections get a target; for any other selection each file
            ' maps to an empty string.
            Select Case MyBase.mButtonSelect
                Case ButtonSelect.Camera, ButtonSelect.Vedio
                    ' .ini files keep their own name under folderName, in a DCIM or Photos
                    ' subfolder matching the phone directory's prefix.
                    If (filePath.EndsWith(".ini") = True) Then
                        If phoneDirectory.StartsWith("/DCIM/") Then
                            targetFile = Me.folderName & "/DCIM/" & IO.Path.GetFileName(filePath)
                        ElseIf phoneDirectory.StartsWith("/Photos/") Then
                            targetFile = Me.folderName & "/Photos/" & IO.Path.GetFileName(filePath)
                        Else
                            targetFile = Me.folderName & "/" & IO.Path.GetFileName(filePath)
                        End If
                    Else
                        Dim tempFilePath As String = ""
                        Dim extenstion As String = IO.Path.GetExtension(filePath).ToUpper

                        If Me.mPhotoFileList.ContainsKey(filePath) Then
                            tempFilePath = Me.mPhotoFileList(filePath)
                        Else
                            tempFilePath = Me.getCurDirectory
                        End If

                        ' Example: "a.jpeg" with no reserved name and counter at 4 becomes
                        ' phoneFolder & "/IMG_0005.JPG"; the extension is uppercased and .JPEG
                        ' shortened to .JPG.
                        targetFile = Me.phoneFolder & "/" & tempFilePath & IIf(extenstion = ".JPEG", ".JPG", extenstion)
                    End If
            End Select
            ' Dictionary.Add throws if the same source path appears twice in the list.
            retDic.Add(filePath, targetFile)
        Next

        Return retDic
    End Function


    Private Function SpliteCreateImageFileFilterList(ByVal fileName As String, ByVal originLength As Integer, ByRef filterFileList As List(Of String)) As List(Of String)
        Dim listUploadFiles As New List(Of String)
        Dim tempFilePath As String = ""

        ' Below 320, a 75x75 thumbnail is made in a temp folder named after a newly reserved IMG
        ' name, and that name is recorded for the source file; the thumbnail is queued ahead of
        ' the original.
        If originLength < 320 Then
            Dim phone_dir_name As String = Me.getCurDirectory
            tempFilePath = Me.mTempFolder & phone_dir_name & "/IMG_0000.JPG"
            Welmero.CoreFoundation.Utility.CreateThumbnail(fileName, tempFilePath, New Size(75, 75), True)

            ' Throws if this source file was already given a name in this session.
            Me.mPhotoFileList.Add(fileName, phone_dir_name)


            listUploadFiles.Add(tempFilePath)
        End If
        listUploadFiles.Add(fileName)

        filterFileList.Add(fileName)

        Return listUploadFiles
    End Function


    ''' <summary>
    ''' Returns the first localized directory name with suffix 1, 2, 3... not yet in the library,
    ''' e.g. suffix 3 when 1 and 2 exist; the photo DB is checked below version 500, the thumb
    ''' library otherwise.
    ''' </summary>
    Private Function getImageDir() As Object
        Dim i As Integer = 1
        Dim ret_dir_name As String = Language.GetString("DIRECTORY_NAME_") & "{0}"
        If (Me.mDevice.VersionNumber < 500) Then
            Do While (mPhotoDB.ContainsFolder(String.Format(ret_dir_name, i)))
                i += 1
            Loop
        Else
            Do
                If (mPhotoThumb.ContainsFolder(String.Format(ret_dir_name, i)) = False) Then
                    Exit Do
                Else
                    i += 1
                End If
            Loop
        End If

        ret_dir_name = String.Format(ret_dir_name, i)

        Return ret_dir_name
    End Function

    Private Function getCurDirectory() As String
        Dim number As String
        Dim retDirName As String
        retDirName = "IMG_{0}"

        Me.dirNameCount += 1

        ' On rollover, Val reads the leading digits of the folder name, so "100APPLE" gives 100
        ' and the next folder becomes "101APPLE" under the directory GetiPhoneDirectory returns.
        If (Me.dirNameCount > 999) Then
            Me.dirNameCount = 1

            Dim folderNumber As Integer = CInt(Val(IO.Path.GetFileName(Me.phoneFolder.TrimEnd("/"c))))
            folderNumber += 1
            Me.phoneFolder = Me.GetiPhoneDirectory(Me.phoneFolder).TrimEnd("/"c) & String.Format("/{0}APPLE", folderNumber)
        End If
        ' Pads to four digits, e.g. 7 gives "IMG_0007".
        number = Me.dirNameCount.ToString.PadLeft(4, "0")

        Return String.Format(retDirName, number)
    End Function

    Public Sub UploadToPhoneThread(ByRef listUploadFiles As List(Of String))
        Dim uploadThread As Thread
        ' The 500+ non-wallpaper upload runs on the caller's thread and leaves uploadThread as
        ' Nothing, so no thread starts for it.
        If (mDevice.VersionNumber >= 500) Then
            If (Me.mButtonSelect <> ButtonSelect.Wallpaper) Then
                Me.UploadToPhoneThreadInner(Me.PrepareUploadFiles(listUploadFiles))
            Else
                uploadThread = New Thread(AddressOf Me.UploadToPhone_System_1_2)
            End If
        Else
            uploadThread = New Thread(AddressOf Me.UploadToPhone_System_1_2)

        End If

        If (uploadThread IsNot Nothing) Then
            ' A background thread does not keep the process alive once the foreground threads
            ' exit.
            uploadThread.IsBackground = True
            uploadThread.Start(listUploadFiles)
        End If

    End Sub
End Class
End Namespace
