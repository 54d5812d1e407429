' Exports the selected device images to a temp file and passes them to a share plugin, shares an
' image delivered by an event, and fills the file list for a tree node. ExportImages() runs on the
' UI thread to read the selection and pick labels and a score action, then starts a background
' thread running ExportImages(Object), which downloads, merges and saves the images. m_shareWbk is
' only created in shar_new_Img, so that must run before an export reaches the plugin. CreateView
' sets m_Afc, which the export uses as its second download route.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm

    Private m_App As IApplication
    Private m_Device As iPhoneDevice
    Private current_View As View
    Private current_ZyView As TreeNodeType
    Private m_shareWbk As PluginSinaWeiBo
    Private current_share_Img As Image
    Private m_tbListView As tbListView
    '记录当前加载到的文件夹名称。
    Private m_SelectFolder As String
    ''' <summary>
    ''' AFC handle for the file-sharing app whose node is shown; IntPtr.Zero means no connection,
    ''' and CreateView then disables loading.
    ''' </summary>
    Private m_Afc As IntPtr
    Private m_FileSharing As String
    ''' <summary>
    ''' Maps tree node names to file-sharing packages, so CreateView can tell whether a node belongs
    ''' to an app's shared documents.
    ''' </summary>
    Private m_FileSharingList As Dictionary(Of String, FileSharingPackageInfo)
    ''' <summary>
    ''' Holds a list view mode to restore later; View.Tile here marks that nothing is pending, as
    ''' LoadView and CreateView both test for it.
    ''' </summary>
    Private current_ZyTileView As View


    ''' <summary>
    ''' 导出图片
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExportImages()
        ' Marshals to the UI thread because the list view selection and device paths are read
        ' below.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ExportImages))
            Return
        End If
        Dim iDest As String = Me.m_Device.ProductType
        Dim productName As String = ""
        Dim scoreType As String = ""
        Dim scoreCommand As String = ""
        Dim action As ScoreAction
        Dim ExportFolder As String

        If iDest.ToLower().StartsWith("iphone8") Then
            productName = "iPhone8Plus"
        ElseIf iDest.ToLower().StartsWith("ipad") Then
            productName = "iPad"
        Else
            productName = ""
        End If

        Dim photoName As String = ""
        Dim lv As tbListView = Me.GetCurrentListView()
        For Each item As ListViewItem In lv.SelectedItems
            If IsImageFile(item.Name) Then
                photoName = item.Name
                Exit For
            End If
        Next
        ' Defaults for when the path matches neither device folder branch below.
        action = ScoreAction.MoreSetupPhoto
        scoreCommand = ""
        scoreType = ""

        ' Only the first selected image decides the labels: a wallpaper path gives MoreSetupPhoto,
        ' a camera path or any other path gives AppFileManageShareToWeibo with differing strings.
        If photoName.StartsWith(Me.m_Device.iPath.WallpaperFolder) Then
            '导出壁纸
            scoreCommand = Language.GetString("1010870")
            scoreType = Language.GetString("")
            action = ScoreAction.MoreSetupPhoto
        ElseIf photoName.StartsWith(Me.m_Device.iPath.CameraFolder) Then
            action = ScoreAction.AppFileManageShareToWeibo
            scoreType = Language.GetString("1011966")
            scoreCommand = Language.GetString("1011977")
        Else
            action = ScoreAction.AppFileManageShareToWeibo
            scoreType = Language.GetString("1011556")
            scoreCommand = Language.GetString("1011337")
        End If

        ' The output path is the temp folder, then a new GUID, then the first image's file name,
        ' so repeated exports never overwrite each other.
        ExportFolder = String.Concat(Folder.TempFolder, Common.GenerateGuid(), System.IO.Path.GetFileName(photoName))

        Dim paths As New List(Of String)
        For Each item As ListViewItem In lv.SelectedItems
            If IsImageFile(item.Name) Then
                paths.Add(item.Name)
            End If
        Next

        ' Packs the values into an array because ParameterizedThreadStart passes one Object; the
        ' thread method unpacks them by the same indexes.
        Dim args As Object() = New Object(5) {}
        args(0) = ExportFolder
        args(1) = scoreCommand
        args(2) = action
        args(3) = scoreType
        args(4) = paths
        ' A background thread keeps the UI responsive while files copy from the device and does
        ' not keep the process alive on exit.
        Dim exportThread As New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ExportImages))
        exportThread.IsBackground = True
        exportThread.Start(args)
        exportThread = Nothing
    End Sub


    ''' <summary>
    ''' Thread entry point: downloads each path, merges the images into one file at args(0) and
    ''' hands it to the share plugin.
    ''' </summary>
    Private Sub ExportImages(ByVal threadArgs As Object)
        Dim args As Object() = DirectCast(threadArgs, Object())
        If args Is Nothing Then
            Return
        End If
        Dim iDest As String = CStr(args(0))
        Dim title As String = CStr(args(1))
        Dim action As ScoreAction = CType(args(2), ScoreAction)
        Dim scoretype As String = CStr(args(3))
        Dim files As List(Of String) = DirectCast(args(4), List(Of String))

        ' An empty or missing path list ends the thread before any file is written or the plugin
        ' is called.
        If files Is Nothing Then
            Return
        End If
        If files.Count = 0 Then
            Return
        End If
        Dim list As List(Of Image) = New List(Of Image)
        Dim ImageData As Image = Nothing
        Dim imgFormat As Imaging.ImageFormat
        '单张，jpg
        imgFormat = Imaging.ImageFormat.Jpeg

        For Each filePath As String In files
            ' Each download lands in the temp folder under its file name prefixed by a GUID, so two
            ' selected files with the same name get separate local paths.
            Dim localFile As String = String.Concat(Folder.TempFolder, Common.GenerateGuid(), System.IO.Path.GetFileName(filePath))
            ' Tries the device's default download first; if no local file appears, it retries
            ' through the file-sharing AFC handle, and a file still missing after both is skipped.
            Me.m_Device.DownFromPhone(filePath, localFile, New DataTransferEventHandler(AddressOf Me.OnDataTransfer))
            If Not System.IO.File.Exists(localFile) Then
                Me.m_Device.DownFromPhone(Me.m_Afc, filePath, localFile, New DataTransferEventHandler(AddressOf Me.OnDataTransfer))
            End If
            If Not System.IO.File.Exists(localFile) Then
                Continue For
            End If
            Dim img As Image = Image.FromFile(localFile)
            ' Each image's own format overwrites the JPEG default, so for a single image the
            ' source format is kept, for example a PNG stays PNG.
            imgFormat = img.RawFormat
            img = Utility.AdjustImage(img)
            list.Add(img)
        Next

        '多张图片：gif
        If list.Count > 1 Then
            ' With two or more images the format becomes GIF, so three selected photos are saved
            ' as one GIF file at iDest.
            imgFormat = Imaging.ImageFormat.Gif
        End If
        ImageData = Utility.CreateGifImage(list.ToArray())
        Utility.SaveImage(ImageData, iDest, imgFormat)
        Me.m_shareWbk.SetWeiBoContent(title, iDest, action, scoretype)

        ' The loaded images are disposed only after saving, since CreateGifImage and SaveImage
        ' still read them.
        If list IsNot Nothing Then
            If list.Count > 0 Then
                For Each item As Image In list
                    item.Dispose()
                    item = Nothing
                Next
                list.Clear()
                list = Nothing
            End If
        End If

        ImageData.Dispose()
        ImageData = Nothing
    End Sub


    ''' <summary>
    ''' Stores the event's image and opens the share plugin, which later calls shareNewHandler to
    ''' save and attach it.
    ''' </summary>
    Private Sub NewImageHandler(ByVal sender As Object, ByVal e As ImageEventArgs)
        Me.current_share_Img = e.Image
        Me.shar_new_Img()
    End Sub

    Private Sub shar_new_Img()
        ' Gets the plugin from the application's services on first use and keeps it for later
        ' exports.
        If Me.m_shareWbk Is Nothing Then
            Me.m_shareWbk = DirectCast(Me.m_App.GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If
        Me.m_shareWbk.SetTextImgHander(New SinaWeiBoHandler(AddressOf Me.shareNewHandler))
        Me.m_shareWbk.Show()
    End Sub

    ''' <summary>
    ''' Invoked by the plugin, so it marshals to the UI thread before reading the list view.
    ''' </summary>
    Private Sub shareNewHandler()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf shareNewHandler))
            Return
        End If
        Dim action As ScoreAction
        Dim types As String
        Dim title As String
        Dim iDest As String = Me.m_Device.ProductType
        Dim productName As String = ""

        If iDest.ToLower().StartsWith("iphone8") Then
            productName = "iPhone8Plus"
        ElseIf iDest.ToLower().StartsWith("ipad") Then
            productName = "iPad"
        Else
            productName = ""
        End If

        Dim photo_name As String = ""
        Dim lv As tbListView = Me.GetCurrentListView()
        ' Unlike the export, this scans all list items, not the selection, and the first image
        ' path chooses the labels.
        For Each item As ListViewItem In lv.Items
            If IsImageFile(item.Name) Then
                photo_name = item.Name
                Exit For
            End If
        Next
        action = ScoreAction.MoreSetupPhoto
        title = ""
        types = ""

        If photo_name.StartsWith(Me.m_Device.iPath.WallpaperFolder) Then
            '壁纸
            title = Language.GetString("1010860")
            types = Language.GetString("1000434")
            action = ScoreAction.MoreSetupPhoto
        ElseIf photo_name.StartsWith(Me.m_Device.iPath.CameraFolder) Then
            action = ScoreAction.AppFileManageShareToWeibo
            types = Language.GetString("1010718")
            title = Language.GetString("1011969")
        Else
            action = ScoreAction.AppFileManageShareToWeibo
            types = Language.GetString("1011983")
            title = Language.GetString("")
        End If

        '开始存储图片
        Dim filepath As String = String.Concat(Folder.TempFolder, Common.GenerateGuid(), System.IO.Path.GetExtension(photo_name))
        ' The saved file takes its extension from that list item, but its data is always written
        ' as JPEG.
        Utility.SaveImage(Me.current_share_Img, filepath, Imaging.ImageFormat.Jpeg)
        Me.m_shareWbk.SetWeiBoContent(title, filepath, action, types)
    End Sub


    ''' <summary>
    ''' Switches the list view to a tree node, reusing it when the node is already loaded and
    ''' opening an AFC connection when the node is a file-sharing app.
    ''' </summary>
    Private Sub CreateView(ByVal scoreView As TreeNodeType, ByRef parentNode As TreeNode)
        Dim isEmpty As Boolean
        Dim package As FileSharingPackageInfo

        '检查视图是不是相同
        If scoreView <> Me.current_ZyView Then
            Me.current_ZyView = scoreView
            '检查当前的图标模式是不是缩略图模式
            If Me.m_tbListView.View <> Me.current_View AndAlso Me.current_ZyTileView = View.Tile Then
                Me.m_tbListView.View = Me.current_View
            End If
            Me.m_tbListView.Items.Clear()
        End If

        ' The folder already loaded is only reselected and its item count shown again, without
        ' reading the device.
        If parentNode.Name = Me.m_SelectFolder Then
            Me.SelectTreeNode(parentNode, False, True)
            Me.CountInfo(Me.lblTotalCount, Me.m_tbListView.Items.Count, True)
            Return
        End If

        If Me.m_FileSharingList.ContainsKey(parentNode.Name) Then
            package = Me.m_FileSharingList.Item(parentNode.Name)
            ' Opens a new AFC connection only when the app changes; selecting another node of the
            ' same app reuses m_Afc.
            If package.Identifier <> Me.m_FileSharing Then
                Me.m_FileSharing = package.Identifier
                Me.m_Afc = Me.m_Device.GetAfcByFileSharing(parentNode.Name, HouseArrestType.Documents, False)
            End If
            Me.SetFileSharing(parentNode.Name, Me.m_FileSharing)
        End If

        ' Without an AFC handle only the first and last tool buttons are enabled, and nothing is
        ' loaded.
        If Me.m_Afc = IntPtr.Zero Then
            Me.SetToolButtonsState(True, False, False, False, False, True)
            Return
        End If
        Me.SetToolButtonsState(False, False, False, False, False, False)

        Me.SelectNode(parentNode)
        isEmpty = False
        ' A node with no children, or one child with empty text, counts as not yet loaded, so
        ' LoadChildNodes fills it.
        If parentNode.Nodes.Count = 0 OrElse (parentNode.Nodes.Count = 1 AndAlso parentNode.Nodes(0).Text.Length = 0) Then
            isEmpty = True
        End If
        Me.LoadChildNodes(parentNode, True, isEmpty)
    End Sub

    ''' <summary>
    ''' Puts back the list view mode stored in current_ZyTileView, then resets that field to Tile to
    ''' mark it used.
    ''' </summary>
    Private Sub LoadView()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf LoadView))
            Return
        End If
        If Me.tvwLeft.SelectedNode Is Nothing Then
            Return
        End If
        ' The node with this fixed name is skipped, leaving the current list view mode unchanged.
        If Me.tvwLeft.SelectedNode.Name = "8B1D84D4-3F73-4baa-ACA8-E947E2445405" Then
            Return
        End If
        If Me.current_ZyTileView = View.Tile Then
            Return
        End If
        Me.m_tbListView.View = Me.current_ZyTileView
        Me.current_ZyTileView = View.Tile
    End Sub

End Class
End Namespace
