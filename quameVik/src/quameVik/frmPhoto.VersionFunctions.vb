Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>The photo screen's functions whose use depends on the phone's system version.</summary>
Public Enum FunctionVersion
    Photo
End Enum

Partial Public Class frmPhoto

    Private Delegate Sub GetToCopyImagesDelegate(ByVal iPhoneIcon As Integer, ByVal listNewItems As List(Of ListViewItem), ByVal listNewItemsMov As List(Of ListViewItem), ByVal listUploadFailFiles As List(Of String))

    Private Shared ReadOnly SupportedImageExtensions As String() = {".JPG", ".JPEG", ".JPE", ".PNG", ".BMP", ".GIF", ".TIF", ".TIFF", ".MOV", ".MP4", ".M4V"}

    ''' <summary>Whether the phone's camera roll takes the file (a picture or video of a kind it shows).</summary>
    Private Function IsSupportedImage(ByVal strFile As String) As Boolean
        Return File.Exists(strFile) AndAlso Array.IndexOf(SupportedImageExtensions, Path.GetExtension(strFile).ToUpper()) >= 0
    End Function

    ''' <summary>
    ''' The files that go to the camera folder for a picture: the picture, and for the phones of
    ''' small screens (iPhoneIcon under 320) a 75x75 thumbnail beside it. The picture is noted in
    ''' listJpegFiles (the files the list shows once copied).
    ''' </summary>
    Private Function CreateTemporyImages(ByVal strImageFile As String, ByVal iPhoneIcon As Integer, ByVal listJpegFiles As List(Of String)) As List(Of String)
        Dim listFiles As New List(Of String)
        listFiles.Add(strImageFile)
        listJpegFiles.Add(strImageFile)
        If iPhoneIcon < 320 AndAlso Array.IndexOf(New String() {".MOV", ".MP4", ".M4V"}, Path.GetExtension(strImageFile).ToUpper()) < 0 Then
            Dim strThumb As String = Path.Combine(Path.Combine(mTempFolder, "Thumbs"), Path.GetFileNameWithoutExtension(strImageFile) & ".THM")
            Folder.CheckFolder(Path.GetDirectoryName(strThumb))
            If Utility.CreateThumbnail(strImageFile, strThumb, New Size(75, 75), True) Then
                listFiles.Add(strThumb)
            End If
        End If
        Return listFiles
    End Function

    ''' <summary>Whether the phone is an iPad 3 on system 5, whose camera roll is written through the media connection with its own paths.</summary>
    Private Shared Function NeediPad3Photo5Fix(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso (If(device.ProductType, String.Empty)).StartsWith("iPad3,") AndAlso device.VersionNumber >= 500 AndAlso device.VersionNumber < 600
    End Function

    ''' <summary>The connection the photos are written through (the phone's media file service).</summary>
    Private Shared Function GetPhotoSyncServiceConnect(ByVal device As iPhoneDevice) As IntPtr
        Return device.DefaultAfcHandle
    End Function

    ''' <summary>The camera roll's picture folder (100APPLE) under the camera folder.</summary>
    Private Shared Function GetFilePath100APPLE(ByVal strCameraRollPath As String, ByVal strDeviceVersion As String) As String
        Return If(strCameraRollPath, String.Empty).TrimEnd("/"c) & "/100APPLE"
    End Function

    ''' <summary>
    ''' The path on the phone of each file to copy (file here, path there): the pictures take the
    ''' next free IMG_nnnn names of the 100APPLE folder, a thumbnail (.THM) the name of its picture.
    ''' </summary>
    Private Function _GetFilesByNewFolder(ByVal listFiles As List(Of String), ByVal strDeviceVersion As String) As Dictionary(Of String, String)
        Dim dicFiles As New Dictionary(Of String, String)
        Dim strFolder As String = If(String.IsNullOrEmpty(_strMobilePath_100APPLE), mDevice.iPath.Camera100APPLEFolder.TrimEnd("/"c), _strMobilePath_100APPLE.TrimEnd("/"c))
        Dim intNumber As Integer = 0
        If mDevice.Exists(strFolder) Then
            For Each strName As String In mDevice.GetFiles(strFolder, False)
                If strName.Length = 12 AndAlso strName.StartsWith("IMG_") Then
                    intNumber = Math.Max(intNumber, CInt(Val(strName.Substring(4, 4))))
                End If
            Next
        End If
        Dim dicNames As New Dictionary(Of String, String)
        For Each strFile As String In listFiles
            If dicFiles.ContainsKey(strFile) Then Continue For
            Dim strName As String
            If String.Compare(Path.GetExtension(strFile), ".THM", True) = 0 AndAlso dicNames.ContainsKey(Path.GetFileNameWithoutExtension(strFile)) Then
                strName = dicNames(Path.GetFileNameWithoutExtension(strFile)) & ".THM"
            Else
                intNumber += 1
                strName = "IMG_" & intNumber.ToString().PadLeft(4, "0"c)
                dicNames(Path.GetFileNameWithoutExtension(strFile)) = strName
                strName &= Path.GetExtension(strFile).ToUpper().Replace(".JPEG", ".JPG")
            End If
            dicFiles.Add(strFile, strFolder & "/" & strName)
        Next
        Return dicFiles
    End Function

    Private Sub LoggerError(ByVal strMessage As String)
        Common.Log(strMessage)
    End Sub

    ''' <summary>Whether the phone's system lets the function run now (the screen's checks of its photo database).</summary>
    Private Function ContinueOnVersion(ByVal func As FunctionVersion) As Boolean
        Return CheckCanOperate(PhotoOperateType.Import)
    End Function

    ''' <summary>Asks how the pictures go into the photo library and adds them (on a thread).</summary>
    Private Sub ShowConfirmSyncToiPhoneDoActionAsync(ByVal files() As String, ByVal dicFolders As Dictionary(Of String, List(Of String)), ByVal blnWallpaperLoad As Boolean)
        AddPhotos(files, dicFolders, blnWallpaperLoad)
    End Sub

    ''' <summary>The count text a label shows.</summary>
    Private Function GetCountString(ByVal lbl As Label) As String
        Return lbl.Text
    End Function

End Class
End Namespace
