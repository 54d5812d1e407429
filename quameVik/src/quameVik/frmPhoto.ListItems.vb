Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhoto

    Private Delegate Sub ReloadPhotoLibTreeHandler(ByVal blnRefresh As Boolean, ByVal blnSelectNode As Boolean)

    ''' <summary>The row of a photo of the photo database.</summary>
    Private Function CreateListViewItem(ByVal item As PhotoItem) As ListViewItem
        Return Create_ImageItem(item)
    End Function

    ''' <summary>The row of a picture of the photo library.</summary>
    Private Function CreateListViewItem(ByVal item As IPodImage) As ListViewItem
        Return Create_ImageItem(item)
    End Function

    ''' <summary>Whether the screen takes input now (not locked by a job).</summary>
    Private ReadOnly Property EnableForm As Boolean
        Get
            Return Me.Enabled AndAlso Not mIsClosing
        End Get
    End Property

    ''' <summary>The node (and list) of an album of the photo library.</summary>
    Private Function CreateImageAlbumTree(ByVal album As ImageAlbum) As tbTreeNode
        Return Sync_Cover(album)
    End Function

    ''' <summary>The node the library opens on when it loads late: its camera-roll album, made when missing.</summary>
    Private Function GetLateSelectNode() As tbTreeNode
        Return GetPhotoLib()
    End Function

End Class
End Namespace
