' Prepares media from the computer for a connected device and starts the upload.
' NewCameraFilePaths writes thumbnail and full copies into deviceCacheFolder, GetUploadPaths maps
' each local file to a destination on the device, and UploadToPhoneThread hands the list to the
' transfer routine. They share state: cameraFileIndex numbers the cache files, thumbnailNames and
' mCurrentSelect steer path choice, and photoDevice.VersionNumber compared with 500 selects
' between two code paths in several methods. NextAlbumName and ButtonForSelectedNode read the
' photo database and the device tree to pick an album name and a ButtonSelect.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Its VersionNumber picks branches in NewCameraFilePaths, NextAlbumName and
    ''' UploadToPhoneThread, and its iPath gives the wallpaper folder.
    ''' </summary>
    Private photoDevice As Welmero.Device.iPhoneDevice
    Dim thumbnailNames As Dictionary(Of String, String)
    Private cameraRollFolder As String
    Private cameraUploadRoot As String
    ''' <summary>
    ''' Only ever incremented in this code, so cache file numbers keep rising for the life of the
    ''' form.
    ''' </summary>
    Private cameraFileIndex As Integer
    ''' <summary>
    ''' Joined to names with plain concatenation, so any separator must already be in this value or
    ''' in what GetCameraFileName returns.
    ''' </summary>
    Private deviceCacheFolder As String

    ''' <summary>
    ''' Each call advances cameraFileIndex once, so a thumbnail and its copy share one counter value and differ
    ''' only in the category passed to GetCameraFileName. An empty listName still uses up a number and returns an
    ''' empty list.
    ''' </summary>
    Private Function NewCameraFilePaths(ByVal sourceFile As String, ByVal listName As String, ByRef fullCopies As List(Of String)) As List(Of String)
Dim strPhoneThumbTest As String
Dim strPhoneOrginFileTest As String
Dim listTest As List(Of String)
listTest = New List(Of String)
cameraFileIndex = (cameraFileIndex + 1)
If Not (listName.Length <= 0) Then
' Prefix tests here ignore case, so a name such as "albumlist2" also takes this branch.
If listName.StartsWith("AlbumList", StringComparison.OrdinalIgnoreCase) Then
strPhoneThumbTest = deviceCacheFolder + GetCameraFileName( _
 CType(3, CameraFile.FileKind), cameraFileIndex)
strPhoneOrginFileTest = deviceCacheFolder + GetCameraFileName( _
 CType(1, CameraFile.FileKind), cameraFileIndex)
Welmero.CoreFoundation.Utility.CreateThumbnail(sourceFile, strPhoneThumbTest, New Size(150, 150), True)
' Passing True lets an existing cache file with the same name be overwritten.
File.Copy(sourceFile, strPhoneOrginFileTest, True)
listTest.Add(strPhoneThumbTest)
listTest.Add(strPhoneOrginFileTest)
' fullCopies receives only the full copies, while the returned list holds every thumbnail/copy pair in the
' order written.
fullCopies.Add(strPhoneOrginFileTest)
ElseIf listName.StartsWith("FullScreenList", StringComparison.OrdinalIgnoreCase) Then
Dim strPhoneThumbTest_Thumb As String
Dim strPhoneFileTest_Thumb As String
strPhoneThumbTest_Thumb = deviceCacheFolder + GetCameraFileName( _
 CType(2, CameraFile.FileKind), cameraFileIndex)
strPhoneFileTest_Thumb = deviceCacheFolder + GetCameraFileName( _
 CType(0, CameraFile.FileKind), cameraFileIndex)
Welmero.CoreFoundation.Utility.CreateThumbnail(sourceFile, strPhoneThumbTest_Thumb, New Size(75, 75), True)
File.Copy(sourceFile, strPhoneFileTest_Thumb, True)
listTest.Add(strPhoneThumbTest_Thumb)
listTest.Add(strPhoneFileTest_Thumb)
fullCopies.Add(strPhoneFileTest_Thumb)
ElseIf (listName.StartsWith("MovieList", StringComparison.OrdinalIgnoreCase) _
 OrElse listName.StartsWith("MusicVideoList", StringComparison.OrdinalIgnoreCase)) _
 OrElse _
 listName.StartsWith("PodcastList", StringComparison.OrdinalIgnoreCase) _
 OrElse listName.StartsWith("TvShowList", StringComparison.OrdinalIgnoreCase) Then
Dim strPhoneThumb As String
Dim strPhoneOrginFile As String
strPhoneThumb = deviceCacheFolder + GetCameraFileName( _
 CType(3, CameraFile.FileKind), cameraFileIndex)
strPhoneOrginFile = deviceCacheFolder + GetCameraFileName( _
 CType(1, CameraFile.FileKind), cameraFileIndex)
Welmero.CoreFoundation.Utility.CreateThumbnail(sourceFile, strPhoneThumb, New Size(150, 150), True)
Application.DoEvents()
File.Copy(sourceFile, strPhoneOrginFile, True)
listTest.Add(strPhoneThumb)
listTest.Add(strPhoneOrginFile)
fullCopies.Add(strPhoneOrginFile)
' Below 500 a second 75x75 pair is written under the same index, so the result holds four paths
' and fullCopies gains two.
If photoDevice.VersionNumber < 500 Then
Dim strPhoneThumb075 As String
Dim strPhoneOrginFile075 As String
strPhoneThumb075 = deviceCacheFolder + GetCameraFileName( _
 CType(2, CameraFile.FileKind), cameraFileIndex)
strPhoneOrginFile075 = deviceCacheFolder + GetCameraFileName( _
 CType(0, CameraFile.FileKind), cameraFileIndex)
Welmero.CoreFoundation.Utility.CreateThumbnail(sourceFile, strPhoneThumb075, New Size(75, 75), True)
Application.DoEvents()
File.Copy(sourceFile, strPhoneOrginFile075, True)
Application.DoEvents()
listTest.Add(strPhoneThumb075)
listTest.Add(strPhoneOrginFile075)
fullCopies.Add(strPhoneOrginFile075)
End If
Else
' Any non-empty name not matched above falls here and gets only the 75x75 pair.
Dim strPhoneThumb_Thumb As String
Dim strPhoneOrginFile_Thumb As String
strPhoneThumb_Thumb = deviceCacheFolder + GetCameraFileName( _
 CType(2, CameraFile.FileKind), cameraFileIndex)
strPhoneOrginFile_Thumb = deviceCacheFolder + GetCameraFileName( _
 CType(0, CameraFile.FileKind), cameraFileIndex)
Welmero.CoreFoundation.Utility.CreateThumbnail(sourceFile, strPhoneThumb_Thumb, New Size(75, 75), True)
File.Copy(sourceFile, strPhoneOrginFile_Thumb, True)
listTest.Add(strPhoneThumb_Thumb)
listTest.Add(strPhoneOrginFile_Thumb)
fullCopies.Add(strPhoneOrginFile_Thumb)
End If
End If
' Pumps pending window messages once the slow thumbnail and copy work is done.
Application.DoEvents()
Return listTest
    End Function

    ''' <summary>
    ''' Formats the resource string with 1, 2, 3 and so on until the database has no folder of that
    ''' name; if the names for 1 and 2 exist, the name for 3 is returned. The result is always a
    ''' String despite the Object return type.
    ''' </summary>
    Private Function NextAlbumName() As Object
Dim I_Temp As Integer
Dim tDevicePath As String

tDevicePath = Language.GetString("838")
I_Temp = 1
' The SQLite-backed database is queried at 500 and above, the older one below.
If photoDevice.VersionNumber >= 500 Then
Do While mSqlitePhotoDB.ContainsFolder(String.Format(tDevicePath, I_Temp))
I_Temp += 1
Loop
Else
Do While mPhotoDB.ContainsFolder(String.Format(tDevicePath, I_Temp))
I_Temp += 1
Loop
End If
tDevicePath = String.Format(tDevicePath, I_Temp)
Return tDevicePath
    End Function

    Private Function ButtonForSelectedNode() As ButtonSelect
Dim selectButton As ButtonSelect
Dim nodeName As String

selectButton = ButtonSelect.Camera
' Camera is kept when no node is selected or its name matches nothing; AddFunctionMapping runs
' only on a match. Names compare exactly, except the "MyAlbum" prefix.
If CType(GetDeviceTree(Me), Welmero.Components.tbTreeView).SelectedNode IsNot Nothing Then
nodeName = CStr(GetNodeName(CType(GetDeviceTree(Me), Welmero.Components.tbTreeView).SelectedNode))
If (nodeName = "AlbumList") Then
selectButton = ButtonSelect.Camera
Welmero.CoreFoundation.FunctionMapping.GetInstanse().AddFunctionMapping(30401)
ElseIf (nodeName = "FullScreenList") Then
selectButton = ButtonSelect.Vedio
Welmero.CoreFoundation.FunctionMapping.GetInstanse().AddFunctionMapping(30401)
ElseIf (nodeName = "GenertalFile") Then
selectButton = ButtonSelect.Wallpaper
Welmero.CoreFoundation.FunctionMapping.GetInstanse().AddFunctionMapping(30403)
ElseIf (nodeName.StartsWith("MyAlbum")) Then
selectButton = ButtonSelect.PhotoLib
Welmero.CoreFoundation.FunctionMapping.GetInstanse().AddFunctionMapping(30404)
End If
End If
Return selectButton
    End Function

    ''' <summary>
    ''' Keys are the input files; values depend on mCurrentSelect, and selections other than Camera,
    ''' Vedio and Wallpaper leave an empty path. For "C:\a\IMG.jpeg" with no entry in thumbnailNames
    ''' the value is cameraRollFolder + "/UploadFiles/" + NextCameraFileName() + ".JPG".
    ''' </summary>
    Private Function GetUploadPaths(ByRef files As List(Of String), ByVal listName As String) As Dictionary(Of String, String)
Dim result As Dictionary(Of String, String)
Dim strPath As String
result = New Dictionary(Of String, String)
For Each s As String In files
strPath = ""
Select Case mCurrentSelect
Case ButtonSelect.Camera, ButtonSelect.Vedio
' This test is case-sensitive, so ".thm" files go down the full-file branch; thumbnails go under
' cameraUploadRoot, other files under cameraRollFolder.
If s.EndsWith(".THM") Then
If listName.StartsWith("AlbumList") Then
strPath = cameraUploadRoot + "/UploadFiles/" + IO.Path.GetFileName(s)
ElseIf listName.StartsWith("FullScreenList") Then
strPath = cameraUploadRoot + "/UploadThumbnails/Thumbnails/" + IO.Path.GetFileName(s)
Else
strPath = cameraUploadRoot + "/UploadThumbnails/" + IO.Path.GetFileName(s)
End If
Else
Dim strType As String = ""
' Upper-casing makes ".jpeg" and ".JPEG" both map to ".JPG"; any other extension is kept,
' upper-cased.
Dim strFileExt As String = IO.Path.GetExtension(s).ToUpper

' A name already assigned to this file is reused; otherwise NextCameraFileName supplies a new one.
If thumbnailNames.ContainsKey(s) Then
strType = thumbnailNames.Item(s)
Else
strType = NextCameraFileName()
End If

strPath = _
 cameraRollFolder + "/UploadFiles/" + strType & IIf(strFileExt = ".JPEG", ".JPG", strFileExt)
End If
Case ButtonSelect.Wallpaper
strPath = photoDevice.iPath.WallpaperFolder + "amzn-dtpl-fig-rsrc/" + System.IO.Path.GetFileName(s)
End Select
' A file listed twice in files makes Add throw.
result.Add(s, strPath)
Next
Return result
    End Function

    Public Sub UploadToPhoneThread(ByRef listUploadFiles As List(Of String))
' Below 500 or for wallpaper, ThreadUploadFiles gets the list as its thread argument on a
' background thread that won't keep the process alive; otherwise AddingPhoto and RunSync run on
' the calling thread with an array copy of the list.
If photoDevice.VersionNumber < 500 OrElse mCurrentSelect = ButtonSelect.Wallpaper Then
Dim m_Thread As Thread
m_Thread = New Thread(AddressOf ThreadUploadFiles)
m_Thread.IsBackground = True
m_Thread.Start(listUploadFiles)
Else
AddingPhoto(listUploadFiles.ToArray)
RunSync(Me, True)
End If
    End Sub

End Class
End Namespace
