' Lists the wallpaper images in the device's wallpaper folder, deletes them, and uploads local
' images as new numbered wallpapers. InitControls builds the list view and loads data. OnLoadData
' scans the device folder, skips thumbnails, directories and empty files, and records the highest
' numeric file-name prefix in mintMaxWallpaperCount. The file dialog, folder dialog and
' drag-and-drop paths all end in UploadPhotoFiles, which runs UploadToPhoneThreadRun on a
' background thread. That thread makes numbered temp files through UpdateThumbnailImageFileNames
' and FormatToMobileFileName, each raising the counter, then copies them to the device. When
' mfrmPhoto is set, counts and view-button states are copied onto that form.
Imports System.Windows.Forms
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmWallpaper
    Inherits quameVik.frmPhotoBase

    ''' <summary>
    ''' The only list view this form shows; OnDelete reaches it through GetCurrentListView, and the
    ''' load and upload code add their items to it directly.
    ''' </summary>
    Dim lvwWallpaper As tbListView
    Dim imgListWallpaper As ImageList
    Dim imgListThumbnailWallpaper As ImageList
    ''' <summary>
    ''' Highest numeric prefix found among the device's wallpaper file names while loading; each
    ''' converted upload raises it by one first, so new files take the next number. Example:
    ''' "007.png" and "012-wallpaper.png" leave it at 12, and the next upload is numbered 13, giving
    ''' "013".
    ''' </summary>
    Private mintMaxWallpaperCount As Integer
    ''' <summary>
    ''' Optional host form; every use checks it for Nothing before copying the file count,
    ''' view-button state or tree-node count to it.
    ''' </summary>
    Public mfrmPhoto As frmPhoto

    ''' <summary>
    ''' 重载初始化控件
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        '初始化控件
        MyBase.InitControls()
        '设置按钮状态
        mButtonSelect = ButtonSelect.Wallpaper
        '设置默认图标
        InitImageList(imgListWallpaper, imgListThumbnailWallpaper)
        ' The list view gets both image lists so it can show either large thumbnails or the
        ' details view.
        lvwWallpaper = CreateListView(imgListWallpaper, imgListThumbnailWallpaper)
        pnlContainer.Controls.Add(lvwWallpaper)
        '设置显示模式
        If Not Me.btnViewLargeIcon.Checked AndAlso Me.btnViewList.Checked Then
            lvwWallpaper.View = View.Details
        Else
            Me.btnViewLargeIcon.Checked = True
            lvwWallpaper.View = System.Windows.Forms.View.LargeIcon
        End If

        '设置布局
        If Not Me.Parent Is Nothing Then
            Me.tlpMain.Dock = DockStyle.Fill
            Me.tlpMain.ColumnStyles(0).Width = 0
            Me.tlpMain.ColumnStyles(0).SizeType = SizeType.Absolute
            Me.tlpMain.ColumnStyles(1).Width = 0
            Me.tlpMain.ColumnStyles(1).SizeType = SizeType.Absolute
            Me.tlpMain.ColumnStyles(2).Width = 100
            Me.tlpMain.ColumnStyles(2).SizeType = SizeType.Percent
            Me.Spliter1.Visible = False
        End If

        ' Loading runs only after the list view is in the container and its view mode is set; True
        ' is required because OnLoadData returns at once on False.
        LoadData(True)
        Call UpdateTranslateStatus(True)
    End Sub

    ''' <summary>
    ''' 显示语言翻译
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("wallpaper")
        Me.tsmiExport.Text = Language.GetString("export_wallpaper")
    End Sub

    ''' <summary>
    ''' Wallpaper files are reached through the device's default AFC handle, the same handle the
    ''' upload thread copies through.
    ''' </summary>
    Protected Overrides Function GetAfcHandle() As IntPtr
        Return mDevice.DefaultAfcHandle
    End Function

    Protected Overrides Function GetCurrentListView() As tbListView
        Return lvwWallpaper
    End Function

    Protected Overrides Sub OnDelete()
        Dim lvw As ListView
        Dim msg As String

        lvw = GetCurrentListView()
        If lvw.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Naming the first selected item in both messages; the multi-file text also receives the
        ' total count as its second argument.
        msg = ""
        If lvw.SelectedItems.Count = 1 Then
            msg = String.Format(Language.GetString("delete_file_confirm"), lvw.SelectedItems(0).Text)
        Else
            msg = String.Format(Language.GetString("delete_multi_file_confirm"), lvw.SelectedItems(0).Text, lvw.SelectedItems.Count)
        End If

        ' Button2, the No button, is the default, so pressing Enter does not delete.
        If tbMessageBox.Show(Me, msg, Language.GetString("menu_is_delete_msg2"), Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The selection is copied into a separate list first, because OnDeleteItems removes rows
        ' from the list view, and that changes SelectedItems while it is being walked.
        Dim lstLvi As New List(Of ListViewItem)
        For Each lvi As ListViewItem In lvw.SelectedItems
            lstLvi.Add(lvi)
        Next

        Call OnDeleteItems(lvw, lstLvi)
        Call UpdateButtonStatus()
    End Sub

    ''' <summary>
    ''' Each item's Name is used as its device path: the file and its thumbnail path are deleted on
    ''' the device, the row is removed, and then a local cached copy is removed on a best-effort
    ''' basis. The form stays disabled for the whole loop, and DoEvents keeps the window painting
    ''' between items.
    ''' </summary>
    Protected Overrides Sub OnDeleteItems(ByVal lvw As ListView, ByVal listItems As System.Collections.Generic.List(Of System.Windows.Forms.ListViewItem))
        Me.Enabled = False
        lvw.SuspendLayout()
        For Each lvi As ListViewItem In listItems
            mDevice.DeleteFile(lvi.Name)
            mDevice.DeleteFile(GetWallpaperThumnailPath(lvi.Name))
            lvw.Items.Remove(lvi)
            Try
                ' The cache path is the item text appended directly to mTempFolder with no
                ' separator added, plus ".jpg" when the text has no extension; for example, "005"
                ' becomes mTempFolder & "005.jpg".
                Dim strPathTemp As String = mTempFolder
                strPathTemp &= lvi.Text
                If String.IsNullOrEmpty(System.IO.Path.GetExtension(lvi.Text)) Then
                    strPathTemp &= ".jpg"
                End If
                If System.IO.File.Exists(strPathTemp) Then
                    System.IO.File.Delete(strPathTemp)
                End If
            Catch Ex As Exception

            End Try
            Application.DoEvents()
        Next
        lvw.ResumeLayout()

        ' When mfrmPhoto and a selected tree node exist, the node count is kept equal to the list
        ' count.
        If mfrmPhoto IsNot Nothing AndAlso mfrmPhoto.tvwDevice.SelectedNode IsNot Nothing Then
            mfrmPhoto.tvwDevice.SelectedNode.NodeNumber = lvw.Items.Count
        End If
        Me.Enabled = True
        ' The count shown is taken from the rows left after removal.
        Call UpdateListViewItemCount(lvw.Items.Count)
    End Sub

    ''' <summary>
    ''' Any exception in the scan is logged and adds no items, because items are collected in lstLvi
    ''' and added to the list view only after both scans finish.
    ''' </summary>
    Protected Overrides Sub OnLoadData(ByVal blnRefresh As Boolean)
        If Not blnRefresh Then
            Exit Sub
        End If

        Try
            '获取路径
            Dim path As String = CType(mDevice.iPath, iPhonePath).WallpaperFolder.TrimEnd(New Char() {"/"c})

            Dim info As iPhoneFileInfo
            Dim strFullPath As String
            Dim lvi As ListViewItem
            Dim files() As String
            Dim lngFilePrefix As Long

            info = Nothing
            Dim lstLvi As New List(Of ListViewItem)

            files = mDevice.GetFiles(path, True)
            For Each strFile As String In files
                strFullPath = path & "/" & strFile

                ' Thumbnails are excluded by name suffix and by the "thumbnail/" subfolder prefix,
                ' so only full-size wallpapers are listed; entry names are relative to the folder,
                ' as the full path is built by joining them to it.
                If strFile.Contains("_thumbnail.jpg") Then
                    Continue For
                End If

                If strFile.StartsWith("thumbnail/") Then
                    Continue For
                End If

                ' IsDirectory also fills info; directories are skipped, and for files the filled
                ' size is used to drop empty ones.
                If mDevice.IsDirectory(strFullPath, info) Then
                    Continue For
                ElseIf info.st_size <= 0 Then
                    '当文件大小为0的时候，需要过滤掉
                    Continue For
                End If

                ' A file ending in "_smalll.jpg" is skipped only when it is a link, that is, when
                ' LinkTarget is non-empty.
                If strFullPath.ToLower.EndsWith("_smalll.jpg") AndAlso info.LinkTarget.Length > 0 Then
                    Continue For
                End If

                lvi = CreateListViewItem_4X(strFullPath, info, mCurrentView = View.LargeIcon, True, False)
                lstLvi.Add(lvi)

                '获得文件编号
                lngFilePrefix = CLng(Val(strFile))
                If lngFilePrefix > mintMaxWallpaperCount Then
                    mintMaxWallpaperCount = CInt(lngFilePrefix)
                End If
            Next

            ' On iPad the same folder is also listed under "/var/mobile/" instead of
            ' "/private/var/mobile/". Its entries go into the same list with one combined filter,
            ' but they do not update mintMaxWallpaperCount.
            If mDevice.ProductType.ToLower().Contains("ipad") Then
                files = mDevice.GetFiles(path.Replace("/private/var/mobile/", "/var/mobile/"), True)
                For Each strFile As String In files
                    strFullPath = path.Replace("/private/var/mobile/", "/var/mobile/") & "/" & strFile

                    If strFile.Contains("_smalll.jpg") OrElse strFile.StartsWith("thumbnail/") OrElse mDevice.IsDirectory(strFullPath, info) OrElse info.st_size <= 0 Then
                        Continue For
                    End If

                    lvi = CreateListViewItem_4X(strFullPath, info, mCurrentView = View.LargeIcon, True, False)
                    lstLvi.Add(lvi)
                Next
            End If

            ' All items from both scans are added in one call, and the count shown is the number
            ' collected.
            AddItemToListView(lvwWallpaper, lstLvi, False, True)
            UpdateButtonStatus()
            UpdateListViewItemCount(lstLvi.Count)
        Catch ex As Exception
            Common.Log("Wallpaper get workflow" & ex.ToString)
        End Try
    End Sub

    Protected Overrides Sub OnLoadDataCompleted(ByVal blnRefresh As Boolean)
        ' Thumbnails are filled only after loading has completed, not while items are being
        ' created.
        Call UpdateThumbnailWallpaper(lvwWallpaper)
    End Sub

    ''//显示成大图表
    Protected Overrides Sub OnViewLargeIcon()
        If lvwWallpaper Is Nothing Then Exit Sub
        SwitchThumbnail(lvwWallpaper)
        UpdateThumbnailWallpaper(lvwWallpaper)
        If mfrmPhoto IsNot Nothing Then
            mfrmPhoto.btnViewLargeIcon.Checked = True
        End If
    End Sub

    ''//显示成列表
    Protected Overrides Sub OnViewList()
        If lvwWallpaper Is Nothing Then Exit Sub
        SwitchThumbnail(lvwWallpaper)

        If mfrmPhoto IsNot Nothing Then
            mfrmPhoto.btnViewList.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The photo-library menu items and their separator are hidden every time the context menu
    ''' opens on this form.
    ''' </summary>
    Protected Overrides Sub OnMenuOpening()
        tsmiAddToPhotoLib.Visible = False
        tsmiRemoveFromPhotoLib.Visible = False
        tss2.Visible = False
    End Sub

    '显示文件数量
    Protected Overrides Sub UpdateListViewItemCount(ByVal count As Integer)
        If lblFileCount.InvokeRequired Then
            lblFileCount.Invoke(New UpdateListViewItemCountHandler(AddressOf UpdateListViewItemCount), New Object() {count})
        Else
            lblFileCount.Text = String.Format(Language.GetString("wallpaper_count"), count)
            lblFileCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            If Not mfrmPhoto Is Nothing Then
                mfrmPhoto.lblFileCount.Text = lblFileCount.Text
                mfrmPhoto.lblFileCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End If
            ShowFileEmpty(count)
        End If
    End Sub

    ''' <summary>
    ''' A dropped path is kept if CheckIfImg accepts it or it is an existing directory; other paths
    ''' are dropped silently before the extension filtering in UploadImgFiles.
    ''' </summary>
    Protected Overrides Sub OnListView_DragDrop(ByVal arrFiles As Array)
        Dim lstFiles As List(Of String)

        lstFiles = New List(Of String)
        For Each item As String In arrFiles
            If CheckIfImg(item) Then
                lstFiles.Add(item)
            ElseIf IO.Directory.Exists(item) Then
                lstFiles.Add(item)
            End If
        Next
        UploadImgFiles(lstFiles.ToArray())
    End Sub

    ''/转换文件名
    Private Function UpdateThumbnailImageFileNames(ByVal fileName As String, ByVal filePath As String, ByRef relpacePath As List(Of String)) As List(Of String)
        Dim lstNewFiles As New List(Of String)
        mintMaxWallpaperCount = mintMaxWallpaperCount + 1

        If filePath.Length > 0 Then
            If filePath.StartsWith("/System/Library", StringComparison.OrdinalIgnoreCase) Then
                ' A path under /System/Library gets a 150x150 thumbnail with landscape names.
                Dim strSourceFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.LadscapeThumbnailSourceFile, mintMaxWallpaperCount)
                Dim strThumbnailFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.LadscapeNormalSource, mintMaxWallpaperCount)
                Utility.CreateThumbnail(fileName, strSourceFilePath, New Size(150, 150), True)
                System.IO.File.Copy(fileName, strThumbnailFilePath, True)
                lstNewFiles.Add(strSourceFilePath)
                lstNewFiles.Add(strThumbnailFilePath)

                relpacePath.Add(strThumbnailFilePath)
            ElseIf filePath.StartsWith("/private/var/mobile/Media/PhotoData", StringComparison.OrdinalIgnoreCase) Then
                ' A PhotoData path gets a 75x75 thumbnail with portrait names.
                Dim strSourceFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitThumbnailSourceFile, mintMaxWallpaperCount)
                Dim strThumbnailFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitNormalSource, mintMaxWallpaperCount)
                Utility.CreateThumbnail(fileName, strSourceFilePath, New Size(75, 75), True)
                System.IO.File.Copy(fileName, strThumbnailFilePath, True)
                lstNewFiles.Add(strSourceFilePath)
                lstNewFiles.Add(strThumbnailFilePath)

                relpacePath.Add(strThumbnailFilePath)
            ElseIf filePath.StartsWith("/private/var/mobile/Media/iTunes_Control/", StringComparison.OrdinalIgnoreCase) _
                OrElse filePath.StartsWith("/var/mobile/Media/iTunes_Control/", StringComparison.OrdinalIgnoreCase) _
                OrElse filePath.StartsWith("/private/var/mobile/Media/DCIM/", StringComparison.OrdinalIgnoreCase) _
                OrElse filePath.StartsWith("/var/mobile/Media/DCIM/", StringComparison.OrdinalIgnoreCase) Then
                ' An iTunes_Control or DCIM path gets the landscape pair; on devices whose
                ' VersionNumber is below 500 a portrait pair is added as well, giving four files.
                Dim strSourceFilePath2 As String = mTempFolder & FormatToMobileFileName(FilePathType.LadscapeThumbnailSourceFile, mintMaxWallpaperCount)
                Dim strSourceFileThumbnailFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.LadscapeNormalSource, mintMaxWallpaperCount)
                Utility.CreateThumbnail(fileName, strSourceFilePath2, New Size(150, 150), True)
                Application.DoEvents()
                System.IO.File.Copy(fileName, strSourceFileThumbnailFilePath, True)
                lstNewFiles.Add(strSourceFilePath2)
                lstNewFiles.Add(strSourceFileThumbnailFilePath)
                relpacePath.Add(strSourceFileThumbnailFilePath)

                If mDevice.VersionNumber < 500 Then
                    'Thumbnail
                    Dim strThumbnailFileThumbnailFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitThumbnailSourceFile, mintMaxWallpaperCount)
                    Dim strThumbnailFilePath2 As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitNormalSource, mintMaxWallpaperCount)
                    Utility.CreateThumbnail(fileName, strThumbnailFileThumbnailFilePath, New Size(75, 75), True)
                    Application.DoEvents()
                    System.IO.File.Copy(fileName, strThumbnailFilePath2, True)
                    Application.DoEvents()
                    lstNewFiles.Add(strThumbnailFileThumbnailFilePath)
                    lstNewFiles.Add(strThumbnailFilePath2)
                    relpacePath.Add(strThumbnailFilePath2)
                End If
            Else
                ' Any other prefix gets the portrait pair with a 75x75 thumbnail.
                Dim strSourceFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitThumbnailSourceFile, mintMaxWallpaperCount)
                Dim strThumbnailFilePath As String = mTempFolder & FormatToMobileFileName(FilePathType.ProtraitNormalSource, mintMaxWallpaperCount)
                Utility.CreateThumbnail(fileName, strSourceFilePath, New Size(75, 75), True)
                System.IO.File.Copy(fileName, strThumbnailFilePath, True)
                lstNewFiles.Add(strSourceFilePath)
                lstNewFiles.Add(strThumbnailFilePath)

                relpacePath.Add(strThumbnailFilePath)
            End If
        End If

        Application.DoEvents()
        Return lstNewFiles
    End Function

    ''' <summary>
    ''' Builds a relative file name from the number, zero-padded to at least three digits (13
    ''' becomes "013", 1234 stays "1234"). Below version 510 the names are flat, with a suffix
    ''' chosen by type. Otherwise a folder and suffix are chosen by product type.
    ''' </summary>
    Private Function FormatToMobileFileName(ByVal fileNameType As FilePathType, ByVal Version As Integer) As String
        Dim fileName As String
        Dim thumbnailFolder As String
        Dim ext As String

        fileName = Version.ToString.PadLeft(3, "0"c)

        If mDevice.VersionNumber < 510 Then
            Select Case fileNameType
                Case FilePathType.ProtraitNormalSource
                    fileName &= ".png"
                Case FilePathType.LadscapeNormalSource
                    fileName = fileName & "-wallpaper.png"
                Case FilePathType.ProtraitThumbnailSourceFile
                    fileName = fileName & "-wallpaper@2x-112x112.jpg"
                Case FilePathType.LadscapeThumbnailSourceFile
                    fileName = fileName & "-wallpaper~ipad@2x-new-small.jpg"
            End Select
            Return fileName
        End If

        thumbnailFolder = String.Empty
        ext = String.Empty
        ' Example: an iPod with number 13 and ProtraitThumbnailSourceFile gives
        ' "iTunes_Control/iTunes/Album Artwork/Wallpaper/thumbnail/013-wallpaper@2x-112x112.jpg".
        If mDevice.ProductType.StartsWith("ipad", StringComparison.OrdinalIgnoreCase) Then
            ext = "-wallpaper~ipad@2x-new-small"
        ElseIf mDevice.ProductType.StartsWith("ipod", StringComparison.OrdinalIgnoreCase) Then
            thumbnailFolder = "iTunes_Control/iTunes/Album Artwork/Wallpaper/thumbnail/"
            ext = "-wallpaper@2x-112x112"
        Else
            thumbnailFolder = "Media/PhotoData/Thumbnails/DCIM/100APPLE/"
            ext = "default-320"
        End If

        ' In the formats, {0} is the number, {1} the folder and {2} the suffix. The two
        ' normal-source types ignore the suffix, and the landscape thumbnail ignores the folder
        ' and always uses "thumbnail/"; for an iPhone with number 13 it gives
        ' "thumbnail/013default-320.png".
        Select Case fileNameType
            Case FilePathType.ProtraitNormalSource
                fileName = String.Format("{1}{0}.png", fileName, thumbnailFolder, ext)
            Case FilePathType.LadscapeNormalSource
                fileName = String.Format("{1}{0}-wallpaper.png", fileName, thumbnailFolder, ext)
            Case FilePathType.ProtraitThumbnailSourceFile
                fileName = String.Format("{1}{0}{2}.jpg", fileName, thumbnailFolder, ext)
            Case FilePathType.LadscapeThumbnailSourceFile
                fileName = String.Format("thumbnail/{0}{2}.png", fileName, thumbnailFolder, ext)
        End Select

        Return fileName
    End Function

    ''//上传
    Protected Overrides Sub UploadFolderToPhone()
        Dim fbd As FolderBrowserDialog
        Dim lstFiles As List(Of String)

        fbd = New FolderBrowserDialog()
        fbd.ShowNewFolderButton = False
        If fbd.ShowDialog() = DialogResult.OK Then
        Else
            Exit Sub
        End If

        lstFiles = New List(Of String)
        lstFiles.Add(fbd.SelectedPath)
        Call UploadImgFiles(lstFiles.ToArray())
    End Sub

    ''//上传文件
    Private Sub UploadImgFiles(ByVal arrFiles As Array)
        Dim lstExtensions As List(Of String)

        lstExtensions = New List(Of String)

        'only support the following format
        lstExtensions.Add(".JPG")
        lstExtensions.Add(".JPEG")
        lstExtensions.Add(".PNG")
        lstExtensions.Add(".BMP")
        lstExtensions.Add(".ICO")
        lstExtensions.Add(".GIF")
        lstExtensions.Add(".TIF")
        lstExtensions.Add(".TIFF")

        UploadFilesCheckExtension(arrFiles, lstExtensions)
        lstExtensions.Clear()
    End Sub

    ''' <summary>
    ''' A top-level path is kept when its extension is listed; a directory is expanded only one
    ''' level deep, since Directory.GetFiles is called without subdirectories, keeping listed
    ''' extensions only. Files from directories must also pass CheckIfImg. Empty input or no matches
    ''' returns without starting a thread, and any exception is logged.
    ''' </summary>
    Private Sub UploadFilesCheckExtension(ByVal arrFiles As Array, ByVal listExtensions As List(Of String))
        Try
            Dim lstFiles As List(Of String)
            Dim strFilePath As String
            Dim strExt As String
            Dim strFile As String
            Dim lstDir As List(Of String)

            lstFiles = New List(Of String)
            Dim dic As New Dictionary(Of String, List(Of String))
            If arrFiles.Length = 0 Then
                Exit Sub
            End If
            '获取所有的相片
            For Each file As String In arrFiles
                strFilePath = file
                strExt = System.IO.Path.GetExtension(strFilePath).ToUpper()

                If listExtensions.Contains(strExt) Then
                    lstFiles.Add(strFilePath)
                ElseIf IO.Directory.Exists(strFilePath) Then
                    Dim arrFileInDir() As String = System.IO.Directory.GetFiles(strFilePath)
                    lstDir = New List(Of String)

                    For Each fileInDir In arrFileInDir
                        strFile = fileInDir
                        strExt = System.IO.Path.GetExtension(strFile).ToUpper

                        If listExtensions.Contains(strExt) Then
                            lstDir.Add(strFile)
                        End If
                        Application.DoEvents()
                    Next

                    If lstDir.Count > 0 Then
                        ' The key is the folder's full path, so dropped folders that share a name
                        ' are all kept.
                        dic(strFilePath) = lstDir
                    End If
                End If
                Application.DoEvents()
            Next

            If lstFiles.Count <= 0 AndAlso dic.Count <= 0 Then
                Exit Sub
            End If

            '获取文件夹中的相片
            If Not dic Is Nothing AndAlso dic.Count > 0 Then
                For Each list In dic.Values
                    For Each file In list
                        If CheckIfImg(file) Then
                            lstFiles.Add(file)
                        End If
                        Application.DoEvents()
                    Next
                Next
            End If

            Call UploadPhotoFiles(lstFiles)
        Catch ex As Exception
            Common.Log("Wallpaper import workflow" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The filter includes all files, and unlike the folder and drag-and-drop paths, no extension
    ''' check runs on these files before the upload starts.
    ''' </summary>
    Protected Overrides Sub UploadToPhone()
        Dim openFileDialog As OpenFileDialog
        Dim lstFiles As List(Of String)

        openFileDialog = New OpenFileDialog()
        openFileDialog.Multiselect = True
        openFileDialog.Title = Language.GetString("common_seletct_one")
        openFileDialog.FileName = Language.GetString("images_file")
        openFileDialog.Filter = Language.GetString("images_file") & "(jpg,png,bmp)|*.jpg;*.png;*.bmp|AllFiles|*.*"

        If openFileDialog.ShowDialog() = DialogResult.OK Then
        Else
            Exit Sub
        End If

        lstFiles = New List(Of String)
        For Each file As String In openFileDialog.FileNames
            lstFiles.Add(file)
        Next

        Call UploadPhotoFiles(lstFiles)
    End Sub

    ''' <summary>
    ''' The same list object is handed to the thread, which later appends the converted temp paths
    ''' to it, so callers should not reuse it afterwards.
    ''' </summary>
    Private Sub UploadPhotoFiles(ByRef lstFiles As List(Of String))
        Dim trd As Threading.Thread

        trd = New Threading.Thread(AddressOf Me.UploadToPhoneThreadRun)
        trd.IsBackground = True
        trd.Start(lstFiles)
    End Sub

    ''/上传到iphone里面
    Protected Overrides Sub UploadToPhoneThreadRun(ByVal state As Object)
        Dim lstFiles As List(Of String)

        Try
            lstFiles = CType(state, List(Of String))

            If lstFiles Is Nothing OrElse lstFiles.Count = 0 Then
                Exit Sub
            End If

            mCancel = False
            mIsUpload = True
            mTotalSize = 0
            mTranslateSize = 0

            Call Me.ShowProgress("", 0, 0, ProgressAction.Prepair)

            UpdateTranslateStatus(False)
            UpdateButtonAbortStatus(True)
            Call Me.SetControlStatus(False)

            '取得所有文件
            Dim lstLvwItem As List(Of ListViewItem)
            Dim lstFailedFiles As List(Of String)
            Dim strSourceFile As String
            Dim lstPhoto As List(Of String)
            Dim lstFileName As List(Of String)
            Dim lstLvi As List(Of ListViewItem)
            Dim strDeviceName As String
            Dim strVersion As String
            Dim intVersion As Integer

            strDeviceName = ""
            strVersion = ""
            intVersion = 200

            strDeviceName = mDevice.ProductType
            strVersion = mDevice.ProductVersion
            ' Dots are removed and the result is right-padded to three digits: "4.3" becomes "430"
            ' and "4.3.1" becomes "431".
            intVersion = CInt(strVersion.Replace(".", "").PadRight(3, "0"c))

            lstPhoto = New List(Of String)
            lstFileName = New List(Of String)
            lstFailedFiles = New List(Of String)
            lstLvi = New List(Of ListViewItem)
            lstLvwItem = New List(Of ListViewItem)

            Try
                For Each file As String In lstFiles
                    strSourceFile = file
                    ' A failure while converting one file records it as failed and moves on to the
                    ' next file.
                    Try

                    If System.IO.File.Exists(strSourceFile) Then
                        Me.ShowProgress(System.IO.Path.GetFileName(strSourceFile), 0, 0, ProgressAction.CreateThumbnail)

                        ' An .icns source is loaded as a Bitmap, saved as a JPEG in the temp
                        ' folder under the same base name, and that converted file is used from
                        ' here on.
                        If String.Compare(System.IO.Path.GetExtension(strSourceFile), ".icns", True) = 0 Then
                            'Convert .icns to .jpg
                            Dim imagePath As Object = System.IO.Path.Combine(mTempFolder, System.IO.Path.GetFileNameWithoutExtension(strSourceFile) & ".jpg")
                            Dim image As New Bitmap(strSourceFile)
                            image.Save(imagePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                            image.Dispose()
                            strSourceFile = CStr(imagePath)
                        End If

                        ' strDeviceName is passed as the path argument, so the branch in
                        ' UpdateThumbnailImageFileNames is chosen from the product type string;
                        ' lstFileName collects the full-size copies.
                        Call lstPhoto.AddRange(UpdateThumbnailImageFileNames(strSourceFile, strDeviceName, lstFileName))
                    End If
                    Catch exFile As Exception
                        lstFailedFiles.Add(strSourceFile)
                        Common.Log("Wallpaper thumbnail workflow" & exFile.ToString)
                    End Try

                    If mCancel = True Then
                        '强制终止
                        GoTo cancel
                    End If
                Next
            Catch ex As Exception

            End Try

            '取得所有大小
            For Each file As String In lstPhoto
                ' The total size of all generated files drives the progress display; cancellation
                ' is checked after each file.
                mTotalSize += New System.IO.FileInfo(file).Length
                If mCancel = True Then
                    '强制终止
                    GoTo cancel
                End If
            Next

            '上传到iphone里面
            Dim strFolder As String
            Dim blnRes As Boolean

            '将转换的图片汇集在一起
            lstFiles.AddRange(lstPhoto)

            blnRes = False
            Dim handle As IntPtr = IntPtr.Zero

            '取得上传地址
            handle = mDevice.DefaultAfcHandle

            blnRes = False
            ' Every jump to the cancel label comes before StartSync, and cancelling inside the
            ' copy loop uses Exit For, so EndSync is reached whenever StartSync has run, unless an
            ' exception occurs.
            mDevice.StartSync()

            Dim keyAndValueList As Dictionary(Of String, String)
            ' Keys are local temp paths and values are device destination paths, built from the
            ' generated files, the product version string and the wallpaper folder.
            keyAndValueList = GetUploadKeyAndValue(lstPhoto, strVersion, CType(mDevice.iPath, iPhonePath).WallpaperFolder)

            For Each item In keyAndValueList
                strFolder = item.Value
                strSourceFile = item.Key

                Dim strFileNameDestination As String = String.Empty
                Dim info As iPhoneFileInfo = Nothing
                If blnRes Then
                    strFileNameDestination = mDevice.FormatToMobilePath(strFolder)
                Else
                    strFileNameDestination = strFolder
                End If

                ' After a successful copy of a full-size file (one found in lstFileName), the
                ' destination's info is read back, and only .PNG, .ICO or .ICON destinations
                ' become new list items. A failed copy is recorded only when the upload was not
                ' cancelled.
                If mDevice.CopyToPhone(handle, strSourceFile, strFileNameDestination, AddressOf DataTransferProgress) Then
                    '保存上传的缩略图
                    If lstFileName.Contains(strSourceFile) Then
                        mDevice.IsDirectory(handle, strFileNameDestination, info)
                        If info IsNot Nothing Then
                            Dim strExt2 As String = IO.Path.GetExtension(strFolder).ToUpper
                            Select Case strExt2
                                Case ".PNG", ".ICO", ".ICON"
                                    lstLvi.Add(CreateListViewItem_4X(strFolder, info, mCurrentView = View.LargeIcon, True, False))
                            End Select
                        End If
                    End If
                Else
                    If mCancel = False Then
                        lstFailedFiles.Add(item.Key)
                    End If
                End If

                If mCancel = True Then
                    Exit For
                End If
            Next
            mDevice.EndSync()

            ' New rows are added in one batch after syncing has ended.
            AddItemToListView(lvwWallpaper, lstLvi, False, False)

' Reached both at the normal end and through GoTo on cancel, so progress completion and control
' re-enabling always happen.
cancel:
            '处理完毕
            Call Me.ShowProgress("", mTotalSize, mTotalSize, ProgressAction.Completed)

            Call UpdateTranslateStatus(True)

            UpdateButtonAbortStatus(False)

            Call Me.SetControlStatus(True)

            ' The success text appears only when the upload was not cancelled and nothing failed;
            ' failed files are listed by name in an error dialog even after a cancel.
            If mCancel = False AndAlso lstFailedFiles.Count = 0 Then
                UpdateMainLableText(Language.GetString("Show_upload_completed"))
            End If

            If lstFailedFiles.Count > 0 Then
                Dim itemName As String
                itemName = ""
                For Each item As String In lstFailedFiles
                    itemName &= vbNewLine & System.IO.Path.GetFileName(item)
                Next
                tbMessageBox.Show(Me, Language.GetString("Uploading_file_is_oversize") & Language.GetString("upload_file_not_complete") & itemName, Language.GetString("common_warn"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' The count and thumbnails are refreshed from what the list view now holds.
            UpdateListViewItemCount(lvwWallpaper.Items.Count)
            Call UpdateThumbnailWallpaper(lvwWallpaper)
        Catch ex As Exception
            Common.Log("Wallpaper upload workflow" & ex.ToString)
        End Try
    End Sub
End Class
End Namespace
