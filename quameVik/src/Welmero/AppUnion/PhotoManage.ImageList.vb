' Shows photos from the form's list view in a separate viewer and loads full images for that
' viewer. Double-clicking an item copies every list item into a new viewer form. The viewer then
' calls back into this class to change the selection, delete an item or post. When the viewer's
' selection changes, SelectChanged marks the matching item in the main list and loads the image
' through getPicture. getPicture reuses a cached local file or downloads one from the device over
' AFC, choosing its branch from the shared mCurrentSelect value and the device version number. A
' separate handler fills the status label with details of the current selection.
Imports System.IO
Imports SharePodLib
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.Device
Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm
    Private pApp As IApplication
    Private m_device As iPhoneDevice
    ''' <summary>
    ''' getPicture builds cache paths as this folder plus the device file name, so two device files
    ''' with the same name share one cached file.
    ''' </summary>
    Private m_CacheThumbPath As String       '中间缓存图片的位置
#Region "初始化照片"
    Private Function GetImgPath(ByVal pItemName As String, ByVal isbig As Boolean, Optional ByVal isPath As Boolean = False) As Object
        Dim s As String = Nothing
        Dim ext As String = Nothing
        s = ""
        If isPath Then
            s = ""
        Else
            ' Path.GetExtension keeps the leading dot, and lowercasing makes the Case match ignore
            ' letter case.
            ext = Path.GetExtension(pItemName).ToLower
            Select Case ext
                Case ""
                    s = ""
                Case "", "", "", "", "", "", ""
                    s = ""
                Case "", "", ""
                    s = ""
                Case Else
                    s = ""
            End Select
        End If
        ' IIf evaluates both branches and returns Object, and the & concatenation turns the result
        ' back into a string.
        Return s & IIf(isbig, "", "")
    End Function

    ''' <summary>
    ''' Exits without opening a viewer when nothing is selected or when the video category is
    ''' active.
    ''' </summary>
    Private Sub InitImageList(ByVal pListView As ListView)
        Dim pForm As tbImageViewForm
        Dim pSelItem As ListViewItem
        Dim pIsBig As Boolean
        Dim pThread As System.Threading.Thread
        Dim pDownThread As System.Threading.Thread
        If pListView.SelectedItems.Count = 0 Then Exit Sub
        If mCurrentSelect = ButtonSelect.Vedio Then Exit Sub
        Dim pKey As String = pListView.SelectedItems(0).Name
        pSelItem = pListView.SelectedItems(0)
        pForm = New tbImageViewForm(pApp)
        pForm.ListView.BeginUpdate()
        For Each pItem As ListViewItem In pListView.Items
            Dim pNewItem As New ListViewItem
            pNewItem.Name = pItem.Name
            pNewItem.ImageKey = pItem.ImageKey
            ' The size subitem's Tag holds a byte count, and appending "" turns a Nothing tag into
            ' 0 for Val. For example, 3,145,728 bytes gives 3 MB, which is over 2, so the item is
            ' big. 2,097,152 bytes gives exactly 2, so it is not.
            pIsBig = CBool(IIf(Val(pItem.SubItems(1).Tag & "") / 1024 / 1024 > 2, True, False))
            ' The object in subitem 2's Tag travels with the event args and later reaches
            ' getPicture as its item argument.
            pNewItem.Tag = New ImageEventArgs(pItem.Name, pIsBig, pItem.SubItems(2).Tag)
            pForm.ListView.Items.Add(pNewItem)
        Next
        pForm.ListView.EndUpdate()
        pForm.ViewType = ViewType.LargeIcon
        ' Sharing the ImageList shows thumbnails that are already loaded, and SelectChanged falls
        ' back to them when a file is gone.
        pForm.ListView.LargeImageList = pListView.LargeImageList
        pForm.SelectImage(pSelItem.Name)
        If m_device.VersionNumber >= 600 Then
            ' Because of AndAlso, the tree node's Tag is cast to AlbumItem only when the photo
            ' library category is active.
            If mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio OrElse (mCurrentSelect = ButtonSelect.PhotoLib AndAlso CType(tvwDevice.SelectedNode.Tag, AlbumItem).AlbumKind = pAlbumKind.PhotoStream) Then
                pForm.HideButton = ToolBarButtonType.Delete
            End If
        End If
        ' Background threads fill the viewer's list, so they do not keep the process alive after
        ' the form closes.
        Select Case mCurrentSelect
            Case ButtonSelect.Camera, ButtonSelect.PhotoLib
                pThread = New System.Threading.Thread(AddressOf AddThumbToListView)
                pThread.IsBackground = True
                pThread.Start(pForm.ListView)
            Case ButtonSelect.Wallpaper
                pDownThread = New System.Threading.Thread(AddressOf DownImageFromPhoneNew)
                pDownThread.IsBackground = True
                pDownThread.Start(pForm.ListView)
        End Select
        ' Removing each handler before adding it keeps exactly one subscription per handler on
        ' this form.
        RemoveHandler pForm.SelectItemChanged, AddressOf SelectChanged
        AddHandler pForm.SelectItemChanged, AddressOf SelectChanged
        RemoveHandler pForm.DeleteClick, AddressOf DeleteImageHandler
        AddHandler pForm.DeleteClick, AddressOf DeleteImageHandler
        RemoveHandler pForm.WeiboClick, AddressOf PublishWeiboHandler
        AddHandler pForm.WeiboClick, AddressOf PublishWeiboHandler
        pForm.Show()
    End Sub

    '刷新图像时，选择相应的图像
    Private Sub SelectPhoto(ByVal path As String)
        ' Callers may be on a worker thread, so the call is marshalled to the UI thread with
        ' Invoke, which waits until the selection is done.
        If Me.InvokeRequired Then
            Dim s As New SelectPath(AddressOf SelectPhoto)
            Me.Invoke(s, New Object() {path})
        Else
            Dim plv As tbListView = GetListView()
            If plv Is Nothing OrElse plv.Items.Count <= 0 Then Exit Sub
            ' The lookup is by item Name, and it yields Nothing when no key matches.
            Dim item As ListViewItem = plv.Items(path)
            If item IsNot Nothing Then
                item.Selected = True
            End If
        End If
    End Sub
#End Region
    '加载图像中的图片
    Private Function getPicture(ByVal phonePath As String, ByVal item As Object) As Image
        '根据路径返回我想要的图片
        Dim bmp As Image = Nothing
        Dim imgpath As String
        Dim pImage As IPodImage
        Dim ipath As IPodImageFormat
        Dim yPhoto As PhotoItem
        bmp = Nothing
        imgpath = Path.Combine(m_CacheThumbPath, Path.GetFileName(phonePath))
        If mCurrentSelect = ButtonSelect.PhotoLib Then
            Dim pFolder As String = m_CacheThumbPath & ""
            Folder.CheckFolder(pFolder)
            imgpath = Path.Combine(pFolder, Path.GetFileName(phonePath))
        End If
        If mCurrentSelect = ButtonSelect.Wallpaper Then
            ' OrElse skips the download whenever a cached copy exists. If the download fails, bmp
            ' stays Nothing.
            If File.Exists(imgpath) OrElse m_device.DownFromPhoneByAFC(phonePath, imgpath) Then
                If Path.GetExtension(phonePath).ToUpper = "" Then
                    bmp = iPhonePNG.ImageFromFile(imgpath)
                Else
                    bmp = Common.ImageFromFile(imgpath)
                End If
            End If
            Return bmp
        End If
        phonePath = phonePath.Replace("<unreadable>", "")
        ' On devices below version 500, the photo library item is treated as an IPodImage. Paths
        ' under /Artwork are downloaded like files, and other paths are read from the image data.
        If mCurrentSelect = ButtonSelect.PhotoLib AndAlso m_device.VersionNumber < 500 Then
            pImage = item
            If phonePath.StartsWith("/Artwork") Then
                If Not File.Exists(imgpath) AndAlso Not m_device.DownFromPhoneByAFC(phonePath, imgpath) Then
                    Return bmp
                End If
                If Path.GetExtension(phonePath).ToUpper = ".PNG" Then
                    bmp = iPhonePNG.ImageFromFile(imgpath)
                Else
                    bmp = Common.ImageFromFile(imgpath)
                End If
            ElseIf pImage IsNot Nothing Then
                ipath = pImage.ImageData
                ' With a zero width and height, the image is read from the temporary thumbnail
                ' file on the PC, if that file exists; otherwise the bitmap comes from GetBitmap.
                If ipath.Width = 0 AndAlso ipath.Height = 0 Then
                    If File.Exists(ipath.iThmbPathOnPcTemp) Then
                        bmp = Common.ImageFromFile(ipath.iThmbPathOnPcTemp)
                    End If
                Else
                    bmp = ipath.GetBitmap()
                End If
            End If
            Return bmp
        End If
        '照片库的话，直接使用itempath
        If TypeOf item Is PhotoItem Then
            yPhoto = item
            If Len(yPhoto.ItemName) > 0 Then
                imgpath = yPhoto.ItemName
            End If
        End If
        If File.Exists(imgpath) OrElse m_device.DownFromPhoneByAFC(phonePath, imgpath) Then
            ' .DAT files are decoded with the iPhonePNG reader, and every other extension with
            ' Common.ImageFromFile.
            If Path.GetExtension(phonePath).ToUpper = ".DAT" Then
                bmp = iPhonePNG.ImageFromFile(imgpath)
            Else
                bmp = Common.ImageFromFile(imgpath)
            End If
        End If
        Return bmp
    End Function

    '删除照片
    Private Sub DeleteImageHandler(ByVal sender As Object, ByVal e As ImageEventArgs)
        '删除的时候发生队列改变异常
        Dim plv As ListView
        Dim pItemNoError As List(Of ListViewItem)
        pItemNoError = New List(Of ListViewItem)
        plv = GetListView()
        If Not plv.Items.ContainsKey(e.ImagePath) Then Return
        pItemNoError.Add(plv.Items.Item(e.ImagePath))
        DeleteItems(plv, pItemNoError)
    End Sub

    '获取照片
    Private Sub SelectChanged(ByVal sender As Object, ByVal e As ImageEventArgs)
        ' The loaded image is written back into the event args, which is how the viewer receives
        ' it. The list thumbnail is used only when loading failed and the device no longer has the
        ' file.
        Dim plv As ListView
        SelectPhoto(e.ImagePath)
        e.Image = getPicture(e.ImagePath, e.Tag)
        If e.Image Is Nothing Then
            If Not m_device.Exists(e.ImagePath) Then
                plv = DirectCast(sender, ListView)
                If plv.LargeImageList.Images.Keys.Contains(e.ImagePath) Then
                    e.Image = plv.LargeImageList.Images(e.ImagePath)
                End If
            End If
        End If
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        InitImageList(DirectCast(sender, ListView))
    End Sub

    '阻止修改名称
    Private Sub ModfiyPhotoName(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
        ' Setting CancelEdit on every edit keeps list item names from being renamed.
        e.CancelEdit = True
    End Sub

    ''' <summary>
    ''' Updates the buttons and then describes the selection. One item shows its path and size, or
    ''' the time and size of its temporary thumbnail file; several items show the count and the
    ''' total size. Exceptions are swallowed, so an error leaves the label unchanged.
    ''' </summary>
    Private Sub tvwDevice_SelectedItemChange(ByVal sender As Object, ByVal e As EventArgs)
        UpdateButtonStatus()
        Dim selitem As ListViewItem
        Try
            Dim plv As tbListView = GetListView()
            If plv.SelectedItems.Count = 0 Then
                lblSelectInfo.Text = ""
                Return
            End If
            If plv.SelectedItems.Count = 1 Then
                selitem = plv.SelectedItems(0)
                Dim selstr As String = String.Empty
                Dim filepath As String = selitem.SubItems(3).Tag
                Dim size As String = selitem.SubItems(1).Text
                If Not String.IsNullOrEmpty(filepath) AndAlso Not String.IsNullOrEmpty(size) Then
                    lblSelectInfo.Text = String.Format(Language.GetString(""), selitem.Text, filepath, size)
                    Return
                End If
                If selitem.SubItems(2).Tag IsNot Nothing AndAlso TypeOf selitem.SubItems(2).Tag Is IPodImage Then
                    selstr = CType(selitem.SubItems(2).Tag, IPodImage).ImageData.iThmbPathOnPcTemp
                    If String.IsNullOrEmpty(filepath) AndAlso File.Exists(selstr) Then
                        Dim finfo As FileInfo = New FileInfo(selstr)
                        ' The filepath variable is reused here to hold the file's formatted last
                        ' write time.
                        filepath = finfo.LastWriteTime.ToString("")
                        size = Utility.FormatFileSize(finfo.Length)
                        lblSelectInfo.Text = String.Format(Language.GetString(""), selitem.Text, filepath, size)
                        Return
                    End If
                    lblSelectInfo.Text = ""
                Else
                    lblSelectInfo.Text = ""
                End If
            Else
                Dim slen As Long = 0
                For Each litem As ListViewItem In plv.SelectedItems
                    ' Sizes come from each item's byte-count Tag. For example, items of 1,000 and
                    ' 2,500 bytes sum to 3,500 before formatting.
                    slen += CLng(litem.SubItems(1).Tag)
                Next
                lblSelectInfo.Text = String.Format(Language.GetString(""), plv.SelectedItems.Count, Utility.FormatFileSize(slen))
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
