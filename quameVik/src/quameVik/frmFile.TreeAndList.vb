Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' Members the other versions' pieces of the file screen (such as frmFile.DeviceEvents,
''' frmFile.TreeSelect and frmFile.Search) call under their own names, over the screen's core
''' (frmFile.Core): the folder shown, the tree, the file list.
''' </summary>
Partial Public Class frmFile

    ''' <summary>The path on the phone of the folder the pieces work in ("/" at first).</summary>
    Private mCurrentSelectPath As String = "/"

    ''' <summary>Whether files are being copied from the phone to the computer now (DownLoadToPC).</summary>
    Private mIsDownload As Boolean

    Private Delegate Sub ShowNoAppPanelHandler(ByVal show As Boolean)

    ''' <summary>The screen's tree (tvwLeft) under the name the pieces use.</summary>
    Private ReadOnly Property mTreeView As TreeView
        Get
            Return tvwLeft
        End Get
    End Property

    ''' <summary>The panel that holds the file lists (the no-app notice goes over it).</summary>
    Private ReadOnly Property mPanelFile As Panel
        Get
            Return pnl_Container
        End Get
    End Property

    Private Delegate Sub UpdateThumbnailHandler(ByVal objListView As Object)
    Private Delegate Sub UpdateThumbnailOtherHandler(ByVal objListView As Object)
    Private Delegate Sub VoidHandler()
    Private Delegate Sub SetloadingTreeVisibleDelegate(ByVal isVisible As Boolean)
    Private Delegate Sub AddTreeNodeHandler(ByVal node As TreeNode, ByVal subNode As TreeNode)
    Private Delegate Sub AddTreeNodeListHandler(ByVal node As TreeNode, ByVal subNodeList As List(Of TreeNode))
    Private Delegate Sub ClearTreeNodesHandler(ByVal node As TreeNode)

    ''' <summary>The same path under the phone's /private/var (system) and /var (user) roots.</summary>
    Private Const SysFolder As String = "/private/var/mobile"
    Private Const UserFolder As String = "/var/mobile"

    ''' <summary>The keys of the tree's recent, favourites and shared-files nodes.</summary>
    Private Const NodeName_Recent As String = "Recent"
    Private ReadOnly NodeName_Favorite As String = FileSharingType.FS_DEVICE_FRIENDLY_NAME.ToString()
    Private ReadOnly NodeName_Sharing As String = FileSharingType.FS_FILESHARING_SHARED.ToString()

    ''' <summary>Whether a phone is connected to work on.</summary>
    Private Function DeviceAvailable() As Boolean
        Return mDevice IsNot Nothing AndAlso mDevice.IsConnected
    End Function

    ''' <summary>The kind of place the node stands for (Other for none).</summary>
    Private Function GetTreeNodeType(ByVal node As TreeNode) As TreeNodeType
        If node IsNot Nothing AndAlso TypeOf node.Tag Is TreeNodeType Then Return CType(node.Tag, TreeNodeType)
        If TypeOf node Is tbTreeNode Then Return CType(node, tbTreeNode).TreeNodeType
        Return TreeNodeType.Other
    End Function

    ''' <summary>Waits the seconds given while the window goes on drawing.</summary>
    Private Sub WaitSeconds(ByVal seconds As Double)
        Utility.WaitSeconds(seconds)
    End Sub

    ''' <summary>The connection the list's files are reached through.</summary>
    Private Function GetMobileHandle() As IntPtr
        Return GetAfcHandle()
    End Function

    ''' <summary>The list the files shown are in.</summary>
    Private Function GetStorageListView() As tbListView
        Return GetCurrentListView()
    End Function

    ''' <summary>The phone path written plainly: "/" separators, none doubled.</summary>
    Private Shared Function FormatDevicePath(ByVal strPath As String) As String
        Dim result As String = If(strPath, String.Empty).Replace("\", "/")
        While result.Contains("//")
            result = result.Replace("//", "/")
        End While
        Return result
    End Function

    ''' <summary>A name for a new folder in the folder that no item there has yet ("name", "name (2)", ...).</summary>
    Private Function GetNewFolderName(ByVal folderPath As String, ByVal baseName As String) As String
        If String.IsNullOrEmpty(baseName) OrElse baseName.StartsWith("#") Then baseName = "New Folder"
        If mDevice Is Nothing Then Return baseName
        Dim afc As IntPtr = GetAfcHandle()
        Dim name As String = baseName
        Dim index As Integer = 2
        While mDevice.Exists(afc, CombineDevicePath(If(folderPath, "/"), name))
            name = String.Format("{0} ({1})", baseName, index)
            index += 1
        End While
        Return name
    End Function

    ''' <summary>A list item for a file or folder of the phone (its path in Name, its size and time in the columns).</summary>
    Private Function CreateListviewItem(ByVal strPath As String, ByVal info As iPhoneFileInfo, ByVal blnLarge As Boolean, ByVal blnShowPath As Boolean, ByVal blnFavorite As Boolean, ByVal strKey As String) As ListViewItem
        Dim item As New ListViewItem(IO.Path.GetFileName(strPath.TrimEnd("/"c)))
        If item.Text.Length = 0 Then item.Text = strPath
        item.Name = If(String.IsNullOrEmpty(strKey), strPath, strKey)
        item.ToolTipText = strPath
        Dim isFolder As Boolean = info IsNot Nothing AndAlso info.isDirectory
        item.Tag = If(isFolder, ListViewItemType.Folder, ListViewItemType.File)
        item.ImageKey = If(isFolder, "Fold", GetExtension(strPath, blnLarge, False))
        If isFolder OrElse info Is Nothing Then
            item.SubItems.Add(String.Empty)
        Else
            item.SubItems.Add(Utility.FormatFileSize(info.st_size)).Tag = info.st_size
        End If
        item.SubItems.Add(If(blnShowPath OrElse blnFavorite, strPath, String.Empty))
        item.SubItems.Add(If(info Is Nothing, String.Empty, info.st_mtime.ToString("yyyy-MM-dd HH:mm")))
        item.SubItems.Add(String.Empty)
        Return item
    End Function

    ''' <summary>Lists the folder shown again.</summary>
    Private Sub RefreshFileList()
        RefreshFile()
    End Sub

    ''' <summary>Makes the screen's file list.</summary>
    Private Sub InitListView()
        InitFileView()
    End Sub

End Class

End Namespace
