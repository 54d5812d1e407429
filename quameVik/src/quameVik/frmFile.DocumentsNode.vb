Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.SharingTypeDefaults (the documents node, its apps and the app chosen for a kind of file) calls.</summary>
Partial Public Class frmFile

    ''' <summary>The nodes whose content was loaded (by key).</summary>
    Private mLoadedNodes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>The path of the node on the phone.</summary>
    Private Function GetFullPath(ByVal node As TreeNode) As String
        Return tbTreeViewEx.GetNodePath(node)
    End Function

    ''' <summary>The node above the node (Nothing at the top).</summary>
    Private Function GetParentNode(ByVal node As TreeNode) As TreeNode
        If node Is Nothing Then Return Nothing
        Return node.Parent
    End Function

    ''' <summary>The node's content was loaded.</summary>
    Private Sub RecordNodeLoad(ByVal node As TreeNode)
        If node Is Nothing Then Return
        mLoadedNodes.Add(node.Name)
    End Sub

    ''' <summary>The screen waits while the phone's apps are read again (the loading notice shows).</summary>
    Private Sub ShowAppsLoading()
        ShowNodeLoading(False, tvwLeft.SelectedNode)
    End Sub

    ''' <summary>A node of the tree is selected (by the code): it is shown as a click on it would.</summary>
    Private Sub OnNodeSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        tvwLeft_AfterSelectNode(sender, e)
    End Sub

    ''' <summary>The loading notice of the node's content: shown while it is read (blnDone False), hidden after.</summary>
    Private Sub ShowNodeLoading(ByVal blnDone As Boolean, ByVal node As TreeNode)
        pnlLoading.Visible = Not blnDone
        If Not blnDone Then
            pnlLoading.BringToFront()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>The apps that share files (read into mSharingPackages) are listed, each under its name and icon.</summary>
    Private Sub ListSharingApps()
        ShowNodeLoading(True, Nothing)
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing OrElse Me.mSharingPackages Is Nothing Then Return
        Dim items As New List(Of ListViewItem)
        For Each info As FileSharingPackageInfo In Me.mSharingPackages.Values
            Dim item As New ListViewItem(If(String.IsNullOrEmpty(info.DisplayName), info.Name, info.DisplayName))
            item.Name = info.Identifier
            item.Tag = ListViewItemType.FileSharing
            item.ImageKey = "FileSharing"
            If info.AppIcon IsNot Nothing Then
                If lvw.SmallImageList IsNot Nothing AndAlso Not lvw.SmallImageList.Images.ContainsKey(info.Identifier) Then lvw.SmallImageList.Images.Add(info.Identifier, info.AppIcon)
                If lvw.LargeImageList IsNot Nothing AndAlso Not lvw.LargeImageList.Images.ContainsKey(info.Identifier) Then lvw.LargeImageList.Images.Add(info.Identifier, info.AppIcon)
                item.ImageKey = info.Identifier
            End If
            items.Add(item)
        Next
        RemoveAllListViewItems(lvw)
        AddListViewItem(lvw, items)
        UpdateListViewItemCount(items.Count)
    End Sub

End Class

End Namespace
