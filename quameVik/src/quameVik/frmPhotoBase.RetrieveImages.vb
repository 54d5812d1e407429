' Supplies images to the form's list views on request and holds helpers for device photo paths.
' When a list view raises its image-request event, lvw_RetrieveImage either reuses a cached image
' or calls DownloadImage. DownloadImage copies the file over AFC into the temp folder and loads
' it, unless a local copy already exists. Its branches depend on the section in mButtonSelect and
' on the device's VersionNumber. Other helpers map device paths to thumbnail paths by version,
' filter names by extension, select list items, and delete old camera database files on the
' device.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Device.Device65
Imports Welmero.Device.Extends
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Device.Backup
Imports quameVik.iPhoneLib
Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits quameVik.frmFileBase


#Region "业务逻辑：显示图片、获取图片与生成缩略图"

    ''' <summary>
    ''' Reuses the cached image only on version 500 and up when the list already holds one under
    ''' this path. Otherwise it downloads only paths that fail IsVideoFile, and leaves e.Image unset for
    ''' videos.
    ''' </summary>
    Private Sub lvw_RetrieveImage(ByVal sender As Object, ByVal e As ImageEventArgs)
        Dim lvw As ListView = DirectCast(sender, ListView)
        If mDevice.VersionNumber >= 500 AndAlso lvw.LargeImageList.Images.Keys.Contains(e.ImagePath) Then
            e.Image = lvw.LargeImageList.Images.Item(e.ImagePath)
        Else
            If Not IsVideoFile(e.ImagePath) Then
                e.Image = DownloadImage(e.ImagePath, e.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares the lower-cased name against six video extensions, so ".MOV" and ".mov" both match.
    ''' </summary>
    Private Function IsVideoFile(ByVal c As String) As Boolean
        c = c.ToLower
        If c.EndsWith(".avi") OrElse c.EndsWith(".mov") OrElse c.EndsWith(".wmv") OrElse _
         c.EndsWith(".mp4") OrElse c.EndsWith(".m4v") OrElse c.EndsWith(".3gp") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Runs on the UI thread. A call from another thread re-invokes this method there and leaves
    ''' lvw Nothing, so the calling thread does nothing more after Invoke returns.
    ''' </summary>
    Protected Sub SetListViewSelected(ByVal strFilePath As String)
        Dim lvw As tbListView = Nothing
        Dim lvi As ListViewItem = Nothing
        If Me.InvokeRequired Then
            Me.Invoke(New SetListViewSelectedhandler(AddressOf SetListViewSelected), New Object() {strFilePath})
        Else
            lvw = Me.GetCurrentListView()
        End If

        If lvw IsNot Nothing Then
            If lvw.Items.Count > 0 Then
                ' Looks the item up by key, so strFilePath must match the key the item was added
                ' under. An unknown key yields Nothing and nothing is selected.
                lvi = lvw.Items.Item(strFilePath)
            End If
            If lvi IsNot Nothing Then
                lvi.Selected = True
            Else
                Return
            End If
        End If

    End Sub

    Protected Function DownloadImage(ByVal imgPath As String, ByVal tag As Object) As Image
        Dim img As Image = Nothing
        ' By default the file name goes straight after mTempFolder with no separator, so
        ' mTempFolder must already end with one. The photo library branch below adds "\" itself
        ' and creates the folder.
        Dim strLocalFile As String = String.Concat(mTempFolder, GetFileNameFromFullPath(imgPath))
        Dim tempFolder As String
        If mButtonSelect = ButtonSelect.PhotoLib Then
            tempFolder = String.Concat(mTempFolder, "\")
            MakeDirectory(tempFolder)
            strLocalFile = String.Concat(tempFolder, Path.GetFileName(imgPath))
        End If

        If mButtonSelect = ButtonSelect.Wallpaper Then
            ' OrElse skips the AFC download when a cached copy already exists. A failed download
            ' leaves img Nothing, and Nothing is returned.
            If File.Exists(strLocalFile) OrElse mDevice.DownFromPhoneByAFC(imgPath, strLocalFile) Then
                If Path.GetExtension(imgPath).ToUpper = ".PNG" Then
                    img = iPhonePNG.ImageFromFile(strLocalFile)
                Else
                    img = Common.ImageFromFile(strLocalFile)
                End If
            End If
            Return img
        End If

        ' Strips the "/private/var/mobile/" prefix, so every later AFC call gets the shorter
        ' relative path. The wallpaper branch returns before this and uses the full path.
        imgPath = imgPath.Replace("/private/var/mobile/", "")
        If mButtonSelect = ButtonSelect.PhotoLib AndAlso mDevice.VersionNumber < 500 Then
            ' DirectCast requires tag to be Nothing or an IPodImage. A different tag type throws
            ' here.
            Dim dbImg As IPodImage = DirectCast(tag, IPodImage)
            If imgPath = IPodContactImage Then
                If File.Exists(strLocalFile) OrElse mDevice.DownFromPhoneByAFC(imgPath, strLocalFile) Then
                    If Path.GetExtension(imgPath).ToUpper = ".PNG" Then
                        img = iPhonePNG.ImageFromFile(strLocalFile)
                    Else
                        img = Common.ImageFromFile(strLocalFile)
                    End If
                End If
                Return img
            End If
            If dbImg IsNot Nothing Then '文件被删除了，却还存在于数据库中
                Dim dbImgFormat As IPodImageFormat = dbImg.GetImageFormat
                ' A zero width marks a format with no usable thumbnail, so no image is returned.
                If dbImgFormat.Width = 0 Then
                    Return Nothing
                End If
                ' Loads only a thumbnail file already present on the PC. Nothing is downloaded on
                ' this path, so a missing file returns Nothing.
                If File.Exists(dbImgFormat.iThmbPathOnPcTemp) Then
                    Return dbImgFormat.LoadFromFile()
                End If
            End If
            Return img
        End If

        If TypeOf tag Is PhotoItem Then
            Dim pi As PhotoItem = DirectCast(tag, PhotoItem)
            ' A PhotoItem that already knows its PC copy overrides the temp location. If that file
            ' exists, no download happens.
            If Not String.IsNullOrEmpty(pi.FilePathOnPC) Then
                strLocalFile = pi.FilePathOnPC
            End If
        End If
        If File.Exists(strLocalFile) OrElse mDevice.DownFromPhoneByAFC(imgPath, strLocalFile) Then
            If Path.GetExtension(imgPath).ToUpper = ".PNG" Then
                img = iPhonePNG.ImageFromFile(strLocalFile)
            Else
                img = Common.ImageFromFile(strLocalFile)
            End If
        End If

        Return img
    End Function

    ''' <summary>
    ''' Walks up to the outermost parent and returns that control's location and size, which for a
    ''' top-level form is its screen rectangle.
    ''' </summary>
    Protected Function GetDeskTopBounds(ByVal c As Control) As Rectangle
        While c.Parent IsNot Nothing
            c = c.Parent
        End While

        Return New Rectangle(c.Location.X, c.Location.Y, c.Width, c.Height)
    End Function


    Protected Function GetWallpaperThumnailPath(ByVal srcWallpaperPath As String) As String
        Dim destWallpaperPaht As String

        If mDevice.VersionNumber >= 601 Then
            destWallpaperPaht = srcWallpaperPath.Replace("WallpaperThumbnail.jpg", "WallpaperThumbnail@2x.png")
        Else
            ' Below 601, a path containing all of "Units", "Devices" and "N8" gets no thumbnail
            ' and the empty string is returned.
            If srcWallpaperPath.Contains("Units") AndAlso srcWallpaperPath.Contains("Devices") AndAlso srcWallpaperPath.Contains("N8") Then
                destWallpaperPaht = String.Empty
            Else
                If mDevice.VersionNumber >= 500 Then
                    destWallpaperPaht = srcWallpaperPath.Replace("WallpaperThumbnail.jpg", "WallpaperThumbnail@2x.png")
                ElseIf mDevice.VersionNumber >= 420 Then
                    destWallpaperPaht = srcWallpaperPath.Replace("WallpaperThumbnail.jpg", "WallpaperThumbnail")
                Else
                    destWallpaperPaht = CStr(srcWallpaperPath.Replace("WallpaperThumbnail.jpg", "thumb"))
                End If
            End If
        End If
        If Not srcWallpaperPath.Contains("PosterBoard") Then
            If Not srcWallpaperPath.Contains("CoverSheet") Then
                ' Rebuilds the result from the source path, so it replaces whatever the thumbnail
                ' branch produced. Paths under "PosterBoard" or "CoverSheet" are left out of this
                ' step.
                If srcWallpaperPath.Contains("LockBackground") Then
                    If mDevice.VersionNumber >= 601 Then
                        destWallpaperPaht = srcWallpaperPath.Replace("LockBackground.jpg", "LockBackground@2x.png")
                    Else
                        destWallpaperPaht = srcWallpaperPath.Replace("LockBackground.jpg", "LockBackground.thumbnail")
                    End If
                End If
            End If
        End If
        Return destWallpaperPaht
    End Function


    Protected Function GetCameraThumnailPath(ByVal srcCameraPath As String, ByVal intVersion As Integer) As String
        Dim destCameraPath As String = String.Empty
        ' Extensions other than JPG and PNG give an empty result, and the folder replacement below
        ' leaves it empty.
        Dim imgExtension As String = Path.GetExtension(srcCameraPath).ToUpper
        If imgExtension = ".JPG" Then
            ' Replace is case-sensitive and changes every "JPG" in the path. For example,
            ' "DCIM/100APPLE/IMG_0001.JPG" on version 400 becomes
            ' "PhotoData/Thumbnails/100APPLE/IMG_0001.THM".
            destCameraPath = srcCameraPath.Replace("JPG", "THM")
        ElseIf imgExtension = ".PNG" Then
            destCameraPath = srcCameraPath.Replace("PNG", "THM")
        Else
            destCameraPath = String.Empty
        End If

        ' Below 300 only the extension changes and the folder stays under DCIM.
        If intVersion >= 400 Then
            destCameraPath = destCameraPath.Replace("DCIM/100APPLE", "PhotoData/Thumbnails/100APPLE")
        ElseIf (intVersion >= 300) Then
            destCameraPath = destCameraPath.Replace("DCIM/100APPLE", "PhotoData/Thumbs/100APPLE")
        End If

        Return destCameraPath
    End Function

    Protected Sub DeleteCameraDBFiles()
        Dim strCachePlist As String
        Dim strMDBackupInfo As String
        Dim strMDLastSyncAnchor As String
        Dim strAlbumRoot As String
        Dim strDBRoot As String

        ' Works only on devices below 500. Files are deleted before the directories that hold
        ' them, and the photos database sits inside PHOTO_DB_DIR, which is removed last.
        If mDevice.VersionNumber < 500 Then
            strCachePlist = "AFC_DCIM/.MISC/DFIndex.plist"
            strMDBackupInfo = "iTunes_Control/iTunes/MediaDate.mddata"
            strMDLastSyncAnchor = "iTunes_Control/iTunes/MediaDateLibraryUUID"
            Dim strPhotosDB As String = PHOTO_DB_DIR & "/Photos.sqlitedb"
            strAlbumRoot = "PhotoData/Thumbs"
            strDBRoot = PHOTO_DB_DIR
            mDevice.DeleteFileByAFC(strPhotosDB)
            mDevice.DeleteFileByAFC(strCachePlist)
            mDevice.DeleteFileByAFC(strMDBackupInfo)
            mDevice.DeleteFileByAFC(strMDLastSyncAnchor)
            mDevice.DeleteDirectoryByAFC(strAlbumRoot)
            mDevice.DeleteDirectoryByAFC(strDBRoot)
        End If
    End Sub

    Protected Function CheckIfImg(ByVal strFileName As String) As Boolean
        '相机视图不可以显示普通的图片，比如Wallpaper下面的那些缩略图
        Dim blnIsImg As Boolean = False
        strFileName = strFileName.ToLower
        ' ".mov" counts as an image here in every section.
        If strFileName.EndsWith(".mov") OrElse strFileName.EndsWith(".jpg") OrElse strFileName.EndsWith(".jpeg") OrElse _
         strFileName.EndsWith(".png") OrElse strFileName.EndsWith(".gif") OrElse strFileName.EndsWith(".bmp") Then
            blnIsImg = True
        End If
        ' Only the photo library on 500 and up also accepts mp4, m4v and 3gp videos.
        If mButtonSelect = ButtonSelect.PhotoLib AndAlso Not blnIsImg Then
            If mDevice.VersionNumber >= 500 Then
                If strFileName.EndsWith(".mp4") OrElse strFileName.EndsWith(".m4v") OrElse strFileName.EndsWith(".3gp") Then
                    blnIsImg = True
                End If
            End If
        End If
        Return blnIsImg
    End Function

    ''' <summary>
    ''' Returns True only when a current list view exists and holds at least one item.
    ''' </summary>
    Protected Function CheckEnable() As Boolean
        Dim lvw As tbListView
        lvw = GetCurrentListView()
        If lvw Is Nothing Then
            Return False
        End If
        If lvw.Items.Count > 0 Then
            Return True
        End If

        Return False
    End Function

#End Region


End Class
End Namespace
