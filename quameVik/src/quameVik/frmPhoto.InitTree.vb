' Builds the device photo tree for frmPhoto and the list-view panels and items that go with it.
' Init_Tree adds fixed child nodes under the device node, some depending on firmware version or
' jailbreak state, and then the photo-library node. The album functions add their children under
' that photo-library node. Each album node gets a list-view panel from Create_SubPanel, named
' after the album key, and the same album object is stored in both the node Tag and the panel Tag.
' Node builders called off the UI thread re-enter themselves through Invoke and return the created
' node. The Create_ImageItem overloads turn device artwork or photo records into list items.
Imports System.IO
Imports System.Runtime.InteropServices
Imports quameVik.Android
Imports Welmero.Components
Imports quameVik.CoreOne.FileSystem
Imports quameVik.CoreOne.MFC
Imports Welmero.Device
Imports quameVik.iPod
Imports SharePodLib
Imports SharePodLib.Parsers.Artwork
Imports quameVik.CoreOne

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase


    ''' <summary>
    ''' Parent of every album node. It is assigned in Init_Tree, so Init_Tree must run before
    ''' Sync_Cover, Create_SubNode or Sync_DefaultItem, which all add under it.
    ''' </summary>
    Dim mNodePhotoLibrary As tbTreeNode


    Private Sub Init_Tree()

        Dim node As tbTreeNode

        mNodeDevice.Text = String.Format("{0} ({1})", Language.GetString("IDS_TITLE_PHOTO"), mDevice.DeviceName)

        node = mNodeDevice.ChildNodes.Add("IDS_TITLE_COVER", Language.GetString("IDS_TITLE_COVER"), False, False)
        node.NodeIcon = My.Resources.tvw_photolib_3
        node.NodeIconState = ImageState.NeedUpdate

        ' Version compares component by component, so "5.0" and "4.2.3" add the video node but
        ' "4.2" does not, because a missing build part counts as lower. ProductVersion must parse
        ' as a Version or the constructor throws.
        If New Version(mDevice.ProductVersion) >= New Version("4.2.3") Then
            node = DirectCast(mNodeDevice.ChildNodes.Add("IDS_TITLE_VIDEO", Language.GetString("IDS_TITLE_VIDEO"), False, False), tbTreeNode)
            node.NodeIcon = My.Resources.tvw_video_2
            node.NodeIconState = ImageState.NeedUpdate
        End If

        If mDevice.Jailbreaked Then
            node = DirectCast(mNodeDevice.ChildNodes.Add("IDS_TITLE_WALLPAPER", Language.GetString("IDS_TITLE_WALLPAPER"), False, False), tbTreeNode)
            node.NodeIcon = My.Resources.tvw_wallpaper_2
            node.NodeIconState = ImageState.NeedUpdate
        End If

        mNodePhotoLibrary = mNodeDevice.ChildNodes.Add("IDS_TITLE_PHOTOLIBRARY", Language.GetString("IDS_TITLE_PHOTOLIBRARY"), False, False)
        ' Keeps the library expanded so the album children added later stay visible.
        mNodePhotoLibrary.CanCollapse = False

        mNodePhotoLibrary.NodeIcon = My.Resources.tvw_photolib_2
        DirectCast(mNodePhotoLibrary, tbTreeNode).NodeIconState = ImageState.NeedUpdate
        tvwDevice.ResumeLayout()

        ' The starting selection depends on which button opened the form: the library node for
        ' PhotoLib, otherwise the top-level node keyed "Photo".
        If mButtonSelect = ButtonSelect.PhotoLib Then
            tvwDevice.SelectedNode = mNodePhotoLibrary
        Else
            Me.tvwDevice.SelectedNode = tvwDevice.Nodes("Photo")
        End If

    End Sub

    ''' <summary>
    ''' The image lists start as Nothing and are handed to InitImageList before the panel is built
    ''' from them. Setting Name to the key lets RemoveSubPanel find the same panel later by that
    ''' key.
    ''' </summary>
    Private Function Create_SubPanel(ByVal key As String) As tbListView

        Dim AlbumImages As System.Windows.Forms.ImageList = Nothing
        Dim AlbumImagesLarge As System.Windows.Forms.ImageList = Nothing

        Dim lvwCore As tbListView = Nothing

        InitImageList(AlbumImagesLarge, AlbumImages)
        lvwCore = CreateSubPanel(AlbumImagesLarge, AlbumImages)

        lvwCore.Name = key

        Return lvwCore

    End Function

    Private Sub RemoveSubPanel(ByVal key As String)

        Dim lvwPanel As tbListView

        ' The string indexer of a control collection returns Nothing for an unknown key, so a
        ' missing panel is simply skipped.
        lvwPanel = DirectCast(pnlContainer.Controls(key), tbListView)


        If lvwPanel IsNot Nothing Then
            ' The panel is detached from the container before it is disposed, so the container
            ' never keeps a disposed child.
            pnlContainer.Controls.Remove(lvwPanel)
            lvwPanel.Dispose()
            lvwPanel = Nothing
        End If

    End Sub


#Region "Artwork"

    ''' <summary>
    ''' Returns Nothing when either the thumbnail format or the source format is missing, so callers
    ''' must check the result before adding it.
    ''' </summary>
    Private Function Create_ImageItem(ByVal item As IPodImage) As ListViewItem

        Dim ifpn As IPodImageFormat
        Dim fileinfo As iPhoneFileInfo
        Dim szPath As String
        Dim newItem As ListViewItem
        Dim ff As IPodImageFormat

        ifpn = item.iThumbnailFormat
        ff = item.SrcImageFormat
        szPath = String.Empty
        fileinfo = Nothing
        newItem = Nothing

        If ifpn Is Nothing Then Return newItem
        If ff Is Nothing Then Return newItem

        ' A nonzero width or height marks a library image, which is keyed by its ID. Otherwise
        ' only the on-phone thumbnail path is known, and the device is queried for it through the
        ' photo database AFC handle, with fileinfo then passed to the item builder.
        If ff.Width <> 0 OrElse ff.Height <> 0 Then
            ' Photo Library 图像
            szPath = CStr(item.Id)
        Else
            szPath = ff.iThmbPathOnPhone

            mDevice.IsDirectory(mPhotoDB.MobileAfcHandle, szPath, fileinfo)
        End If

        newItem = Me.CreateListViewItem_4X(szPath, fileinfo, mCurrentView = View.LargeIcon, True, False)
        ' Column 0 keeps the thumbnail format and column 2 keeps the source record, so handlers
        ' can recover both from the list item.
        newItem.SubItems(0).Tag = ifpn
        newItem.SubItems(2).Tag = item

        ' 设置图片尺寸
        If String.IsNullOrEmpty(newItem.SubItems(1).Text) AndAlso File.Exists(ff.iThmbPathOnPcTemp) Then
            Dim info As New FileInfo(ff.iThmbPathOnPcTemp)
            newItem.SubItems(1).Text = GetImageSize(info)
            newItem.SubItems(1).Tag = GetImageSize(info)
        End If

        Return newItem

    End Function

    Private Function Create_ImageItem(ByVal item As Parsers.Artwork.PhotoItem) As ListViewItem

        Dim newItem As ListViewItem

        newItem = Me.CreateListViewItem_4X(item, mCurrentView = View.LargeIcon)
        ' Only column 2 carries a tag here; the item builder handles the rest.
        newItem.SubItems(2).Tag = item

        ' 源文件不存在时根本不会加载图片
        If String.IsNullOrEmpty(newItem.SubItems(1).Text) AndAlso File.Exists(item.FilePathOnPC) Then
            Dim info As New FileInfo(item.FilePathOnPC)
            newItem.SubItems(1).Text = GetImageSize(info)
            newItem.SubItems(1).Tag = GetImageSize(info)
        End If

        Return newItem

    End Function


    ''' <summary>
    ''' On a worker thread this calls itself through Invoke and returns the node built on the UI
    ''' thread. For example, FolderID 7 gives node key "IDS_TITLE_COVER_7" and a panel named "7".
    ''' </summary>
    Private Function Sync_Cover(ByVal album As Parsers.Artwork.ImageAlbum) As tbTreeNode

        Dim nodeAlbum As tbTreeNode = Nothing
        Dim subpanel As tbListView

        If Me.InvokeRequired Then
            Return DirectCast(Me.Invoke(New ImageAlbumNodeCallback(AddressOf Sync_Cover), album), tbTreeNode)
        Else
            nodeAlbum = DirectCast(mNodePhotoLibrary.ChildNodes.Add("IDS_TITLE_COVER_" & album.FolderID, album.Title, False, False), tbTreeNode)

            subpanel = Create_SubPanel(CStr(album.FolderID))
            nodeAlbum.ShowDischarge = True
            nodeAlbum.NodeDischargeStyle = tbTreeNode.DischargeStyle.Self
            nodeAlbum.NodeDischargePadding = New Padding(0, 0, 15, 0)
            nodeAlbum.Tag = album

            DischargeNode(nodeAlbum, True)
            ' The album's image count is set as the node number after the discharge setup.
            nodeAlbum.NodeNumber = album.ImageCount

            nodeAlbum.NodeIcon = My.Resources.tvw_photolib_2
            nodeAlbum.NodeIconState = ImageState.NeedUpdate

            RemoveHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating
            ' Removing the handler before adding it keeps the node from ever having two
            ' subscriptions.
            AddHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating

            subpanel.Tag = album

            Return nodeAlbum
        End If

    End Function

    Private Function Create_SubNode(ByVal album As AlbumItem) As tbTreeNode

        Dim nodeAlbum As tbTreeNode = Nothing
        Dim lvwView As tbListView

        If Me.InvokeRequired Then

            Return DirectCast(Invoke(New AlbumItemNodeCallback(AddressOf Create_SubNode), album), tbTreeNode)

        Else
            ' Only the recent and selfie system albums get a localized fallback title; any other
            ' kind with an empty title stays blank.
            If String.IsNullOrEmpty(album.Title) Then

                Select Case album.Kind
                    Case AlbumItemKind.SystemAlbumRecent
                        album.Title = Language.GetString("Albums.SmartPlaylist.LastImportedAlbums")

                    Case AlbumItemKind.SystemAlbumSelfies
                        album.Title = Language.GetString("Albums.iTunes.SelfPhotoAlbum")

                End Select

            End If

            nodeAlbum = mNodePhotoLibrary.ChildNodes.Add("IDS_TITLE_ALBUM_" & album.ID, album.Title, False, False)
            lvwView = Me.Create_SubPanel(CStr(album.ID))
            nodeAlbum.Tag = album

            nodeAlbum.NodeNumber = album.Count
            nodeAlbum.NodeIcon = My.Resources.tvw_photolib_2

            nodeAlbum.NodeIconState = ImageState.NeedUpdate

            ' Discharge and rename are offered only to non-system albums, and then only when
            ' VersionNumber is below 600 or the album is local. For example, a non-local album on
            ' VersionNumber 700 gets neither.
            If Not (album.Kind = AlbumItemKind.SystemAlbumRecent OrElse album.Kind = AlbumItemKind.SystemAlbumSelfies) Then
                If mDevice.VersionNumber < 600 OrElse album.Kind = AlbumItemKind.LocalAlbum Then
                    nodeAlbum.ShowDischarge = True
                    nodeAlbum.NodeDischargeStyle = tbTreeNode.DischargeStyle.Self
                    nodeAlbum.NodeDischargePadding = New Padding(0, 0, 15, 0)

                    nodeAlbum.RenameEnable = True
                End If
            End If

            RemoveHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating
            AddHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating

            lvwView.Tag = album

        End If

        Return nodeAlbum

    End Function

#End Region

#Region "Wallpaper"

    Private Function Sync_DefaultItem(ByVal album As ImageAlbum) As tbTreeNode

        Dim nodeAlbum As tbTreeNode = Nothing

        Dim node As tbTreeNode

        Dim item As tbTreeNode

        Dim lvw As tbListView

        Dim title As String

        If Me.InvokeRequired Then
            Return DirectCast(Me.Invoke(New ImageAlbumNodeCallback(AddressOf Sync_DefaultItem), album), tbTreeNode)
        End If

        title = Language.GetString("IDS_TITLE_CUSTOM_IMAGE")

        node = Nothing
        ' Any existing custom node is found and removed first, so repeated calls leave exactly one
        ' custom node, re-added at the end of the library's children.
        For Each item In Me.mNodePhotoLibrary.ChildNodes
            If item.Name = "IDS_NODE_FOLDER_CUSTOM" Then
                node = item
                Exit For
            End If
        Next

        If node IsNot Nothing Then
            Me.mNodePhotoLibrary.ChildNodes.Remove(node)
        End If

        nodeAlbum = Me.mNodePhotoLibrary.ChildNodes.Add("IDS_NODE_FOLDER_CUSTOM", title, False, False)
        lvw = Create_SubPanel("IDS_NODE_FOLDER_CUSTOM")

        ' Both the node and its panel carry a Nothing tag, unlike album nodes, so handlers can
        ' tell the custom node apart by its missing data.
        nodeAlbum.Tag = Nothing
        DischargeNode(nodeAlbum, True)
        ' DischargeNode runs first and the discharge indicator is then hidden, leaving this node
        ' without the discharge control that album nodes show.
        nodeAlbum.ShowDischarge = False
        nodeAlbum.NodeDischargePadding = New Padding(0, 0, 15, 0)
        nodeAlbum.ForeColor = Color.FromArgb(101, 129, 168)
        nodeAlbum.NodeIcon = GetImagePart(GuiResource.tvw_node_new(), 0, 3)
        nodeAlbum.NodeIconState = ImageState.OneState

        RemoveHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating
        AddHandler nodeAlbum.TreeNodeTextValidating, AddressOf SubNode_TreeNodeTextValidating

        lvw.Tag = Nothing

        Return nodeAlbum

    End Function

#End Region

End Class

End Namespace
