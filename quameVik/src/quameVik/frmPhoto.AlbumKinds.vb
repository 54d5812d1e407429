Imports System.IO
Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik

''' <summary>Kinds of the albums of the phone's photo database the photo tree tells apart (the phone's own album kinds).</summary>
Public Enum AlbumItemKind
    ''' <summary>An album the user made (on the phone or here).</summary>
    LocalAlbum = pAlbumKind.Normal
    ''' <summary>The phone's album of the photos added last.</summary>
    SystemAlbumRecent = pAlbumKind.ALBUM_ALL
    ''' <summary>The phone's album of the photos taken with the front camera.</summary>
    SystemAlbumSelfies = 7
End Enum

Partial Public Class frmPhoto

    Private Delegate Function ImageAlbumNodeCallback(ByVal album As ImageAlbum) As tbTreeNode
    Private Delegate Function AlbumItemNodeCallback(ByVal album As AlbumItem) As tbTreeNode

    ''' <summary>A list of an album: made in the container panel beside the others, with its image lists.</summary>
    Private Function CreateSubPanel(ByVal imlSmall As System.Windows.Forms.ImageList, ByVal imlLarge As System.Windows.Forms.ImageList) As tbListView
        Return CreateListView(imlSmall, imlLarge)
    End Function

    ''' <summary>The row of a photo of the phone's photo database.</summary>
    Protected Overloads Function CreateListViewItem_4X(ByVal pItem As PhotoItem, ByVal isLarge As Boolean) As ListViewItem
        Return CreateListViewItem_5X(pItem, isLarge)
    End Function

    ''' <summary>The size of a picture file as the list shows it ("640 x 480"); empty when it is no picture.</summary>
    Private Function GetImageSize(ByVal info As FileInfo) As String
        Try
            Using img As Image = Image.FromFile(info.FullName)
                Return String.Format("{0} x {1}", img.Width, img.Height)
            End Using
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>Shows (or hides) an album node's delete button at its right.</summary>
    Private Sub DischargeNode(ByVal node As tbTreeNode, ByVal blnShow As Boolean)
        node.ShowDischarge = blnShow
        node.NodeDischargeStyle = tbTreeNode.DischargeStyle.Self
    End Sub

    ''' <summary>One of count equal parts (side by side) of a picture of several states.</summary>
    Private Function GetImagePart(ByVal img As Image, ByVal index As Integer, ByVal count As Integer) As Image
        If img Is Nothing OrElse count <= 0 Then Return img
        Dim width As Integer = Math.Max(1, img.Width \ count)
        Dim part As New Bitmap(width, img.Height)
        Using g As Graphics = Graphics.FromImage(part)
            g.DrawImage(img, New Rectangle(0, 0, width, img.Height), New Rectangle(width * index, 0, width, img.Height), GraphicsUnit.Pixel)
        End Using
        Return part
    End Function

End Class
End Namespace
