' Loads the connected device's photo library into the form's tree view and list views.
' LoadPhotoLib rebuilds the album tree through ReloadPhotoLibTree, which runs on the UI thread. It
' then starts a background thread that runs LoadAlbumItems for the current list view. That method
' fills the list and queues UpdateThumbnailPhotoLib, which fetches thumbnails one item at a time.
' Devices with VersionNumber 500 or higher read from mPhotoThumb as AlbumItem and PhotoItem; older
' devices read ImageAlbum and IPodImage objects. A list view's Tag holds its album, and its
' ResponseIndex counter lets a newer thumbnail pass stop an older one.
Imports System.IO
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports quameVik.Core
Imports SharePodLib
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.TagLib
Imports Microsoft.Win32
Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase


    ''' <summary>
    ''' When set, a reload that is not a refresh falls back to GetLateSelectNode instead of the
    ''' library root node.
    ''' </summary>
    Private mUseLateSelectNode As Boolean
 
    ''' <summary>
    ''' Runs on the loader thread started in LoadPhotoLib and also directly on the UI thread; any
    ''' failure is only logged.
    ''' </summary>
    Private Sub LoadAlbumItems(ByVal objListView As Object)
        Try
            Dim lvw As tbListView = DirectCast(objListView, tbListView)
            ' A list view with no album in its Tag has nothing to load and is left untouched.
            If lvw.Tag Is Nothing Then Exit Sub
            Dim listItems As New List(Of ListViewItem)
            ' The Tag's type depends on the device version: an AlbumItem from 500 upward, an
            ' ImageAlbum below it, so a mismatched Tag makes the cast throw.
            If Me.mDevice.VersionNumber >= 500 Then

                Dim album As AlbumItem = DirectCast(lvw.Tag, AlbumItem)
                For Each item As PhotoItem In Me.mPhotoThumb.GetItems(album)
                    listItems.Add(Me.CreateListViewItem(item))
                Next

            Else
                Dim album As ImageAlbum = DirectCast(lvw.Tag, ImageAlbum)
                For Each item As IPodImage In album.Images
                    listItems.Add(Me.CreateListViewItem(item))
                Next
            End If

            ' All items are built first and then added in a single call.
            Me.AddItemToListView(lvw, listItems, False, True)
            Me.UpdateButtonStatus()

            Me.UpdateListViewItemCount(listItems.Count)

            System.Windows.Forms.Application.DoEvents()

            ' BeginInvoke queues the thumbnail pass on the UI thread without waiting, so a loader
            ' thread finishes here; thumbnails are skipped in other views or when the form is
            ' disabled.
            If MyBase.mCurrentView = View.LargeIcon AndAlso Me.EnableForm Then
                MyBase.BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailPhotoLib), New Object() {lvw})
            End If

        Catch ex As Exception
            Common.Log("error in photo library:" & ex.ToString)
        End Try
    End Sub

    Protected Overrides Sub UpdateThumbnailPhotoLib(ByVal objListView As Object)
        ' Invoke blocks a background caller until the whole pass has run on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailPhotoLib), objListView)
        Else
            Try
                Dim ls As tbListView = DirectCast(objListView, tbListView)
                ' ScrollBar starts True, so the first item always clears it and restarts the While
                ' loop with a fresh GetItems list; setting it True again mid-pass causes the same
                ' restart.
                ls.ScrollBar = True
                ' Each call bumps ResponseIndex and keeps its own copy, so an older pass
                ' re-entered through DoEvents sees a different value and exits.
                ls.ResponseIndex += 1
                Dim items As List(Of ListViewItem) = Nothing
                Dim intResponseIndex As Integer = ls.ResponseIndex
                While True
                    If items IsNot Nothing Then
                        items.Clear()
                    End If
                    items = Me.GetItems(ls)

                    For Each item As ListViewItem In items
                        ' Leaving the photo library button, or a newer call starting, ends this
                        ' pass at the next item.
                        If Me.mButtonSelect <> ButtonSelect.PhotoLib Then
                            Exit Sub
                        End If
                        If intResponseIndex <> ls.ResponseIndex Then
                            Exit Sub
                        End If

                        ' DoEvents keeps the UI responsive and is the point where the button,
                        ' ResponseIndex or ScrollBar can change.
                        System.Windows.Forms.Application.DoEvents()

                        If ls.ScrollBar Then
                            ls.ScrollBar = False
                            Continue While
                        End If

                        ' An image already cached under the item's Name is reused by key instead
                        ' of being loaded again.
                        If ls.LargeImageList.Images.ContainsKey(item.Name) AndAlso ls.View = View.LargeIcon Then
                            If item.ImageKey <> item.Name Then
                                item.ImageKey = item.Name
                            End If
                            Continue For
                        End If

                        Dim img As Image = Nothing
                        Try
                        ' Lookup order: the mPhotoThumb cache, then the ThumbnailImage of the
                        ' PhotoItem in SubItems(2).Tag, then a scaled thumbnail from FilePathOnPC.
                        ' OriginalPath is read only when FilePathOnPC exists but the type is not
                        ' Photo, Video or Drm.
                        If Me.mDevice.VersionNumber >= 500 Then
                            img = Me.mPhotoThumb.GetThumbnail(item.Name)
                            If img Is Nothing Then
                                Dim p As PhotoItem = DirectCast(item.SubItems(2).Tag, PhotoItem)
                                If p.ThumbnailImage IsNot Nothing Then
                                    img = p.ThumbnailImage
                                ElseIf File.Exists(p.FilePathOnPC) Then
                                    If p.Type = pItemType.Photo OrElse p.Type = pItemType.Video OrElse p.Type = pItemType.Drm Then
                                        img = Utility.GetThumbnail(Utility.AdjustImage(Image.FromFile(p.FilePathOnPC)), ls.LargeImageList.ImageSize, True)
                                    ElseIf File.Exists(p.OriginalPath) Then
                                        img = Utility.GetThumbnail(Utility.AdjustImage(Image.FromFile(p.OriginalPath)), ls.LargeImageList.ImageSize, True)
                                    End If
                                End If
                            End If

                        Else
                            ' Older devices keep an IPodImageFormat in SubItems(0).Tag.
                            Dim imgItem As IPodImageFormat = DirectCast(item.SubItems(0).Tag, IPodImageFormat)
                            img = imgItem.LoadFromFile
                        End If
                        Catch ex As Exception
                            Common.Log("error in photo library:" & ex.ToString)
                            img = Nothing
                        End Try

                        If img IsNot Nothing Then
                            ' Switching to details view ends the pass before the image is cached.
                            If ls.View = View.Details Then
                                Exit Sub
                            End If
                            ls.LargeImageList.Images.Add(item.Name, img)
                            item.ImageKey = item.Name
                        End If

                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Exit While
                End While
                If items IsNot Nothing Then
                    items.Clear()
                End If
                ' The count shown afterwards is the list view's full item count, not just the
                ' items this pass handled.
                Me.UpdateListViewItemCount(ls.Items.Count)
            Catch ex As Exception
                Common.Log("error in photo library:" & ex.ToString)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The item count is refreshed only for the "resume layout" action; LoadData(False) runs in
    ''' every case.
    ''' </summary>
    Private Sub ShowCurrentList(ByVal strAction As String)
        Dim lvw As tbListView = Me.GetCurrentListView()
        Me.SwitchThumbnail(lvw)
        Me.UpdateButtonStatus()
        lvw.BringToFront()
        lvw.Focus()
        System.Windows.Forms.Application.DoEvents()
        If strAction = "resume layout" Then
            Me.UpdateListViewItemCount(lvw.Items.Count)
        End If
        Me.LoadData(False)
    End Sub

    Private Sub LoadPhotoLib(ByVal blnRefresh As Boolean, Optional ByVal blnSelectNode As Boolean = True)
        ' On later calls without refresh, only the selected album is updated. It is reloaded in
        ' full when its item count differs from the album's ImageCount; otherwise only thumbnails
        ' are refreshed. This path runs on the calling thread and expects an ImageAlbum in the
        ' selected node's Tag.
        If Me.mPhotosLoaded AndAlso Not blnRefresh Then
            Dim album As ImageAlbum = DirectCast(Me.tvwDevice.SelectedNode.Tag, ImageAlbum)
            Dim lvw As tbListView = Me.GetCurrentListView()
            If lvw.Items.Count <> album.ImageCount Then
                Me.LoadAlbumItems(lvw)
            Else
                Me.UpdateThumbnailPhotoLib(lvw)
            End If
            Return
        End If

        If Me.mLoadThreads.ContainsKey(ButtonSelect.PhotoLib) Then
            ' A loader thread that is still running is aborted and given half a second before its
            ' entry is removed, so at most one loader is kept under the PhotoLib key.
            If Me.mLoadThreads(ButtonSelect.PhotoLib).ThreadState <> Threading.ThreadState.Stopped Then
                Try
                    Me.mLoadThreads(ButtonSelect.PhotoLib).Abort()
                Catch ex As Exception
                End Try
                Utility.WaitSeconds(0.5)
            End If
            Me.mLoadThreads.Remove(ButtonSelect.PhotoLib)
        End If

        Me.mPhotosLoaded = True
        Me.ReloadPhotoLibTree(blnRefresh, blnSelectNode)
        If Not Me.mLoadThreads.ContainsKey(ButtonSelect.PhotoLib) Then
            Dim thd As New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf LoadAlbumItems))
            thd.IsBackground = True
            Me.mLoadThreads.Add(ButtonSelect.PhotoLib, thd)
            ' The list view is chosen after the tree reload and selection, so the new thread fills
            ' the view that matches the new selection.
            Dim lvw As tbListView = Me.GetCurrentListView()
            thd.Start(lvw)
        End If
    End Sub

    Private Sub ReloadPhotoLibTree(ByVal blnRefresh As Boolean, Optional ByVal blnSelectNode As Boolean = True)
        If Me.InvokeRequired Then
            Me.Invoke(New ReloadPhotoLibTreeHandler(AddressOf ReloadPhotoLibTree), New Object() {blnRefresh, blnSelectNode})
            Return
        End If
        Common.Log("recrate photodb from watching folder")
        ' Every reload builds a new PhotoDB from the device, discarding the previous one.
        Me.mPhotoDB = New PhotoDB(IPod.InstancePhoto(Me.mDevice, True))
        Common.Log("photodb reloaded")
        Me.mPhotoDB.Load()

        Me.tvwDevice.SuspendLayout()
        ' Album panels, keyed by FolderID, are removed from pnlContainer while the old nodes still
        ' carry their albums.
        For Each node As tbTreeNode In Me.mPhotoLibNode.ChildNodes
            Dim album As ImageAlbum = DirectCast(node.Tag, ImageAlbum)
            If album IsNot Nothing Then
                Me.pnlContainer.Controls.RemoveByKey(album.FolderID.ToString)
            End If
        Next

        ' Nodes are collected first and removed afterwards, because removing them inside the loop
        ' would change ChildNodes during enumeration; only names starting with "album" are
        ' removed.
        Dim listRemove As New List(Of tbTreeNode)
        For Each node As tbTreeNode In Me.mPhotoLibNode.ChildNodes
            If node.Name.StartsWith("album") Then
                listRemove.Add(node)
            End If
        Next

        For Each node As tbTreeNode In listRemove
            Me.mPhotoLibNode.ChildNodes.Remove(node)
        Next

        If Me.mPhotoDB.PhotoAlbumList IsNot Nothing Then
            For Each album As ImageAlbum In Me.mPhotoDB.PhotoAlbumList.Albums
                ' The master album becomes the root node's Tag, count and main list view Tag;
                ' every other album gets its own node.
                If album.IsMaster Then
                    Me.mPhotoLibNode.Tag = album
                    Me.mPhotoLibNode.NodeNumber = album.ImageCount
                    Me.mPhotoLibListView.Tag = album
                Else
                    Me.CreateImageAlbumTree(album)
                End If
            Next
        End If

        Me.SyncDefaultItem(Nothing)
        Dim nodeSelect As tbTreeNode = Me.mPhotoLibNode
        If Me.mUseLateSelectNode AndAlso Not blnRefresh Then
            nodeSelect = Me.GetLateSelectNode()
        End If

        Me.tvwDevice.ResumeLayout()

        ' The remembered node is selected again when present; otherwise the root, or the node from
        ' GetLateSelectNode, is used.
        If Me.tvwDevice.SelectedNode Is Nothing OrElse (Me.tvwDevice.SelectedNode.Name = Me.mPhotoLibSelectNodeName AndAlso blnSelectNode) Then
            ' The remembered node is looked up by name among the tree's top-level nodes.
            Dim node As tbTreeNode = Me.tvwDevice.Nodes(Me.mPhotoLibSelectNodeName)
            If node Is Nothing Then
                node = nodeSelect
            End If
            Me.tvwDevice.SelectedNode = node
        End If
    End Sub
End Class
End Namespace
