Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.InitListControls (the trees of the phone's places) calls.</summary>
Partial Public Class frmFile

    ''' <summary>Gives the node the expand glyph before its children are read (an empty child), or takes it away.</summary>
    Private Sub SetNodeExpandable(ByVal node As TreeNode, ByVal expandable As Boolean)
        If node Is Nothing Then Return
        If expandable Then
            If node.Nodes.Count = 0 Then node.Nodes.Add("")
        ElseIf node.Nodes.Count = 1 AndAlso node.Nodes(0).Text.Length = 0 Then
            node.Nodes.Clear()
        End If
    End Sub

    ''' <summary>The text of the node of the phone's top folder.</summary>
    Private Function GetRootFolderName() As String
        Return "/"
    End Function

    ''' <summary>Adds the folders of the U-disk (the phone's Documents folder) under its node.</summary>
    Private Sub InitUDiskNode(ByVal node As TreeNode)
        AddFolderNodes(node)
        For Each child As TreeNode In node.Nodes
            child.Tag = TreeNodeType.UDisk
        Next
    End Sub

End Class

''' <summary>The image keys of the file screen's tree nodes (keys in the tree's image list).</summary>
Public NotInheritable Class TreeIconIndex

    Private Sub New()
    End Sub

    Public Const Device As String = "Device"
    Public Const MyFaviourite As String = "MyFavorite"
    Public Const MyDocument As String = "MyDocument"
    Public Const Application As String = "Applications"
    Public Const List As String = "Fold"
    Public Const TuiApp As String = "TuiApp"
    Public Const MediaFolder As String = "MediaFolder"
    Public Const FileSharing As String = "FileSharing"
    Public Const FileSharingError As String = "FileSharingError"
    Public Const Document As String = "Docu"
    Public Const UDisk As String = "UDisk"
    Public Const MobileImage As String = "Photos"
    Public Const Music As String = "Music"
    Public Const Movie As String = "Movie"

End Class

End Namespace
