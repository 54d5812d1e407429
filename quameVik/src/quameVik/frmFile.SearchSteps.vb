Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What frmFile.Search (the search of the phone's files and apps) calls:
''' each is the plain step its call reads as.
''' </summary>
Partial Public Class frmFile

    ''' <summary>The computer's temp folder (with its separator), where files of the phone are read.</summary>
    Private Shared Function GetTempFolder() As String
        Return Folder.TempFolder.TrimEnd("\"c, "/"c) & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>The property list file read (a dictionary for a dictionary file; Nothing when unreadable).</summary>
    Private Shared Function ReadPlistFile(ByVal strFile As String) As Object
        Return Welmero.Device.CoreFoundation.ReadPlist_managed(strFile)
    End Function

    ''' <summary>A value of the property list as text.</summary>
    Private Shared Function PlistValueText(ByVal value As Object) As String
        Return If(value Is Nothing, String.Empty, value.ToString())
    End Function

    ''' <summary>The names of what the phone's folder holds (folders too when blnWithFolders).</summary>
    Private Shared Function GetDeviceFiles(ByVal device As iPhoneDevice, ByVal strFolder As String, ByVal blnWithFolders As Boolean) As String()
        Return If(device.GetFiles(strFolder, blnWithFolders), New String() {})
    End Function

    ''' <summary>The phone's system apps folder.</summary>
    Private Shared Function GetSystemAppFolder(ByVal paths As iPhonePath) As String
        Return paths.SystemApplictionFolder
    End Function

    ''' <summary>Whether the text holds the key.</summary>
    Private Shared Function TextContains(ByVal text As Object, ByVal key As Object) As Boolean
        Return CStr(text).Contains(CStr(key))
    End Function

    ''' <summary>The text in lower case.</summary>
    Private Shared Function ToLowerText(ByVal text As Object) As String
        Return CStr(text).ToLower()
    End Function

    ''' <summary>The three texts one after another.</summary>
    Private Shared Function ConcatThree(ByVal first As Object, ByVal second As Object, ByVal third As Object) As String
        Return String.Concat(first, second, third)
    End Function

    ''' <summary>The two texts one after another.</summary>
    Private Shared Function ConcatTwo(ByVal first As Object, ByVal second As Object) As String
        Return String.Concat(first, second)
    End Function

    ''' <summary>The view the list shows.</summary>
    Private Shared Function GetListViewView(ByVal lvw As ListView) As View
        Return lvw.View
    End Function

    ''' <summary>Adds an item found to the search's list (on the list's thread).</summary>
    Private Sub AddSearchItem(ByVal item As ListViewItem)
        If mSearchResultListView Is Nothing OrElse mSearchResultListView.IsDisposed OrElse item Is Nothing Then Return
        If mSearchResultListView.InvokeRequired Then
            mSearchResultListView.Invoke(New Action(Of ListViewItem)(AddressOf AddSearchItem), item)
            Return
        End If
        If mSearchResultListView.Items.ContainsKey(item.Name) Then Return
        mSearchResultListView.Items.Add(item)
        UpdateListViewItemCount(mSearchResultListView.Items.Count)
    End Sub

    Private Shared Sub AddSearchItemTo(ByVal frm As frmFile, ByVal item As ListViewItem)
        frm.AddSearchItem(item)
    End Sub

    ''' <summary>Whether a search runs: the loading row shows while it does.</summary>
    Private Sub SetSearching(ByVal blnSearching As Boolean)
        mSearching = blnSearching
        ShowSearchLoading(blnSearching)
    End Sub

    Private Shared Sub SetSearchingOf(ByVal frm As frmFile, ByVal blnSearching As Boolean)
        frm.SetSearching(blnSearching)
    End Sub

    ''' <summary>The search's text, folder and kind (sub-folders too; this folder only).</summary>
    Private Shared Function GetSearchText(ByVal para As SearchPara) As String
        Return para.SearchText
    End Function

    Private Shared Function GetSearchPath(ByVal para As SearchPara) As String
        Return para.SearchPath
    End Function

    Private Function IsSearchSubFolders(ByVal para As SearchPara) As Boolean
        Return para.SearchFolder
    End Function

    Private Function IsSearchFolderOnly(ByVal para As SearchPara) As Boolean
        Return para.SearchFolderTop
    End Function

    ''' <summary>The search's list gets its icons.</summary>
    Private Sub UpdateSearchThumbnails(ByVal objListView As Object)
        UpdateThumbnailSearch(objListView)
    End Sub

    ''' <summary>A failure of the search is logged.</summary>
    Private Sub LogSearchError(ByVal ex As Exception)
        Common.LogException(ex.ToString())
    End Sub

    Private Shared Function ExceptionText(ByVal ex As Exception) As String
        Return ex.ToString()
    End Function

    ''' <summary>Stops the search thread still running.</summary>
    Private Shared Sub AbortThread(ByVal thd As Thread)
        Try
            thd.Abort()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The phone's places; their Documents folder (the U-disk's top).</summary>
    Private Shared Function GetDevicePaths(ByVal device As iPhoneDevice) As iPhonePath
        Return device.iPath
    End Function

    Private Shared Function GetDocumentsFolder(ByVal paths As iPhonePath) As String
        Return paths.DocumentsFolder
    End Function

    ''' <summary>The number of the node's kind.</summary>
    Private Shared Function GetNodeKindNumber(ByVal tag As Object) As Integer
        Return CInt(tag)
    End Function

    ''' <summary>The tree's top nodes.</summary>
    Private Shared Function GetTopNodes(ByVal tvw As TreeView) As TreeNodeCollection
        Return tvw.Nodes
    End Function

    ''' <summary>The screen's tree.</summary>
    Private Shared Function GetTreeOf(ByVal frm As frmFile) As TreeView
        Return frm.tvwLeft
    End Function

    ''' <summary>The text of the language key.</summary>
    Private Shared Function GetLanguageText(ByVal lang As LanguageInterface, ByVal key As String) As String
        Return lang.GetString(key)
    End Function

    ''' <summary>Selects the node in the tree.</summary>
    Private Shared Sub SelectTreeNode(ByVal tvw As TreeView, ByVal node As TreeNode)
        tvw.SelectedNode = node
    End Sub

    ''' <summary>The node of the key among the nodes.</summary>
    Private Shared Function GetNodeByKey(ByVal nodes As TreeNodeCollection, ByVal key As String) As TreeNode
        Return nodes(key)
    End Function

    ''' <summary>Inserts a node (key, text, image key) among the nodes at the index.</summary>
    Private Shared Function InsertNode(ByVal nodes As TreeNodeCollection, ByVal index As Integer, ByVal key As String, ByVal text As String, ByVal imageKey As String) As TreeNode
        Return nodes.Insert(index, key, text, imageKey)
    End Function

    ''' <summary>The node's image when selected.</summary>
    Private Shared Sub SetSelectedImageKey(ByVal node As TreeNode, ByVal imageKey As String)
        node.SelectedImageKey = imageKey
    End Sub

    ''' <summary>A search begins: its list comes to the front, empty.</summary>
    Private Shared Sub BeginSearchList(ByVal frm As frmFile)
        frm.mSearchResultListView.BringToFront()
        frm.UpdateListViewItemCount(0)
    End Sub

    ''' <summary>Whether the menu item is ticked.</summary>
    Private Shared Function IsMenuItemChecked(ByVal item As ToolStripMenuItem) As Boolean
        Return item.Checked
    End Function

    ''' <summary>The search menu's "in sub-folders" and "this folder only" items.</summary>
    Private Shared Function GetSearchFolderItem(ByVal frm As frmFile) As ToolStripMenuItem
        Return frm.tsmiSearchFolder
    End Function

    Private Shared Function GetSearchFolderTopItem(ByVal frm As frmFile) As ToolStripMenuItem
        Return frm.tsmiSearchFolderTop
    End Function

End Class

End Namespace
