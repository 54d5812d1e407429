Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.Upload (walking the tree to a path, uploads, error reports) calls.</summary>
Partial Public Class frmFile

    ''' <summary>Loads the folders of the node the ThreadPara names (its Path is the node's key, its FullPath the node's place) under it.</summary>
    Private Sub LoadDirectory(ByVal para As ThreadPara)
        If para Is Nothing Then Return
        Dim found As TreeNode() = tvwLeft.Nodes.Find(para.Path, True)
        If found.Length = 0 Then Return
        Dim node As TreeNode = found(0)
        For Each candidate As TreeNode In found
            If candidate.FullPath = para.FullPath Then
                node = candidate
                Exit For
            End If
        Next
        tvwLeft.BeginUpdate()
        node.Nodes.Clear()
        AddFolderNodes(node)
        tvwLeft.EndUpdate()
    End Sub

    ''' <summary>Loads the folders of a child node met on the way (LoadDirectory).</summary>
    Private Sub LoadChildDirectory(ByVal para As ThreadPara)
        LoadDirectory(para)
    End Sub

    ''' <summary>The node among those found whose key is the path (compared in lower case); the first when none is.</summary>
    Private Function FindNodeByPath(ByVal nodes As TreeNode(), ByVal strPathLower As String) As TreeNode
        For Each node As TreeNode In nodes
            If node.Name.ToLower() = strPathLower Then Return node
        Next
        Return nodes(0)
    End Function

    ''' <summary>A download's progress or state (UpdateTaskStatus).</summary>
    Private Sub UpdateDownloadStatus(ByVal item As MultiThreadDownloadItem, ByVal status As DownloadStatus, ByVal progress As Integer)
        UpdateTaskStatus(item, status, progress)
    End Sub

End Class

End Namespace
