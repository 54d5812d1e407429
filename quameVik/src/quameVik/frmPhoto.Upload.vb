Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmPhoto

    Private Delegate Sub RefreshFileListHandler()

    ''' <summary>Whether the phone is connected and free for the job (a sync waits for the one running).</summary>
    Private Function CheckDeviceReady(ByVal type As OperateType) As Boolean
        If Not DeviceChecker.Check(mDevice, DeviceChecker.CheckType.Normal) Then Return False
        If type = OperateType.Sync AndAlso mDevice.IsSyncing Then Return False
        Return True
    End Function

    ''' <summary>Turns the screen's operation buttons on or off while photos go to the phone.</summary>
    Private Sub SetButtonEnabled(ByVal blnEnable As Boolean)
        SetControlStatus(blnEnable)
    End Sub

    ''' <summary>Sends the files of the photo database's new photos to the phone and deletes those removed (5.x).</summary>
    Private Sub UploadPhotoThumb()
        SyncPhotoLibrary()
    End Sub

    ''' <summary>Sends the photo library's new files to the phone and deletes those removed (before 5.x).</summary>
    Private Sub UploadPhotoDB()
        SyncCameraPhotos()
    End Sub

    ''' <summary>Drops the thumbnails made for the small pictures of the last upload, and forgets them.</summary>
    Private Sub ProcessFilterFiles(ByVal listFiles As List(Of String))
        For Each strFile As String In listFiles
            If mPhotoFileList IsNot Nothing AndAlso mPhotoFileList.ContainsKey(strFile) Then
                Dim strThumbFolder As String = mTempFolder & mPhotoFileList(strFile)
                Try
                    If Directory.Exists(strThumbFolder) Then Directory.Delete(strThumbFolder, True)
                Catch ex As Exception
                    Common.Log("ProcessFilterFiles: " & ex.Message)
                End Try
                mPhotoFileList.Remove(strFile)
            End If
        Next
        listFiles.Clear()
    End Sub

    ''' <summary>Reads the phone's photos again (on the window's thread).</summary>
    Private Sub RefreshFileList()
        If Me.InvokeRequired Then
            Me.Invoke(New RefreshFileListHandler(AddressOf RefreshFileList))
            Return
        End If
        Me.OnRefresh()
    End Sub

    ''' <summary>The folder that holds a folder of the phone: "/DCIM/100APPLE" gives "/DCIM/".</summary>
    Private Function GetiPhoneDirectory(ByVal strPhoneFolder As String) As String
        Dim strFolder As String = If(strPhoneFolder, String.Empty).TrimEnd("/"c)
        Return strFolder.Substring(0, strFolder.LastIndexOf("/"c) + 1)
    End Function

    ''' <summary>
    ''' Names the files for the camera folder of the phone: each picture gets the next free
    ''' IMG_nnnn name (small pictures a thumbnail beside them); gives (file here, path on the phone).
    ''' </summary>
    Private Function PrepareUploadFiles(ByVal listUploadFiles As List(Of String)) As Dictionary(Of String, String)
        mPhotoFileList = New Dictionary(Of String, String)
        listFilterFormat = New List(Of String)
        folderName = mDevice.iPath.Media.TrimEnd("/"c)
        phoneFolder = mDevice.iPath.Camera100APPLEFolder.TrimEnd("/"c)
        dirNameCount = 0
        If mDevice.Exists(phoneFolder) Then
            For Each strName As String In mDevice.GetFiles(phoneFolder, False)
                If strName.Length = 12 AndAlso strName.StartsWith("IMG_") Then
                    dirNameCount = Math.Max(dirNameCount, CInt(Val(strName.Substring(4, 4))))
                End If
            Next
        End If

        Dim listFiles As New List(Of String)
        For Each strFile As String In listUploadFiles
            If Not File.Exists(strFile) Then Continue For
            Dim intSide As Integer = Integer.MaxValue
            Try
                Using img As Image = Image.FromFile(strFile)
                    intSide = Math.Max(img.Width, img.Height)
                End Using
            Catch ex As Exception
                ' not a picture (a video): copied as it is
            End Try
            If intSide < Integer.MaxValue Then
                If intSide < 320 Then
                    ' the folder the thumbnail of a small picture is written into
                    Dim intNext As Integer = If(dirNameCount + 1 > 999, 1, dirNameCount + 1)
                    Folder.CheckFolder(mTempFolder & String.Format("IMG_{0}", intNext.ToString.PadLeft(4, "0"c)))
                End If
                listFiles.AddRange(SpliteCreateImageFileFilterList(strFile, intSide, listFilterFormat))
            Else
                listFiles.Add(strFile)
            End If
        Next
        Return makeFileNameDic(listFiles, phoneFolder & "/")
    End Function

    ''' <summary>Copies the named files to the phone with progress, then shows them.</summary>
    Private Sub UploadToPhoneThreadInner(ByVal dicFiles As Dictionary(Of String, String))
        Dim listFailed As New List(Of String)
        mCancel = False
        mIsUpload = True
        mTotalSize = 0
        mTranslateSize = 0
        For Each strFile As String In dicFiles.Keys
            mTotalSize += New FileInfo(strFile).Length
        Next
        ShowProgress(String.Empty, 0, mTotalSize, ProgressAction.Prepair)
        UpdateTranslateStatus(False)

        mDevice.StartSync()
        For Each pair As KeyValuePair(Of String, String) In dicFiles
            If mCancel Then Exit For
            mDevice.CheckFolder(GetiPhoneDirectory(pair.Value))
            If Not mDevice.CopyToPhone(pair.Key, pair.Value, AddressOf DataTransferProgress) Then
                listFailed.Add(pair.Key)
            End If
        Next
        mDevice.EndSync()

        ShowProgress(String.Empty, mTotalSize, mTotalSize, ProgressAction.Completed)
        UpdateTranslateStatus(True)
        If dicFiles.Count > listFailed.Count Then
            ' the phone makes its camera index anew from the folder
            DeleteCameraDBFiles()
        End If
        If listFilterFormat IsNot Nothing Then ProcessFilterFiles(listFilterFormat)
        If listFailed.Count > 0 AndAlso Not mCancel Then
            ShowErrorMsg(Language.GetString("Transmit Failed"), listFailed)
        End If
        RefreshFileList()
    End Sub

    ''' <summary>The upload thread (a List(Of String) of files): names the files and copies them.</summary>
    Private Sub UploadToPhone_System_1_2(ByVal state As Object)
        Dim listFiles As List(Of String) = TryCast(state, List(Of String))
        If listFiles Is Nothing OrElse listFiles.Count = 0 Then Return
        UploadToPhoneThreadInner(PrepareUploadFiles(listFiles))
    End Sub

End Class
End Namespace
