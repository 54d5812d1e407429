' Builds the file window's right-hand list for the node selected in the tree. Each Build method
' assembles a small fixed set of entries, clears mListView, fills it, refreshes the button state
' and the item count, and in large-icon view queues a thumbnail update through BeginInvoke.
' StartThread is the dispatcher: it calls ResetThreads, then either runs one of these builders on
' the calling thread or starts a background THD_RefreshFileList thread. Those threads are recorded
' in mFileSystemThreadDic by node name or in mThreadDic by node type. ReadData separately fills
' mLvwMain from favorite paths stored in mMusicDB, loading them once unless asked to refresh.
Option Strict Off
Imports System.IO
Imports Welmero.Components
Imports quameVik.Core
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region "变量及属性"
    ''' <summary>
    ''' Background list threads started by StartThread's Case Else, keyed by node type; a
    ''' still-running thread for a type is stopped before the new one is added.
    ''' </summary>
    Dim mThreadDic As Dictionary(Of TreeNodeType, Thread)
    ''' <summary>
    ''' Keyed by node name; only the first thread started under a given name is recorded here.
    ''' </summary>
    Dim mFileSystemThreadDic As Dictionary(Of String, Thread)
    Dim mLvwMain As tbListView
    Dim mFileSystemView As View
    ''' <summary>
    ''' Becomes True once favorites are loaded; ReadData skips reloading while it stays True unless
    ''' refresh is passed.
    ''' </summary>
    Dim mEnableFavorite As Boolean
    Dim mAppSandboxFolder As String
    Dim mInstallousCaption As String
    Dim mCydiaCaption As String
    Dim mUserAppCaption As String
    Dim mSystemAppCaption As String
    Dim mUDiskCaption As String
    ''' <summary>
    ''' Adds the UDisk entry in BuildCommonFolder, and only on jailbroken devices.
    ''' </summary>
    Dim mSupportUDisk As Boolean
    Dim mFileSharingPackageInfo As FileSharingPackageInfo
#End Region

#Region "功能函数"
    ''' <summary>
    ''' Shows one or two entries: an optional entry when the tree holds the nested node, then the
    ''' device Documents folder. The initial itemCount of 4 is overwritten by lst.Count.
    ''' </summary>
    Private Sub BuildDocument()
        Dim itemCount As Integer
        Dim lst As List(Of ListViewItem)
        Dim item As ListViewItem = Nothing
        lst = New List(Of ListViewItem)
        itemCount = 4
        ' Both lookups are needed because the string indexer of a TreeNodeCollection returns
        ' Nothing when no node has that key.
        If tvwLeft.Nodes("") IsNot Nothing AndAlso tvwLeft.Nodes("").Nodes("") IsNot Nothing Then
            item = CreateListviewItem(Language.GetString(""), "", {"", Language.GetString(""), "", "", ""}, "")
            lst.Add(item)
        End If
        item = CreateListviewItem(Language.GetString(""), "", {"", Language.GetString(""), "", "", ""}, mDevice.iPath.DocumentsFolder)
        lst.Add(item)
        itemCount = lst.Count
        ClearListview(mListView)
        AddItemToListView(mListView, lst, False)
        UpdateShowButtonStatus(String.Empty)
        UpdateButtonStatus()
        UpdateListViewItemCount(itemCount)
        ' Thumbnails load only in large-icon view; BeginInvoke posts the update to the UI message
        ' queue, so it runs after this method returns.
        If mFileSystemView = View.LargeIcon Then
            Me.BeginInvoke(New UpdateThumbnailDelegate(AddressOf UpdateThumbnailOther), mListView)
        End If
    End Sub

    ''' <summary>
    ''' On a jailbroken device this lists up to three optional entries (UDisk, Installous, Cydia),
    ''' then user and system applications, giving two to five entries. Otherwise it lists one
    ''' user-app entry pointing at the app sandbox folder. The itemCount increments are discarded
    ''' when lstAdd.Count replaces them.
    ''' </summary>
    Private Sub BuildCommonFolder()
        Dim item As ListViewItem = Nothing
        Dim lstAdd As New List(Of ListViewItem)
        Dim itemCount As Integer = 4
        If mDevice.Jailbreaked Then
            If mSupportUDisk Then
                item = CreateListviewItem(mUDiskCaption, "", {"", Language.GetString(""), "", "", ""}, "")
                lstAdd.Add(item)
            End If
            ' DirectCast requires iPath to be an iPhonePath at run time; any other type throws
            ' InvalidCastException.
            If mDevice.Exists(DirectCast(mDevice.iPath, iPhonePath).InstallousFolder) Then
                item = CreateListviewItem(mInstallousCaption, "", {"", Language.GetString(""), "", "", ""}, DirectCast(mDevice.iPath, iPhonePath).InstallousFolder)
                lstAdd.Add(item)
                itemCount += 1
            End If
            If mDevice.Exists(mDevice.iPath.CydiaInstallFolder) Then
                item = CreateListviewItem(mCydiaCaption, "", {"", Language.GetString(""), "", "", ""}, mDevice.iPath.CydiaInstallFolder)
                lstAdd.Add(item)
                itemCount += 1
            End If
            item = CreateListviewItem(mUserAppCaption, "", {"", Language.GetString(""), "", "", ""}, mDevice.iPath.UserApplictionFolder)
            lstAdd.Add(item)
            item = CreateListviewItem(mSystemAppCaption, "", {"", Language.GetString(""), "", "", ""}, DirectCast(mDevice.iPath, iPhonePath).SystemApplicationFolder)
            lstAdd.Add(item)
        Else
            item = CreateListviewItem(mUserAppCaption, "", {"", Language.GetString(""), "", "", ""}, mAppSandboxFolder)
            lstAdd.Add(item)
        End If
        itemCount = lstAdd.Count
        ClearListview(mListView)
        AddItemToListView(mListView, lstAdd, False)
        UpdateShowButtonStatus(String.Empty)
        UpdateButtonStatus()
        UpdateListViewItemCount(itemCount)
        If mFileSystemView = View.LargeIcon Then
            Me.BeginInvoke(New UpdateThumbnailDelegate(AddressOf UpdateThumbnailOther), mListView)
        End If
    End Sub

    ''' <summary>
    ''' Shows a single entry captioned with the file-sharing package name, so
    ''' mFileSharingPackageInfo must be set before this runs.
    ''' </summary>
    Private Sub BuildSharingApp()
        Dim item As ListViewItem = Nothing
        Dim itemCount As Integer = 4

        Dim lstAdd As New List(Of ListViewItem)
        item = CreateListviewItem(mFileSharingPackageInfo.Name, "", {"", Language.GetString(""), "", "", ""}, "")
        lstAdd.Add(item)
        itemCount = lstAdd.Count

        ClearListview(mListView)
        AddItemToListView(mListView, lstAdd, False)

        UpdateShowButtonStatus(String.Empty)

        UpdateButtonStatus()

        UpdateListViewItemCount(itemCount)

        If mFileSystemView = View.LargeIcon Then
            Me.BeginInvoke(New UpdateThumbnailDelegate(AddressOf UpdateThumbnailOther), mListView)
        End If

    End Sub

    ''' <summary>
    ''' Loads the device's favorite paths, a path-to-Boolean map, into mLvwMain with duplicate paths
    ''' removed; the item count is refreshed even when no reload happens.
    ''' </summary>
    Private Sub ReadData(Optional ByVal refresh As Boolean = False)
        Dim dic As Dictionary(Of String, Boolean)
        Dim lst As List(Of String)
        Dim ftInfo As iPhoneFileInfo
        Dim path As String
        If Not mEnableFavorite OrElse refresh Then
            mEnableFavorite = True
            dic = mMusicDB.Get_FavoritePath(mDevice.Identifier)
            lst = New List(Of String)
            mLvwMain.SuspendLayout()
            mLvwMain.Items.Clear()
            For Each kv As KeyValuePair(Of String, Boolean) In dic
                ' Reset for each entry so the info passed on comes only from this path's
                ' IsDirectory call.
                ftInfo = Nothing
                path = kv.Key
                If mDevice.Jailbreaked AndAlso Not kv.Value Then
                    path = "File://" & path.TrimStart("/"c)
                ElseIf Not mDevice.Jailbreaked AndAlso kv.Value Then
                    path = path.Replace("FILE://", "").Replace("File://", "")
                    path = "File://" & path.TrimStart("/"c)
                End If
                ' Checked after normalising because two different keys can produce the same path.
                If lst.Contains(path) Then Continue For
                mDevice.IsDirectory(path, ftInfo)
                ' The original key, not the normalised path, is passed as the last argument.
                mLvwMain.Items.Add(CreateListviewItem(path, ftInfo, mLvwMain.View = View.LargeIcon, True, True, kv.Key))
                lst.Add(path)
                ' DoEvents lets the window repaint and handle input while a long favorites list is
                ' added.
                System.Windows.Forms.Application.DoEvents()
            Next
            lst.Clear()
            lst = Nothing
            mLvwMain.ResumeLayout()
        End If
        UpdateListViewItemCount(mLvwMain.Items.Count)
    End Sub

    ''' <summary>
    ''' Runs ResetThreads before dispatching, so work from the previously selected node is reset
    ''' before the new node's view is built.
    ''' </summary>
    Private Sub StartThread(ByVal node As TreeNode, ByVal enablePreview As Boolean, ByVal enableFilter As Boolean)
        Dim nodeType As TreeNodeType = GetTreeNodeType(node)
        ResetThreads()
        Select Case nodeType
            Case TreeNodeType.Device
                If mFormType = FileFormType.FileSystem Then
                    BuildDeviceFolder()
                ElseIf mFormType = FileFormType.UDisk Then
                    BuildUDisk()
                ElseIf mFormType = FileFormType.FileSharingApp Then
                    BuildSharingApp()
                End If

            ' These node types build nothing here.
            Case TreeNodeType.FileSearch, TreeNodeType.MyFavorite, TreeNodeType.VoiceMemo

            Case TreeNodeType.Media, TreeNodeType.Root, TreeNodeType.Other, TreeNodeType.FileSharing, TreeNodeType.Document, TreeNodeType.FileSharingApp
                PrepareFileListView()
                Dim id As Guid = Guid.NewGuid()
                ' A fresh GUID identifies each request, so repeated selections of the same node
                ' each get a distinct thread parameter.
                Dim thdPara As New ThreadPara(id.ToString(""), node.Name, node.FullPath, nodeType, enablePreview, enableFilter, False)
                Dim thd As Thread
                thd = New Thread(New ParameterizedThreadStart(AddressOf THD_RefreshFileList))
                thd.Name = node.FullPath
                thd.IsBackground = True
                ' A thread started for a name already present still runs, but the dictionary keeps
                ' the earlier one.
                If Not mFileSystemThreadDic.ContainsKey(node.Name) Then
                    mFileSystemThreadDic.Add(node.Name, thd)
                End If
                thd.Start(thdPara)

            Case TreeNodeType.Common
                BuildCommonFolder()

            Case TreeNodeType.FileSystem
                BuildFileSystem()

            Case Else
                ' Here the type name serves as the identifier, so mThreadDic holds at most one
                ' thread per node type.
                Dim thdPara As New ThreadPara(nodeType.ToString(), node.Name, node.FullPath, nodeType, enablePreview, enableFilter, False)
                Dim thd As Thread
                thd = New Thread(New ParameterizedThreadStart(AddressOf THD_RefreshFileList))
                thd.IsBackground = True
                If mThreadDic.ContainsKey(nodeType) Then
                    Dim fileThread As Thread = mThreadDic(nodeType)
                    ' Only a thread not yet in the Stopped state is passed to StopThread.
                    If fileThread IsNot Nothing AndAlso fileThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                        StopThread(mThreadDic(nodeType))
                    End If
                End If
                mThreadDic.Add(nodeType, thd)
                thd.Start(thdPara)
        End Select
    End Sub

#End Region

#Region "线程函数"
    ''' <summary>
    ''' Runs synchronously from StartThread despite its region. A jailbroken device gets a
    ''' media-folder entry plus the file-system entry, two in all; otherwise only the file-system
    ''' entry appears.
    ''' </summary>
    Private Sub BuildFileSystem()
        Dim item As ListViewItem = Nothing
        Dim lstAdd As New List(Of ListViewItem)
        Dim itemCount As Integer = 0
        If mDevice.Jailbreaked Then
            item = CreateListviewItem("", "", {"", Language.GetString(""), "", "", ""}, mDevice.iPath.MediaFolder)
            lstAdd.Add(item)
        End If
        item = CreateListviewItem(GetFileSystemCaption(), "", {"", Language.GetString(""), "", "", ""}, "")
        lstAdd.Add(item)

        itemCount = lstAdd.Count
        ClearListview(mListView)
        AddItemToListView(mListView, lstAdd, False)
        UpdateShowButtonStatus(String.Empty)
        UpdateButtonStatus()
        UpdateListViewItemCount(itemCount)
        If mFileSystemView = View.LargeIcon Then
            Me.BeginInvoke(New UpdateThumbnailDelegate(AddressOf UpdateThumbnailOther), mListView)
        End If
    End Sub

#End Region

End Class
End Namespace
