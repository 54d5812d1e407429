Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhoto

    Private Delegate Sub VRefreshUICore(ByVal refreshUI As Boolean, ByVal selectChild As Boolean)
    Private Delegate Sub UpdateThumbnailIPadExHandler(ByVal objListView As Object)

    ''' <summary>
    ''' Fills an album's list (its Tag is the album) with the album's photos, then its thumbnails
    ''' (the album-list worker's body; it hands the list to the window's thread).
    ''' </summary>
    Private Sub UpdateThumbnailIPadEx(ByVal objListView As Object)
        Dim lvw As tbListView = TryCast(objListView, tbListView)
        If lvw Is Nothing OrElse lvw.Tag Is Nothing Then Return
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateThumbnailIPadExHandler(AddressOf UpdateThumbnailIPadEx), New Object() {objListView})
            Return
        End If
        Dim listItems As New List(Of ListViewItem)
        If mDevice.VersionNumber >= 500 Then
            For Each item As PhotoItem In mPhotoThumb.GetItems(TryCast(lvw.Tag, AlbumItem))
                listItems.Add(Create_ImageItem(item))
            Next
        Else
            Dim album As ImageAlbum = TryCast(lvw.Tag, ImageAlbum)
            If album Is Nothing Then Return
            For Each item As IPodImage In album.Images
                Dim lvitem As ListViewItem = Create_ImageItem(item)
                If lvitem IsNot Nothing Then listItems.Add(lvitem)
            Next
        End If
        AddItemToListView(lvw, listItems, False, True)
        UpdateListViewItemCount(listItems.Count)
        If mCurrentView = View.LargeIcon Then
            UpdateThumbnailPhotoLib(lvw)
        End If
    End Sub

    ''' <summary>Whether the album is one of the user's (listed under the albums node) rather than one of the phone's own.</summary>
    Private Function IsShowPhoto(ByVal album As AlbumItem) As Boolean
        Return album.Kind = pAlbumKind.Normal
    End Function

    ''' <summary>The album's node (and its list) under the node given.</summary>
    Private Function AddAlbumNode(ByVal parent As tbTreeNode, ByVal album As AlbumItem) As tbTreeNode
        Return AddAlbumNode(parent.ChildNodes, album)
    End Function

    Private Function AddAlbumNode(ByVal nodes As tbTreeNodeCollection, ByVal album As AlbumItem) As tbTreeNode
        Dim node As tbTreeNode = nodes.Add("IDS_TITLE_ALBUM_" & album.ID, album.Title, False, False)
        node.Tag = album
        node.NodeNumber = GetNodeNumber(album)
        node.NodeIcon = My.Resources.tvw_photolib_2
        node.NodeIconState = ImageState.NeedUpdate
        Dim lvw As tbListView = Create_SubPanel(album.GetMD5AlbumCode())
        lvw.Tag = album
        Return node
    End Function

    ''' <summary>The node of one of the phone's own albums (camera roll, photo stream, ...) beside the albums node.</summary>
    Private Function AddAlbumNode(ByVal album As AlbumItem) As tbTreeNode
        If mNodeImageAlbum.ParentNode Is Nothing Then Return AddAlbumNode(tvwDevice.Nodes, album)
        Return AddAlbumNode(mNodeImageAlbum.ParentNode, album)
    End Function

    ''' <summary>The number a node shows beside an album: its photos.</summary>
    Private Function GetNodeNumber(ByVal album As AlbumItem) As Integer
        Return album.Items.Count
    End Function

    ''' <summary>The album's entry (title, count) in the albums' overview list.</summary>
    Private Sub AddAlbumItem(ByVal lvw As ListView, ByVal album As AlbumItem)
        If lvw Is Nothing Then Return
        Dim item As New ListViewItem(album.Title)
        item.Name = album.GetMD5AlbumCode()
        item.SubItems.Add(GetNodeNumber(album).ToString())
        item.Tag = album
        lvw.Items.Add(item)
    End Sub

    ''' <summary>Selects the node in the tree (Nothing: none).</summary>
    Private Sub SetSelectedNode(ByVal node As tbTreeNode)
        tvwDevice.SelectedNode = node
    End Sub

    ''' <summary>The node of an album of the photo library (before 5.x).</summary>
    Private Function AddPhotoNode(ByVal album As ImageAlbum) As tbTreeNode
        Return Sync_Cover(album)
    End Function

End Class
End Namespace
