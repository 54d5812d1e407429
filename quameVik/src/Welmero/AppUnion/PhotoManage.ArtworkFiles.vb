' Helpers for a photo-management form: they pick the list view for the current selection, build
' unused local file names, name camera-roll items and thumbnails by device version, and total
' folder sizes on the device over AFC. GetListView resolves the visible list from mCurrentSelect
' and the selected tree node, and GetPartSelectImage reports whether that list has a selection.
' OptimizeGraph calls ArtworkExtension to take the next thumbnail number, which advances the
' shared mThumbnailIndex, may move mThumbnailFolder on, and records each source-to-thumbnail pair
' in mThumbnailNames. FindDirectorySize recurses through device folders and stops early once
' ExitSave is set.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' One list view per fixed category; GetListView returns one of these, or an album list held in
    ''' pnl_Container.
    ''' </summary>
    Private lv_camera As tbListView
    Private lv_vedio As tbListView
    Private lv_wallpaper As tbListView
    Private lv_camerafolder As tbListView
    ''' <summary>
    ''' Maps a source file path to the thumbnail name from ArtworkExtension; Dictionary.Add throws
    ''' if the same source path is added twice.
    ''' </summary>
    Private mThumbnailNames As Dictionary(Of String, String)
    ''' <summary>
    ''' Its last path segment is read as a number by ArtworkExtension to decide when numbering
    ''' passes into the next folder.
    ''' </summary>
    Private mThumbnailFolder As String
    ''' <summary>
    ''' Incremented before each use, so a counter starting at 0 gives 1 as the first thumbnail
    ''' number.
    ''' </summary>
    Private mThumbnailIndex As Integer
    ''' <summary>
    ''' Joined straight to the thumbnail name with no separator, so it must already end with one.
    ''' </summary>
    Private tempPath As String
    ''' <summary>
    ''' Checked once per entry in FindDirectorySize, so setting it stops the walk and leaves a
    ''' partial total.
    ''' </summary>
    Private ExitSave As Boolean

    ''' <summary>
    ''' Returns the path unchanged if no file exists there; otherwise it tries _1, _2 and so on
    ''' before the extension, e.g. with img.jpg and img_1.jpg present it returns img_2.jpg. Nothing
    ''' is created, so the name is only free at the moment of the check.
    ''' </summary>
    Private Function OptimizeArtworkExtension(ByVal file As String) As String
        Dim ext As String = String.Empty
        Dim filename As String = String.Empty
        Dim folder As String = String.Empty
        Dim subfile As String = String.Empty
        Dim number As Integer = 0

        number = 0
        filename = IO.Path.GetFileNameWithoutExtension(file)
        ext = IO.Path.GetExtension(file)
        folder = IO.Path.GetDirectoryName(file)
        subfile = file

        Do While True
            ' With number still 0 the original path is tested first, before any suffix is added.
            If number > 0 Then
                Dim value As String = String.Format("{0}_{1}{2}", filename, number, ext)
                subfile = IO.Path.Combine(folder, value)
            End If

            If IO.File.Exists(subfile) Then
                number += 1
            Else
                Exit Do
            End If
        Loop
        Return subfile
    End Function

#Region "FillListView"

    ''' <summary>
    ''' 获取组件
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetListView() As tbListView
        Dim lv_container As tbListView = Nothing
        Dim model As AlbumItem = Nothing
        Dim folder As ImageAlbum = Nothing

        '获取组件
        lv_container = Nothing
        ' Any other selection leaves the result Nothing, so callers must handle a missing list, as
        ' GetPartSelectImage does.
        Select Case mCurrentSelect
            Case ButtonSelect.Camera
                lv_container = lv_camera
            Case ButtonSelect.Vedio
                lv_container = lv_vedio
            Case ButtonSelect.Wallpaper
                lv_container = lv_wallpaper
            Case ButtonSelect.PhotoLib
                If CStr(tvwDevice.SelectedNode.Name) = "" Then
                    lv_container = lv_camerafolder
                Else
                    ' From version 500 album nodes hold an AlbumItem keyed by ID, earlier ones an
                    ' ImageAlbum keyed by FolderID; the list view is found in pnl_Container by
                    ' that key used as the control name.
                    If mDevice.VersionNumber >= 500 Then
                        model = CType(tvwDevice.SelectedNode.Tag, AlbumItem)
                        If model IsNot Nothing AndAlso pnl_Container.Controls.ContainsKey(model.ID.ToString) Then
                            lv_container = CType(pnl_Container.Controls(model.ID.ToString), tbListView)
                        End If
                    Else
                        folder = CType(tvwDevice.SelectedNode.Tag, ImageAlbum)
                        If folder IsNot Nothing AndAlso pnl_Container.Controls.ContainsKey(folder.FolderID.ToString) Then
                            lv_container = CType(pnl_Container.Controls(folder.FolderID.ToString), tbListView)
                        End If
                    End If
                    ' If the album's list view is not in the panel, the camera-folder list is
                    ' shown instead.
                    If lv_container Is Nothing Then
                        lv_container = lv_camerafolder
                    End If
                End If
            Case Else

        End Select
        Return lv_container
    End Function

    ''' <summary>
    ''' 获取部分选中
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetPartSelectImage() As Boolean
        Dim result As Boolean = False
        Dim lv_container As tbListView = GetListView()
        ' The loop runs at most once; each Exit Do acts as an early return with result still
        ' False.
        Do While True
            If lv_container Is Nothing Then Exit Do
            If lv_container.SelectedItems.Count <= 0 Then Exit Do

            result = True
            Exit Do
        Loop
        Return result
    End Function

#End Region

#Region "DeleteFile"

    ''' <summary>
    ''' 删除文件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteFile()
        Dim DCIM_Camera As String = Nothing
        Dim DCIM_Camera_ As String = Nothing
        Dim DCIM_Photos As String = Nothing
        Dim DCIM_Photos_ As String = Nothing
        Dim DCIM_PhotosFolder As String = Nothing
        Dim DCIM_Admin As String = Nothing

        ' Devices at version 500 or later skip this block, so nothing is removed for them.
        If mDevice.VersionNumber < 500 Then
            DCIM_Camera_ = ""
            DCIM_Photos = ""
            DCIM_Photos_ = ""
            DCIM_Camera = ""
            DCIM_PhotosFolder = ""
            DCIM_Admin = ""

            '删除缓存的文件
            mDevice.DeleteFileByAFC(DCIM_Camera)
            mDevice.DeleteFileByAFC(DCIM_Camera_)
            mDevice.DeleteFileByAFC(DCIM_Photos)
            mDevice.DeleteFileByAFC(DCIM_Photos_)
            '删除组成文件夹Photos的所有文件
            mDevice.DeleteDirectoryByAFC(DCIM_PhotosFolder)
            mDevice.DeleteDirectoryByAFC(DCIM_Admin)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' 优化文件名称
    ''' </summary>
    ''' <param name="ItemType"></param>
    ''' <param name="NumIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OptimizeItemName(ByVal ItemType As PhotoItemInfo.WallpaperStyle, _
                                      ByVal NumIndex As Integer) As String
        Dim Title As String = Nothing
        Dim Period As String = Nothing
        Dim Symbol As String = Nothing

        ' Pads to three digits, e.g. 7 becomes "007"; 1234 keeps all four digits.
        Title = NumIndex.ToString().PadLeft(3, "0"c)
        ' From version 510 the suffix depends on ProductVersion and is the same for all four
        ' styles, e.g. 7 on "ios5.0" gives "007A.JPG" and on "ios4.2" gives "007.mp4"; any other
        ' style returns the bare padded number.
        If mDevice.VersionNumber >= 510 Then
            Period = String.Empty
            Symbol = String.Empty
            If String.Equals(mDevice.ProductVersion, "ios4.3", StringComparison.OrdinalIgnoreCase) Then
                Period = ""
                Symbol = ""
            ElseIf mDevice.ProductVersion.StartsWith("ios4", StringComparison.OrdinalIgnoreCase) Then
                Symbol = ".mp4"
            Else
                Period = "A"
                Symbol = ".JPG"
            End If

            Select Case ItemType
                Case PhotoItemInfo.WallpaperStyle.assetfromdcim
                    Title = String.Format("{0}{1}{2}", Title, Period, Symbol)
                Case PhotoItemInfo.WallpaperStyle.rfromdcim
                    Title = String.Format("{0}{1}{2}", Title, Period, Symbol)
                Case PhotoItemInfo.WallpaperStyle.vfromdcim
                    Title = String.Format("{0}{1}{2}", Title, Period, Symbol)
                Case PhotoItemInfo.WallpaperStyle.nfromdcim
                    Title = String.Format("{0}{1}{2}", Title, Period, Symbol)
                Case Else

            End Select
        Else
            ' Before 510, rfromdcim gives "012.jpg" for 12, vfromdcim "012.JPG", and asset and n
            ' styles "012.mp4".
            Select Case ItemType
                Case PhotoItemInfo.WallpaperStyle.rfromdcim
                    Title += ".jpg"
                Case PhotoItemInfo.WallpaperStyle.assetfromdcim
                    Title = String.Concat(Title, ".mp4")
                Case PhotoItemInfo.WallpaperStyle.vfromdcim
                    Title += ".JPG"
                Case PhotoItemInfo.WallpaperStyle.nfromdcim
                    Title = String.Concat(Title, ".mp4")
                Case Else

            End Select
        End If
        Return Title
    End Function

    ''' <summary>
    ''' 获取mobilefilename
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EventfileTittle(ByVal filename As String, _
                                     ByVal folder As String) As String
        Dim result As String = Nothing
        ' Collapses any trailing slashes to exactly one, e.g. "a/b//" becomes "a/b/"; for asset
        ' folders every "asset" in the result is then replaced with "DCIM".
        result = String.Concat(filename.TrimEnd("/"c), "/")
        If folder.StartsWith("asset") Then
            result = result.Replace("asset", "DCIM")
        ElseIf folder.StartsWith("") Then
            result = result.Replace("Media/DCIM", "")
        End If
        Return result
    End Function

    ''' <summary>
    ''' 获取thumbnail名称
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EventfileExtension(ByVal file As String, _
                                        ByVal filesize As Integer) As String
        Dim result As String = Nothing
        Dim ext As String = Nothing
        result = String.Empty
        ' Lower-casing lets ".THUMB" match, and the case-insensitive regex swaps every ".thumb" in
        ' the path, e.g. "x/1.THUMB" becomes "x/1.jpg"; unmatched extensions return an empty
        ' string.
        ext = IO.Path.GetExtension(file).ToLower().Trim()
        If ext = ".thumb" Then
            result = System.Text.RegularExpressions.Regex.Replace(file, "\.thumb", ".jpg", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ElseIf ext = "" Then
            result = file.Replace("", "")
        ElseIf ext = "" Then
            result = file.Replace("", "")
        Else
            Return result
        End If

        ' At 320 or more, every "mp4" in the result becomes "m4v"; OptimizeGraph uses the same 320
        ' threshold for thumbnails.
        If filesize >= 320 Then
            result = result.Replace("mp4", "m4v")
        ElseIf filesize >= 300 Then
            result = result.Replace("", "")
        End If
        Return result
    End Function

    ''' <summary>
    ''' 获取format路径
    ''' </summary>
    ''' <param name="thenode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EventfileFormat(ByVal thenode As String) As String
        Dim result As String = String.Empty

        ' Strips the %mediapath% token wherever it appears in the node path.
        If thenode.Contains("%mediapath%") Then
            result = thenode.Replace("%mediapath%", "")
        ElseIf thenode.StartsWith("") Then
            result = thenode.Replace("", "")
        Else
            result = thenode.Replace("", "")
        End If
        Return result
    End Function

    ''' <summary>
    ''' 统计文件夹文件总大小
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindDirectorySize(ByVal hAFC As IntPtr, _
                                       ByVal thenode As String) As Long
        Dim FileInfo As iPhoneFileInfo = Nothing
        Dim fileArr As String()
        Dim fileItem As String
        Dim fileStr As String = Nothing
        Dim i As Integer = 0
        Dim result As Long = 0

        ' The child path is built with exactly one slash; subdirectories are summed recursively
        ' and files add their st_size.
        fileArr = mDevice.GetFiles(hAFC, thenode, True)
        While i < fileArr.Length
            fileItem = fileArr(i)
            If ExitSave Then
                Exit While
            End If
            fileStr = thenode.TrimEnd("/"c) & "/" & fileItem
            ' Cleared for each entry so a size is added only when IsDirectory supplies one for
            ' this entry.
            FileInfo = Nothing
            If mDevice.IsDirectory(hAFC, fileStr, FileInfo) Then
                result = result + FindDirectorySize(hAFC, fileStr)
            Else
                If FileInfo IsNot Nothing Then result = result + FileInfo.st_size
            End If
            i += 1
        End While
        Return result
    End Function

    Private Function ArtworkExtension() As String
        Dim folderNumber As Integer = 0
        Dim prefix As String = Nothing

        prefix = ""
        mThumbnailIndex += 1
        ' Val reads the leading number of the folder's last segment, and a non-numeric name gives
        ' 0; folder "3" sets the limit to (3 + 1) * 1000 = 4000.
        folderNumber = CInt(Val(IO.Path.GetFileName(mThumbnailFolder.TrimEnd("/"c))))
        ' Past the limit the folder number is increased and mThumbnailFolder is rebuilt from its
        ' parent; the index is not reset, so numbering keeps rising.
        If mThumbnailIndex > (folderNumber Mod 100 + 1) * 1000 Then
            folderNumber += 1
            mThumbnailFolder = GetParentDirectory(mThumbnailFolder).TrimEnd("/"c) & String.Format("", folderNumber)
        End If
        ' Pads the index to four digits, e.g. 42 becomes "0042".
        Return prefix & mThumbnailIndex.ToString().PadLeft(4, "0"c)
    End Function

    ''' <summary>
    ''' 优化缩略图
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OptimizeGraph(ByVal File As String, _
                                   ByVal filesize As Integer, _
                                   ByRef destList As List(Of String)) _
                               As List(Of String)
        Dim tempList As New List(Of String)
        ' Only files under 320 get a 75x75 thumbnail; the returned list then holds the thumbnail
        ' before the original, while destList always gets the original.
        If (filesize < 320) Then
            Dim photoname As String = ArtworkExtension()
            Dim files As String = tempPath & photoname & ".jpg"
            Utility.CreateThumbnail(File, files, New Size(75, 75), True)
            mThumbnailNames.Add(File, photoname)
            tempList.Add(files)
        End If
        tempList.Add(File)
        destList.Add(File)
        Return tempList
    End Function

End Class
End Namespace
