Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Class frmWallpaperLocal

    ''' <summary>
    ''' One kind of local wallpaper: the folder of that name under the wallpaper download folder,
    ''' the list view that shows its pictures (placed in the given container, cells of the given
    ''' size), the picture shown while a thumbnail loads, and the tree node that counts them.
    ''' </summary>
    Public Class WallpaperLoaclObject

        Public Name As String
        Public Loaded As Boolean
        Public Node As tbTreeNode
        Public ReadOnly ListView As tbListView
        Public ReadOnly DefaultImage As Image

        Public Sub New(ByVal name As String, ByVal itemSize As Size, ByVal container As Control, ByVal defaultImage As Image)
            Me.Name = name
            Me.DefaultImage = defaultImage
            Me.ListView = New tbListView()
            With Me.ListView
                .Name = name
                .View = View.LargeIcon
                .OwnerDraw = True
                .Dock = DockStyle.Fill
                .BorderStyle = BorderStyle.None
                .LargeImageList = New ImageList()
                .LargeImageList.ColorDepth = ColorDepth.Depth32Bit
                .LargeImageList.ImageSize = If(defaultImage IsNot Nothing, defaultImage.Size, itemSize)
                .SetIconSpacing(itemSize)
            End With
            If container IsNot Nothing Then
                container.Controls.Add(Me.ListView)
            End If
        End Sub

        ''' <summary>The folder the pictures of this kind are kept in.</summary>
        Public ReadOnly Property WallpaperFolder As String
            Get
                Return Path.Combine(Folder.WallPaperFolder, Name)
            End Get
        End Property

        ''' <summary>Shows the number of pictures in the list on the node.</summary>
        Public Sub SetNodeNumber()
            If Node IsNot Nothing Then
                Node.NodeNumber = ListView.Items.Count
            End If
        End Sub

    End Class

End Class
End Namespace
