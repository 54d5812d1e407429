' Keeps the local wallpaper form's list views in step with image files on disk, and lets an image
' shown in the viewer be shared through the Weibo plugin. The file-watcher callbacks filter paths
' through IsWallpaperFile, then marshal onto the UI thread with Invoke before changing the list
' view that GetCurListView picks for the path. After each change, ShowNoHaveImage switches the
' empty-state label. The viewer opened from a selection sends its scroll, delete and Weibo clicks
' back to this form. For Weibo, the clicked image is kept in a field, and a callback registered
' with the plugin later saves it to a temp file and passes that file on.
Imports System.Drawing.Imaging
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class LocalWallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Application host, cast to IServiceProvider to look up the device manager and the Weibo
    ''' plugin.
    ''' </summary>
    Private mApplication As Components.IApplication
    ''' <summary>
    ''' Looked up on the first share and reused after that.
    ''' </summary>
    Private mPluginSinaWeiBo As PluginSinaWeiBo
    ''' <summary>
    ''' Written by weiboClickEvent and read later by the plugin callback, so it is the only link
    ''' between those two steps.
    ''' </summary>
    Private mCrrentDownloadImage As Image

    Private mFileWallpaperType As FloderWallpaperType

    ''' <summary>
    ''' Only the last entry in ConnectedDevices decides. A product type of "iPad7,5" lowercases to a
    ''' string starting with "ipad" and gives IPad. Any other type, or no connected device, gives
    ''' IPhone. The matching toggle button is checked in every case.
    ''' </summary>
    Private Sub updateLocalImageFileWallpaperType()
        Dim mobileDeviceManager As IMobileDeviceManager = CType(DirectCast(Me.mApplication, IServiceProvider).GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        If mobileDeviceManager.ConnectedDevices.Count > 0 Then
            Dim deviceText As String = mobileDeviceManager.ConnectedDevices(mobileDeviceManager.ConnectedDevices.Count - 1).ProductType.ToLower()
            If deviceText.StartsWith("ipad") Then
                mFileWallpaperType = FloderWallpaperType.IPad
                Me.btniPad.Checked = True
            Else
                mFileWallpaperType = FloderWallpaperType.IPhone
                Me.btniPhone.Checked = True
            End If
        Else
            mFileWallpaperType = FloderWallpaperType.IPhone
            Me.btniPhone.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills a new viewer with every item of the list, not just the selection. Each viewer item is
    ''' named and keyed by the source item's ImageKey, and the viewer opens on the first selected
    ''' item. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub UpdateDownloadWallpaperType(listView As ListView)
        If listView.SelectedItems.Count = 0 Then
            Return
        End If
        Dim item As ListViewItem = listView.SelectedItems(0)
        Dim imageForm As New tbImageViewForm(Me.mApplication)
        imageForm.ListView.SuspendLayout()
        Dim imageItem As ListViewItem
        For Each sourceItem As ListViewItem In listView.Items
            imageItem = New ListViewItem
            imageItem.Name = sourceItem.ImageKey
            imageItem.ImageKey = sourceItem.ImageKey
            imageForm.ListView.Items.Add(imageItem)
        Next
        imageForm.ListView.ResumeLayout()
        imageForm.ViewType = ViewType.Image
        ' The source's small image list becomes the viewer's large list, so the viewer shows the
        ' same thumbnails.
        imageForm.ListView.LargeImageList = listView.SmallImageList
        imageForm.SelectItemName = item.ImageKey
        imageForm.HideButton = ToolBarButtonType.ShareSina
        ' Each RemoveHandler before its AddHandler stops the same handler from being attached
        ' twice.
        RemoveHandler CType(imageForm.ListView, tbListView).ScrollChanged, AddressOf Me.listview_ScrollChanged
        AddHandler imageForm.ListView.ScrollChanged, AddressOf Me.listview_ScrollChanged
        RemoveHandler imageForm.DeleteClick, AddressOf Me.DeleteClickEvent
        AddHandler imageForm.DeleteClick, AddressOf Me.DeleteClickEvent
        RemoveHandler imageForm.WeiboClick, AddressOf Me.weiboClickEvent
        AddHandler imageForm.WeiboClick, AddressOf Me.weiboClickEvent
        imageForm.Show()
    End Sub

    ''' <summary>
    ''' Scrolling in the viewer restarts thumbnail loading in this form.
    ''' </summary>
    Private Sub listview_ScrollChanged(sender As Object, ByVal bool As Boolean)
        Me.BeginLoadThumbs()
    End Sub

    ''' <summary>
    ''' The list item is found by a key equal to the image path. It is removed, the Image held in
    ''' its Tag is disposed, the file is deleted if it still exists, and the empty-state label is
    ''' updated. Any exception stops the remaining steps without a message.
    ''' </summary>
    Private Sub DeleteClickEvent(send As Object, e As ImageEventArgs)
        Try
            Dim listView As tbListView = Me.GetCurList()
            If listView Is Nothing Then
                Return
            End If
            Dim listItem As ListViewItem = listView.Items(e.ImagePath)
            If listItem IsNot Nothing Then
                listView.Items.Remove(listItem)
                CType(listItem.Tag, Image).Dispose()
            End If
            If File.Exists(e.ImagePath) Then
                File.Delete(e.ImagePath)
            End If
            ShowNoHaveImage()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 显示微博编辑窗体
    ''' </summary>
    Private Sub weiboClickEvent(send As Object, e As ImageEventArgs)
        ' Clicks that carry no image are ignored.
        If e.Image IsNot Nothing Then
            mCrrentDownloadImage = e.Image
            LoadSinaWeiBoPlugin()
        End If
    End Sub

    ''' <summary>
    ''' The callback is set again on each call, before CommitImage, so the plugin always has a
    ''' handler to call once the commit runs.
    ''' </summary>
    Private Sub LoadSinaWeiBoPlugin()
        If mPluginSinaWeiBo Is Nothing Then
            mPluginSinaWeiBo = CType(DirectCast(Me.mApplication, IServiceProvider).GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If
        mPluginSinaWeiBo.SetTextImgHander(New SinaWeiBoHandler(AddressOf mPluginSinaWeiBo_PluginSetTextImgHander))
        mPluginSinaWeiBo.CommitImage()
    End Sub

    ''' <summary>
    ''' The plugin may call this from another thread. It then calls itself again through Invoke, so
    ''' the save and SetWeiBoContent run on the UI thread.
    ''' </summary>
    Private Sub mPluginSinaWeiBo_PluginSetTextImgHander()
        If Me.InvokeRequired Then
            Me.Invoke(New SetTextImgHanderEventHandler(AddressOf mPluginSinaWeiBo_PluginSetTextImgHander))
            Return
        End If
        Try
            If Me.mCrrentDownloadImage IsNot Nothing Then
                ' Each share writes a new temp file named by a fresh GUID, saved as JPEG.
                Dim outPutPath As String = Folder.TempFolder & Guid.NewGuid().ToString("")
                Dim message As String = Language.GetString("2011年,你在") & Language.GetString("应用同步")
                Dim ImageScoreName As String = Language.GetString("下载图片")
                Me.mCrrentDownloadImage.Save(outPutPath, ImageFormat.Jpeg)
                Me.mPluginSinaWeiBo.SetWeiBoContent(message, outPutPath, ScoreAction.SharePicComplete, ImageScoreName)
            End If
        Catch exception As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A rename whose old name ends in ".png" is handled as a newly added image. Any other rename
    ''' only updates the key of the existing item. The comparison is case-sensitive, so ".PNG" goes
    ''' to the rename branch.
    ''' </summary>
    Public Sub mfileWatcher_Renamed(ByVal sender As Object, ByVal e As RenamedEventArgs)
        If Me.IsWallpaperFile(e.FullPath) Then
            If Path.GetExtension(e.OldFullPath) = ".png" Then
                AddLocalImageNewPath(e.FullPath)
            Else
                CancelRenameListViewItem(e.OldFullPath, e.FullPath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renaming the item's Name changes its key, so later lookups by the new path find it.
    ''' </summary>
    Private Sub CancelRenameListViewItem(ByVal oldName As String, ByVal newName As String)
        If Not Me.InvokeRequired Then
            Dim imageListView As tbListView = GetCurListView(oldName)
            Dim listItem As ListViewItem = imageListView.Items(oldName)
            If listItem IsNot Nothing Then
                listItem.Name = newName
            End If
        Else
            Dim handler As New CancelRenIngEventHandler(AddressOf Me.CancelRenameListViewItem)
            ' New Object(1) makes two elements, one for each parameter of
            ' CancelRenameListViewItem.
            Dim args As Object() = New Object(1) {}
            args(0) = oldName
            args(1) = newName
            Me.Invoke(handler, args)
        End If
    End Sub

    Public Sub mfileWatcher_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        If Me.IsWallpaperFile(e.FullPath) Then
            AddLocalImageNewPath(e.FullPath)
        End If
    End Sub

    ''' <summary>
    ''' Off the UI thread, this calls itself again through Invoke with the path as its only
    ''' argument. On the UI thread it adds the entry with SetListName, scrolls the list's last item
    ''' into view, restarts thumbnail loading and updates the empty-state label.
    ''' </summary>
    Private Sub AddLocalImageNewPath(path As String)
        Dim imageListView As tbListView
        If Me.InvokeRequired Then
            Dim handler As New OperationImageEventHandler(AddressOf AddLocalImageNewPath)
            Dim d As Object() = New Object(0) {}
            d(0) = path
            Me.Invoke(handler, d)
        Else
            imageListView = GetCurListView(path)
            SetListName(path, imageListView)
            imageListView.Items(imageListView.Items.Count - 1).EnsureVisible()
            imageListView.Focus()
            BeginLoadThumbs()
            ShowNoHaveImage()
        End If
    End Sub

    ''' <summary>
    ''' The empty-state check runs even when the path is not a wallpaper file.
    ''' </summary>
    Public Sub mfileWatcher_Deleted(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        If Me.IsWallpaperFile(e.FullPath) Then
            Me.DeleteListViewItem(e.FullPath)
        End If
        ShowNoHaveImage()
    End Sub

    ''' <summary>
    ''' The key is the full path, as for items added through SetListName.
    ''' </summary>
    Private Sub DeleteListViewItem(ByVal path As String)
        If Not Me.InvokeRequired Then
            Dim imageListView As tbListView = GetCurListView(path)
            imageListView.Items.RemoveByKey(path)
            ShowNoHaveImage()
        Else
            Dim handler As New OperationImageEventHandler(AddressOf Me.DeleteListViewItem)
            Dim args As Object() = New Object(0) {}
            args(0) = path
            Me.Invoke(handler, args)
        End If
    End Sub

    ''' <summary>
    ''' Moves the main tree to the "ConnectedDevice" node, and does nothing if that node is missing.
    ''' </summary>
    Private Sub OperationTreeView()
        Dim deviceNode As tbTreeNode = CType(Me.mApplication.MainTreeView.Nodes("ConnectedDevice"), tbTreeNode)
        If deviceNode Is Nothing Then
            Return
        End If
        Me.mApplication.MainTreeView.SelectedNode = deviceNode
    End Sub

    Private Sub lblGetWallpaper_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblGetWallpaper.Click
        OperationTreeView()
    End Sub

    ''' <summary>
    ''' Both "get wallpaper" controls share the same tree navigation.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetIWallpaper.Click
        OperationTreeView()
    End Sub

    ''' <summary>
    ''' An empty list shows the label and brings the download panel to the front. A non-empty list
    ''' only hides the label and leaves the panel order as it is.
    ''' </summary>
    Private Sub ShowNoHaveImage()
        If Me.InvokeRequired Then
            Me.Invoke(New CheckListViewItemEventHandler(AddressOf Me.ShowNoHaveImage))
        Else
            Dim listView As ListView = Me.GetCurList()
            If listView.Items.Count <> 0 Then
                Me.lblWallpaper.Visible = False
            Else
                Me.pnlDownloadWallpaper.BringToFront()
                Me.lblWallpaper.Visible = True
            End If
        End If
    End Sub

End Class
End Namespace
