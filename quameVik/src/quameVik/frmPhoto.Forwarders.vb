Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
' The helpers frmPhoto.ImportPhotos calls, written from their calls: each forwards to
' the piece that does the job under a readable name.
Partial Public Class frmPhoto

    Private Delegate Sub UpdateTreeNodeHandler(ByVal node As tbTreeNode)
    Private Delegate Sub UpdateAlbumNodeNumberHandler(ByVal album As Object)

    ''' <summary>Asks how the pictures go in (order, an album a folder): NewAlbum.</summary>
    Private Function AskNewAlbum(ByVal args As CreateFolderEventArgs) As Boolean
        Return NewAlbum(args)
    End Function

    ''' <summary>Empties the progress line before a job.</summary>
    Private Sub ClearProgressLine()
        ClearProgress()
    End Sub

    ''' <summary>The node of a new album of the photo database (5.x on).</summary>
    Private Function CreateAlbumItemNode(ByVal album As AlbumItem) As tbTreeNode
        Return Create_SubNode(album)
    End Function

    ''' <summary>The node of a new album of the photo library (before 5.x).</summary>
    Private Function CreateImageAlbumNode(ByVal album As ImageAlbum) As tbTreeNode
        Return Sync_Cover(album)
    End Function

    ''' <summary>Puts the "custom" node back at the end of the library's albums.</summary>
    Private Function SyncDefaultItem(ByVal album As ImageAlbum) As tbTreeNode
        Return Sync_DefaultItem(album)
    End Function

    ''' <summary>The row of a photo of the photo database.</summary>
    Private Function CreatePhotoItemRow(ByVal item As PhotoItem) As ListViewItem
        Return Create_ImageItem(item)
    End Function

    ''' <summary>The row of a picture of the photo library.</summary>
    Private Function CreateImageRow(ByVal item As IPodImage) As ListViewItem
        Return Create_ImageItem(item)
    End Function

    ''' <summary>Shows the node in the tree (selects it).</summary>
    Private Sub SelectTreeNode(ByVal tvw As tbTreeView, ByVal node As tbTreeNode)
        SetTreeViewSelectedNode(tvw, node)
    End Sub

    Private Sub SetTreeViewSelectedNode(ByVal tvw As tbTreeView, ByVal node As tbTreeNode)
        If tvw IsNot Nothing AndAlso node IsNot Nothing Then
            tvw.SelectedNode = node
        End If
    End Sub

    ''' <summary>Sets whether the node shows that it is being synced.</summary>
    Private Shared Sub SetNodeInSync(ByVal node As tbTreeNode, ByVal blnInSync As Boolean)
        If node IsNot Nothing Then node.InSync = blnInSync
    End Sub

    ''' <summary>Empties the screen's progress line.</summary>
    Private Shared Sub ClearProgressOf(ByVal frm As frmPhoto)
        frm.ClearProgress()
    End Sub

    ''' <summary>Shows (or drops) the wait cursor on the screen.</summary>
    Private Shared Sub SetWaitCursor(ByVal frm As frmPhoto, ByVal blnWait As Boolean)
        frm.UseWaitCursor = blnWait
    End Sub

    ''' <summary>Frees (or locks) the screen's list and tree.</summary>
    Private Shared Sub SetFormEnabled(ByVal frm As frmPhoto, ByVal blnEnable As Boolean)
        frm.SetFormStatus(blnEnable)
    End Sub

End Class
End Namespace
