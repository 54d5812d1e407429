Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' What the pieces of the file page call and none of them holds: the state the pieces keep under
''' several names is kept in step here, and the helpers they share are written out.
''' </summary>
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region "Delegates the pieces marshal their calls with"
    Private Delegate Sub dlShowDelegate(ByVal listView As Object)
    Private Delegate Sub ResetImagelistHandler()
    Private Delegate Sub LoadTreeIconCallBack(ByVal pathext As String, ByVal name As String)
    Private Delegate Sub UpdateShowButtonStatusHandler(ByVal strPath As String)
    Private Delegate Sub UpdateButtonsStatusDelegate()
    Private Delegate Sub ShowStatusTextDelegate(ByVal message As String)
    Private Delegate Sub ShowSelectedNodeCallback(ByVal e As TreeNode)
    Private Delegate Sub SetLoadingStateCallback(ByVal loaded As Boolean, ByVal node As TreeNode)
    Private Delegate Sub SetListViewColumnsHandler(ByVal lvw As ListView)
    Private Delegate Sub SelectItemHandler()
    Private Delegate Sub RefreshControlStateHandler(ByVal isSearching As Boolean)
    Private Delegate Sub ProgressHanlder(ByVal FileName As String, ByVal CurrentSize As Long, ByVal TotalSize As Long, ByVal action As ProgressAction)
    Private Delegate Sub LoadPathTreeCallBack(ByVal para As ThreadPara, ByVal parentNode As TreeNode)
    Private Delegate Sub HideProgressPanelDelegate(ByVal hidden As Boolean)
    Private Delegate Function GetSelectedNodeDelegate() As TreeNode()
    Private Delegate Sub FileManageInvokeClearChildle(ByVal e As TreeNode)
    Private Delegate Sub FileManageInvokeAddTreeNodeList(ByVal node As TreeNode, ByVal subNodeList As List(Of TreeNode))
    Private Delegate Sub FileManageInvokeAddTreeNode(ByVal node As TreeNode, ByVal subNode As TreeNode)
    Private Delegate Sub EnabledControlsDelegate(ByVal Enabled As Boolean)
    Private Delegate Sub AddItemsToListViewDelegate(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), ByVal replaceExisting As Boolean)
    Private Delegate Sub AddItemToListDelegate(ByVal item As ListViewItem)
    Private Delegate Sub SelectTreeNodeDelegate(ByVal para As ThreadPara, ByVal node As TreeNode)
#End Region

#Region "Extensions the icons are chosen by"
    Private Const FileExtendNameMusic As String = ".mp3"
    Private Const FileExtendNameTxt As String = ".txt"
    Private Const FileExtendNameLog As String = ".log"
    Private Const FileExtendNameZip As String = ".zip"
    Private Const FileExtendNameRar As String = ".rar"
    Private Const FileExtendNamePdf As String = ".pdf"
    Private Const FileExtendNameEpub As String = ".epub"
    Private Const FileExtendNameApp As String = ".app"
    Private Const FileExtendNameMobi As String = ".mobi"
    Private Const FileExtendNameImage As String = ".jpg"
    Private Const FileExtendNameCompressedFile As String = ".jpeg"
    Private Const FileExtendNameGif As String = ".gif"
    Private Const FileExtendNameBmp As String = ".bmp"
    Private Const FileExtendNamePng As String = ".png"
    Private Const FileExtendNameIpa As String = ".ipa"
    Private Const FileExtendNameVideo As String = ".mp4"
    Private Const FileExtendNamePList As String = ".plist"
    Private Const FileExtendNameXML As String = ".xml"
    Private Const FileExtendNameDeb As String = ".deb"
    Private Const FileExtendNameFolder As String = ".album"
    Private Const FileExtendNameDb As String = ".db"
    Private Const FileExtendNameSqlite As String = ".sqlite"
    Private Const FileExtendNameHtml As String = ".html"
    Private Const FileExtend99Reader As String = ".umd"
    Private Const FileExtendNameAfc2 As String = ".afc2"
    Private Const FileExtendNameFwx As String = ".fwx"
    Private Const FileExtendNameRss As String = ".rss"
    Private Const FileExtendNameForder As String = ".folder"
    ''' <summary>The name of an app's icon file in its .app folder; {0} is the size suffix.</summary>
    Private Const IconFileName As String = "/Icon{0}.png"
    ''' <summary>The name the file system node shows.</summary>
    Private ReadOnly Property RootText As String
        Get
            Return Language.GetString("filemanage_root")
        End Get
    End Property

    ''' <summary>Files of these readers carry their own extension and icon.</summary>
    Private NotInheritable Class CoomanApp
        Public Const FileExtendName As String = ".cmbook"
    End Class

    Private NotInheritable Class AidoorApp
        Public Const FileExtendName As String = ".adbook"
    End Class

    ''' <summary>What is sent to the phone; a photo album folder has its own icon.</summary>
    Private Enum TransferType
        File
        Folder
        PhotoAlbum
    End Enum

    ''' <summary>Folders of a jailbroken phone's file system that its mobile service shows at its root.</summary>
    Private NotInheritable Class Publib
        Public Const DocumentDirectory As String = "/private/var/mobile/Documents"
        Public Const ApplicationDirectory As String = "/private/var/mobile/Applications"
        Public Const MobileDir As String = "/"
        Public Const setDir As String = "/"
    End Class

    ''' <summary>The name an app's icon is looked up under.</summary>
    Private NotInheritable Class AppConfig
        Public Const NameOrDisplayName As String = ""
    End Class
#End Region

#Region "The state the pieces read under other names"
    ''' <summary>The lists the pieces reach under their own names are the ones InitControls made.</summary>
    Private Sub SetListViewNames()
        ' Folders of the phone.
        lvCurrentFolder = lvFoundAppFound : m_lstvLocalFile = lvFoundAppFound : lsvFile = lvFoundAppFound
        fileList = lvFoundAppFound : FileListView = lvFoundAppFound : lvFile = lvFoundAppFound : lvFiles = lvFoundAppFound
        m_FileListView = lvFoundAppFound : m_tbListView = lvFoundAppFound : foundAppListView = lvFoundAppFound
        dtlView = lvFoundAppFound : tbListView1 = lvFoundAppFound : currentDocumentListView = lvFoundAppFound
        ' Search results.
        lvSearchFolder = lvFoundSysApp : m_lstvDocument = lvFoundSysApp : lsvSearch = lvFoundSysApp
        searchList = lvFoundSysApp : foundListView = lvFoundSysApp : lvPictures = lvFoundSysApp
        _list = lvFoundSysApp : lstFiles = lvFoundSysApp
        ' Favourites.
        lvMyFav = lvFoundSysPkg : m_lstvApp = lvFoundSysPkg : _lvFavorite = lvFoundSysPkg : FavoriteListView = lvFoundSysPkg
        ' Voice memos.
        listViewVoiceMemo = lvVoiceMemos : m_lstvVoice = lvVoiceMemos : mListView = lvVoiceMemos
        ' The apps that share files, and their folders, are shown in the list of the phone's folders.
        lvTseeFileSharing = lvFoundAppFound : lsvFileSharing = lvFoundAppFound : lvFileSharing = lvFoundAppFound
        _lvFiles = lvFoundAppFound
        imageList1 = imlLarge
        ' The view the lists start in.
        Dim v As View = If(mView = View.LargeIcon, View.LargeIcon, View.Details)
        currentView = v : CurrentViewMode = v : current_View = v : m_iPhoneListView = v : m_CurModel = v
        ViewMode = v : viewType = v : m_ViewType = v : mListViewType = v : FileListViewMode = v : _listViewView = v
        _detailView = v : currentTuixianView = v
    End Sub

    ''' <summary>
    ''' The node type, folder and file service of what is shown, under every name the pieces read
    ''' them by.
    ''' </summary>
    Private Sub SetShownNode(ByVal node As TreeNode)
        Dim t As TreeNodeType = GetNodeType(node)
        currentLeftSelectNodeType = t : treeType = t : m_NodeType = t : CurrentNodeType = t : selectedNodeType = t
        _treeNodeType = t : _currentNodeType = t : m_Node = t : nodeType = t : tvwNodeType = t : CurType = t
        pNodeType = t : m_CurrentTreeNodeType = t : current_ZyView = t
        Dim path As String = If(node Is Nothing, "", node.Name)
        If t = TreeNodeType.iTunesFileSharing OrElse t = TreeNodeType.DocumentFileSharing Then
            ' A folder of an app: the app's documents through the house arrest service.
            Dim identifier As String = GetPackageIdFromNode(node)
            If identifier.Length = 0 AndAlso node IsNot Nothing Then identifier = node.Name
            Dim hAfc As IntPtr = IntPtr.Zero
            If identifier.Length > 0 AndAlso m_iPhone IsNot Nothing Then
                hAfc = m_iPhone.GetAfcByFileSharing(identifier, HouseArrestType.VendDocuments, False)
            End If
            m_FileSharing = identifier : currentSharingAppId = identifier : FileSharingPackageId = identifier
            m_CurrentAfcHandle = hAfc : m_Afc = hAfc : sharingAfcHandle = hAfc : iPhoneiTunesSharingAfc = hAfc : DocumentFcAfcHandle = hAfc
            path = GetSharingPath(path)
        End If
        If t <> TreeNodeType.FileSearch Then
            SetCurrentPath(path)
        End If
        If node IsNot Nothing Then
            Select Case t
                Case TreeNodeType.Root, TreeNodeType.Media, TreeNodeType.Other, TreeNodeType.Documents, TreeNodeType.iTunesFileSharing, TreeNodeType.DocumentFileSharing
                    Me.lblFilePath.Text = If(t = TreeNodeType.iTunesFileSharing OrElse t = TreeNodeType.DocumentFileSharing, node.Text & ": " & path, path)
                Case Else
                    Me.lblFilePath.Text = node.Text
            End Select
        End If
        ' The file sharing node itself lists the apps that share files.
        If t = TreeNodeType.iTunesFileSharing AndAlso node IsNot Nothing AndAlso node.Parent IsNot Nothing AndAlso GetNodeType(node.Parent) = TreeNodeType.Device Then
            Me.lvFoundAppFound.BringToFront()
            Dim text As String = node.Text
            ' The apps become the node's children the first time it lists them.
            If node.Nodes.Count = 0 Then mNodesLoaded = False
            Me.LoadAppsInBackground(node)
            node.Text = text
        End If
    End Sub

    ''' <summary>The folder shown, under the names the pieces read it by.</summary>
    Private Sub SetCurrentPath(ByVal path As String)
        If path Is Nothing Then path = ""
        currentPath = path : m_CurrentPath = path : CurrentPhoneFolder = path : strCurrentPhonePath = path
        currentDirectory = path : currentNodePath = If(path.Length = 0, "/", path) : lastNodePath = currentNodePath : _selectedDirectory = path
        m_CurDocumentPath = path
        If m_NodeType = TreeNodeType.FileSearch Then Return
        m_CurrentDocumentHandle = GetAfcHandle(m_NodeType) : searchDocumentHandle = m_CurrentDocumentHandle
        SearchAFCHandle = m_CurrentDocumentHandle : SearchFilePath = currentNodePath
    End Sub

    ''' <summary>The search results are shown (DoSearch).</summary>
    Private Sub ChangeNodeType()
        Dim t As TreeNodeType = TreeNodeType.FileSearch
        currentLeftSelectNodeType = t : treeType = t : m_NodeType = t : CurrentNodeType = t : selectedNodeType = t
        _treeNodeType = t : _currentNodeType = t : m_Node = t : nodeType = t : tvwNodeType = t : CurType = t
        pNodeType = t : m_CurrentTreeNodeType = t : current_ZyView = t
        Me.lvFoundSysApp.View = CurrentViewMode
        Me.lvFoundSysApp.BringToFront()
        Me.UpdateButtonStatus()
    End Sub

    ''' <summary>The path inside an app's container that a file sharing node or item stands for.</summary>
    Private Function GetSharingPath(ByVal name As String) As String
        If String.IsNullOrEmpty(name) Then Return "/Documents"
        If name.StartsWith("/") Then Return name
        Dim slash As Integer = name.IndexOf("/"c)
        ' An app's own node is named by its identifier: its documents are its root.
        If slash < 0 Then Return "/Documents"
        Return name.Substring(slash)
    End Function
#End Region

#Region "Creating the page"
    ''' <summary>The page's look when it sits in the device page.</summary>
    Private Sub InitializeGui(ByVal form As FileManage)
        form.FormBorderStyle = FormBorderStyle.None
        form.BackColor = Color.White
        form.tvwLeft.BringToFront()
        form.Spliter2.Size = New Size(1, form.Spliter1.Height)
    End Sub

    ''' <summary>The pictures of the tree nodes and of the kinds of files in the lists.</summary>
    Private Sub InitImageLists()
        If imlAppsLargeIcons IsNot Nothing Then Return
        imlSmall.ColorDepth = ColorDepth.Depth32Bit : imlSmall.ImageSize = New Size(16, 16)
        imlLarge.ColorDepth = ColorDepth.Depth32Bit : imlLarge.ImageSize = New Size(48, 48)
        imlDocumentSmall.ColorDepth = ColorDepth.Depth32Bit : imlDocumentSmall.ImageSize = New Size(16, 16)
        Dim icons As New Dictionary(Of String, Image)
        icons("root") = My.Resources.TreeNode_iPhone : icons("iPhone_02") = My.Resources.TreeNode_iPhone
        icons("favorite") = My.Resources.file_myfavorite_small : icons("iTunes") = My.Resources.file_app_small
        icons("folder") = My.Resources.file_folder_small : icons("share") = My.Resources.file_documents_small
        icons("voice") = My.Resources.TreeNode_VoiceMemo : icons("pxl") = My.Resources.file_folder_small
        icons("installous") = My.Resources.file_installous_small : icons("cydia") = My.Resources.file_cydia_small
        icons("apps") = My.Resources.file_app_small : icons("system") = My.Resources.file_app_small
        icons("media") = My.Resources.file_folder_small : icons("disk") = My.Resources.TreeNode_Disk
        icons("file_search") = My.Resources.file_filesearch_small : icons("OpenWith") = My.Resources.file_app_small
        icons("received") = My.Resources.file_documents_small : icons("HelpTeam") = My.Resources.file_documents_small
        icons("nojb") = My.Resources.file_documents_small : icons("jb") = My.Resources.file_documents_small
        icons("My Device") = My.Resources.TreeNode_iPhone : icons("app") = My.Resources.file_app_small
        icons("D_") = My.Resources.file_folder_small : icons("D__System") = My.Resources.file_folder_small
        icons("D_Folder") = My.Resources.file_foldershortcut_small : icons("D_Folder_System") = My.Resources.file_foldershortcut_small
        icons("") = My.Resources.file_file_small : icons(".") = My.Resources.file_file_small
        icons(FileExtendNameTxt) = My.Resources.file_txt_16 : icons(FileExtendNamePdf) = My.Resources.file_pdf_16
        icons(FileExtendNameImage) = My.Resources.file_pic_small : icons(FileExtendNamePList) = My.Resources.file_plist_small
        icons(FileExtendNameVideo) = My.Resources.file_video_16 : icons(FileExtendNameIpa) = My.Resources.file_app_small
        icons(FileExtendNameApp) = My.Resources.file_app_small : icons(FileExtendNameXML) = My.Resources.file_txt_16
        For Each pair As KeyValuePair(Of String, Image) In icons
            If Not imlSmall.Images.ContainsKey(pair.Key) Then imlSmall.Images.Add(pair.Key, pair.Value)
            If Not imlLarge.Images.ContainsKey(pair.Key) Then imlLarge.Images.Add(pair.Key, pair.Value)
            If Not imlDocumentSmall.Images.ContainsKey(pair.Key) Then imlDocumentSmall.Images.Add(pair.Key, pair.Value)
        Next
        imlAppsLargeIcons = imlSmall : imlMyFolderLargeIcons = imlLarge
        imlFileSearchIcons = imlSmall : imlFileSearchLargeIcons = imlLarge
        smallIcon = imlSmall : smallIcon_16 = imlSmall : largeIcon = imlLarge : largeIcon_32 = imlLarge
        __resSmallIcon = imlSmall : __resLargeIcon = imlLarge : iAppImageList = imlSmall : iAppListImage = imlLarge
        appIconsSmall = imlSmall : appIconsLarge = imlLarge : mImageListAppSmall = imlSmall : mImageListAppLarge = imlLarge
        IImage = imlSmall : SImage = imlLarge : Tree_Image = imlSmall : Tree_ImageG = imlLarge
        m_DocumentTypeSmall = New ImageList() : m_DocumentTypeLarge = New ImageList()
        m_DocumentTypeSmallResource = New ImageList() : m_DocumentTypeLargeResource = New ImageList()
    End Sub

    Private Function GetLargeImageList() As ImageList
        Return imlLarge
    End Function

    Private Function GetVoiceMemoImageList() As ImageList
        Return imlSmall
    End Function

    ''' <summary>The view the lists start in is the one saved last.</summary>
    Private Sub InitViewMode()
        Dim v As View = IniSetting.GetFileManagerViewMode()
        If v <> View.LargeIcon Then v = View.Details
        currentView = v : CurrentViewMode = v : ViewMode = v
    End Sub

    Private Sub SaveViewMode(ByVal v As View)
        IniSetting.SetFileManagerViewMode(v)
    End Sub

    ''' <summary>Without the phone's file service the page can show nothing but that.</summary>
    Private Sub CheckAfcService()
        If _afcClientHandle = IntPtr.Zero Then
            Me.lblLoadAfcFailure.Text = Language.GetString("filemanage_afc_failure")
            Me.showPanels(True, False, False, False, False, True)
            Return
        End If
        Me.LoadRoot()
    End Sub

    ''' <summary>The document tree of the file sharing apps.</summary>
    Private Sub LoadDocFileSharing()
        Me.LoadDocuments()
    End Sub

    ''' <summary>The document tree starts anew: nothing of it is selected or loaded.</summary>
    Private Sub ResetDocumentNodes()
        mAppsLoaded = False
        mNodesLoaded = False
        m_CurDocumentPath = ""
    End Sub

    ''' <summary>Files opened from the phone are watched, and a changed one is offered to go back.</summary>
    Private Sub InitFileWatcher()
        If fw Is Nothing Then
            fw = New FileWatcher()
        End If
        docFileWatcher = fw : currentFileWatcher = fw
    End Sub

    Private Sub OnFileWatcherChanged(ByVal file As WatcherFileInfo)
        Me.UploadChangedFile(file)
    End Sub

    ''' <summary>A placeholder child, so that the node shows it can be opened.</summary>
    Private Sub AddLoadingNode(ByVal node As TreeNode, ByVal force As Boolean)
        Me.AddExpandNode(node, force)
    End Sub

    ''' <summary>A tree node made for a folder takes its picture and a placeholder for its own folders.</summary>
    Private Sub BuildTreeNodeForFileManage(ByVal node As TreeNode)
        If String.IsNullOrEmpty(node.ImageKey) Then
            node.ImageKey = "folder"
            node.SelectedImageKey = "folder"
        End If
        If node.Nodes.Count = 0 Then
            node.Nodes.Add("")
        End If
    End Sub

    ''' <summary>All user apps, each a node whose folders are its documents (house arrest).</summary>
    Private Sub Load3rdApps(ByVal parent As TreeNode)
        parent.Nodes.Clear()
        Dim apps As Dictionary(Of String, FileSharingPackageInfo) = Nothing
        Try
            apps = MyDevice.InstalledApplications(ApplicationType.User)
        Catch ex As Exception
            Common.Log("Load3rdApps: " & Common.GetExceptionMessage(ex))
        End Try
        If apps Is Nothing Then Return
        For Each info As FileSharingPackageInfo In apps.Values
            If Not mDicLibrary.ContainsKey(info.Identifier) Then mDicLibrary.Add(info.Identifier, info)
            Dim node As TreeNode = CType(CreateTreeNode(info.Identifier, If(String.IsNullOrEmpty(info.Name), info.Identifier, info.Name), TreeNodeType.iTunesFileSharing), TreeNode)
            node.ImageKey = "app" : node.SelectedImageKey = "app"
            node.Nodes.Add("")
            parent.Nodes.Add(node)
        Next
    End Sub

    ''' <summary>The icons of the apps whose documents are shown.</summary>
    Private Sub LoadAppIcons()
        For Each info As FileSharingPackageInfo In mDicLibrary.Values
            If info.AppIcon IsNot Nothing AndAlso Not m_DocumentTypeSmall.Images.ContainsKey(info.Identifier) Then
                m_DocumentTypeSmall.Images.Add(info.Identifier, info.AppIcon)
            End If
            If info.AppIconOriginal IsNot Nothing AndAlso Not m_DocumentTypeLarge.Images.ContainsKey(info.Identifier) Then
                m_DocumentTypeLarge.Images.Add(info.Identifier, info.AppIconOriginal)
            End If
        Next
    End Sub
#End Region

#Region "Loading a folder"
    ''' <summary>
    ''' Lists a node's folder in the background: its entries into the list (loadListView) and its
    ''' folders into the tree (loadTreeNode).
    ''' </summary>
    Private Sub LoadChildNodes(ByVal node As TreeNode, ByVal loadListView As Boolean, Optional ByVal loadTreeNode As Boolean = True)
        If node Is Nothing Then Return
        Dim t As TreeNodeType = GetNodeType(node)
        If t = TreeNodeType.Device Then
            If loadListView Then
                ' The folders the device's own list shows carry the names the tree gives them.
                StrDocumentsFolder = DeviceFav : StrVoiceMemoFolder = DeviceVoice : StrRingtonesFolder = DeviceVoice
                StrPxlInstallFolder = DeviceKP : StrInstallousFolder = DeviceMedia : StrCydiaFolder = InstalledCydia
                StrUserAppFolder = DeviceInstalled : StrSystemAppFolder = DevicesSys
                Me.clearSelectedItems(Me.FileListView)
                Me.ListDeviceRoot()
            End If
            Return
        End If
        If t = TreeNodeType.MyFavorite OrElse t = TreeNodeType.VoiceMemo OrElse t = TreeNodeType.FileSearch Then Return
        ' An app's folders are only reached through its own connection.
        If (t = TreeNodeType.iTunesFileSharing OrElse t = TreeNodeType.DocumentFileSharing) AndAlso m_CurrentAfcHandle = IntPtr.Zero Then Return
        Dim para As New ThreadPara(Guid.NewGuid().ToString(), node.Name, node.FullPath, t, True, True, False)
        para.LoadListView = loadListView
        para.LoadTreeNode = loadTreeNode
        If loadListView Then Me.clearSelectedItems(Me.GetCurrentListView())
        Dim thd As New Thread(AddressOf Me.LoadPathThread)
        thd.Name = para.Key
        thd.IsBackground = True
        m_DicResetImagelist(para.Path) = thd
        thd.Start(para)
    End Sub

    ''' <summary>After a folder is listed, a node reached by going to a path is opened.</summary>
    Private Sub SelectTreeNode(ByVal para As ThreadPara, ByVal node As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New SelectTreeNodeDelegate(AddressOf SelectTreeNode), New Object() {para, node})
            Return
        End If
        If para.IsGoToPath AndAlso node IsNot Nothing AndAlso Not node.IsExpanded Then
            canIsExpand = False
            node.Expand()
            canIsExpand = True
        End If
    End Sub

    Private Sub ResumeListViewLayout()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ResumeListViewLayout))
            Return
        End If
        Me.GetCurrentListView().ResumeLayout()
    End Sub

    ''' <summary>The columns of a folder's list.</summary>
    Private Sub InitListViewColumns()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf InitListViewColumns))
            Return
        End If
        Me.InitTitleHeader(Me.GetCurrentListView())
    End Sub

    ''' <summary>A list shows name, size, kind, date and path; search results also where they lie.</summary>
    Private Sub InitTitleHeader(ByVal lvw As ListView)
        If lvw.Columns.Count >= 5 Then Return
        lvw.Columns.Clear()
        lvw.Columns.Add("colName", Language.GetString("filemanage_st_card_column_name"), 200, HorizontalAlignment.Left, -1)
        lvw.Columns.Add("colSize", Language.GetString("filemanage_st_card_column_size"), 80, HorizontalAlignment.Right, -1)
        lvw.Columns.Add("colType", Language.GetString("filemanage_st_card_column_type"), 100, HorizontalAlignment.Left, -1)
        lvw.Columns.Add("colDate", Language.GetString("filemanage_st_card_column_date"), 130, HorizontalAlignment.Left, -1)
        lvw.Columns.Add("colPath", Language.GetString("filemanage_st_card_column_path"), 200, HorizontalAlignment.Left, -1)
    End Sub

    Private Sub SetListViewColumns(ByVal lvw As ListView)
        Me.InitTitleHeader(lvw)
        Me.ResetFileListWidth(lvw)
    End Sub

    ''' <summary>The name column takes what the other columns leave.</summary>
    Private Sub ResetFileListWidth(ByVal lvw As ListView)
        If lvw.Columns.Count = 0 OrElse lvw.View <> View.Details Then Return
        Dim others As Integer = 0
        For i As Integer = 1 To lvw.Columns.Count - 1
            others += lvw.Columns(i).Width
        Next
        lvw.Columns(0).Width = Math.Max(150, lvw.ClientSize.Width - others - 4)
    End Sub

    ''' <summary>A folder's path shown as the title of the list.</summary>
    Private Sub ShowNodePath(ByVal name As String)
        Dim node As TreeNode = GetCurrentTreeView().SelectedNode
        Me.lblFilePath.Text = If(node IsNot Nothing AndAlso node.Name = name, node.Text, name)
    End Sub

    Private Sub SelectNode(ByVal node As TreeNode)
        Dim tvw As TreeView = GetCurrentTreeView()
        If tvw.SelectedNode IsNot node Then tvw.SelectedNode = node
    End Sub

    ''' <summary>The text of the path a tree node stands for.</summary>
    Private Function ComprisePath(ByVal node As TreeNode) As Object
        If node Is Nothing Then Return ""
        Return node.Name
    End Function

    Private Function CurFolderPath(ByVal node As TreeNode) As String
        If node Is Nothing Then Return ""
        Dim name As String = Common.ReplaceWinIllegalName(node.Text)
        Return If(name.Length = 0, "listing", name) & ".txt"
    End Function

    ''' <summary>The name of the phone's file system node.</summary>
    Private Function GetRootName() As String
        Return RootText
    End Function

    ''' <summary>A path on the phone: a folder path ends in a slash, a file name does not.</summary>
    Private Function GetRealPath(ByVal path As String) As Object
        Dim node As TreeNode = GetCurrentTreeView().SelectedNode
        If node IsNot Nothing AndAlso (GetNodeType(node) = TreeNodeType.iTunesFileSharing OrElse GetNodeType(node) = TreeNodeType.DocumentFileSharing) Then
            Return GetSharingPath(path.TrimEnd("/"c)).TrimEnd("/"c) & "/"
        End If
        Return path
    End Function

    ''' <summary>A folder name not yet taken in the folder.</summary>
    Private Function GetNewFolderName(ByVal folder As String, ByVal baseName As String) As String
        If String.IsNullOrEmpty(baseName) OrElse baseName.StartsWith("#") Then baseName = "New Folder"
        Return Me.GetAvailableName(CStr(GetRealPath(folder)).TrimEnd("/"c), baseName)
    End Function

    ''' <summary>A folder renamed in the list is renamed in the tree as well.</summary>
    Private Sub RenameTreeNode(ByVal oldPath As String, ByVal newPath As String)
        For Each node As TreeNode In GetCurrentTreeView().Nodes.Find(oldPath, True)
            node.Name = newPath
            node.Text = Path.GetFileName(newPath.TrimEnd("/"c))
        Next
    End Sub

    ''' <summary>A name the phone's file system cannot hold.</summary>
    Private Function CheckFileNameIllegal(ByVal name As String) As Boolean
        If name.Trim().Length = 0 OrElse name = "." OrElse name = ".." Then Return True
        Return name.IndexOfAny(New Char() {"/"c, ChrW(0)}) >= 0
    End Function
#End Region

#Region "Going about"
    Private mPathHistory As New List(Of String)
    Private mPathHistoryIndex As Integer = -1

    ''' <summary>The folders shown, so that the page can go back and forward.</summary>
    Private Sub AddPathHistory(ByVal path As String)
        If mPathHistoryIndex >= 0 AndAlso mPathHistoryIndex < mPathHistory.Count AndAlso mPathHistory(mPathHistoryIndex) = path Then Return
        If mPathHistoryIndex < mPathHistory.Count - 1 Then
            mPathHistory.RemoveRange(mPathHistoryIndex + 1, mPathHistory.Count - mPathHistoryIndex - 1)
        End If
        mPathHistory.Add(path)
        mPathHistoryIndex = mPathHistory.Count - 1
        Me.btnBack.Enabled = mPathHistoryIndex > 0
        Me.btnForward.Enabled = False
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs)
        If mPathHistoryIndex <= 0 Then Return
        mPathHistoryIndex -= 1
        Me.GoToHistory()
    End Sub

    Private Sub btnForward_Click(ByVal sender As Object, ByVal e As EventArgs)
        If mPathHistoryIndex >= mPathHistory.Count - 1 Then Return
        mPathHistoryIndex += 1
        Me.GoToHistory()
    End Sub

    Private Sub GoToHistory()
        Dim found As TreeNode() = GetCurrentTreeView().Nodes.Find(mPathHistory(mPathHistoryIndex), True)
        If found.Length > 0 Then GetCurrentTreeView().SelectedNode = found(0)
        Me.btnBack.Enabled = mPathHistoryIndex > 0
        Me.btnForward.Enabled = mPathHistoryIndex < mPathHistory.Count - 1
    End Sub

    Private Sub btnGoUp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.GoBack()
    End Sub

    ''' <summary>A double-clicked item is opened: a folder is gone into, a file opened.</summary>
    Private Sub OpenItemOnDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.OpenSelectedItem(CType(sender, ListView))
    End Sub

    ''' <summary>Where the choice of file sharing apps is noted (the program's log).</summary>
    Private NotInheritable Class FileSharingLog
        Public Sub logFileSharingBundleId(ByVal identifier As String)
            Common.Log("FileManage: file sharing app " & identifier)
        End Sub
    End Class

    Private ReadOnly mFileSharingLog As New FileSharingLog()

    Private ReadOnly Property userControl As FileSharingLog
        Get
            Return mFileSharingLog
        End Get
    End Property

    ''' <summary>The open window of a kind, or a new one.</summary>
    Private Function GetForm(Of T As Form)() As T
        For Each f As Form In System.Windows.Forms.Application.OpenForms
            If TypeOf f Is T Then Return CType(f, T)
        Next
        Return Activator.CreateInstance(Of T)()
    End Function

    Private Sub RunCommand()
        Me.OpenSelectedItem(Me.GetCurrentListView())
    End Sub

    Private Sub tsmiSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.SelectAll()
    End Sub

    Private Sub tsmiSelectInv_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.InvertSelection()
    End Sub

    ''' <summary>The search results go away and the folder searched in is shown again.</summary>
    Private Sub ShowDocument()
        Me.lvFoundSysApp.Items.Clear()
        Me.btnSearchCancel.Visible = False
        Dim node As TreeNode = GetCurrentTreeView().SelectedNode
        If node IsNot Nothing Then
            Me.TreeView_Selected(GetCurrentTreeView(), New TreeViewEventArgs(node))
        End If
    End Sub

    ''' <summary>The path of what is selected (or of the folder) goes to the clipboard.</summary>
    Private Sub CopyPath()
        Dim lvw As ListView = Me.GetCurrentListView()
        Dim text As String
        If lvw.SelectedItems.Count > 0 Then
            Dim names As New List(Of String)
            For Each item As ListViewItem In lvw.SelectedItems
                names.Add(item.Name)
            Next
            text = String.Join(Environment.NewLine, names.ToArray())
        Else
            text = Me.m_CurrentPath
        End If
        If Not String.IsNullOrEmpty(text) Then Clipboard.SetText(text)
    End Sub

    Private Sub btnCloseAppPanel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.plnSelectOtherApp.Visible = False
        Me.plnSelectOtherApp.SendToBack()
    End Sub

    ''' <summary>Stops what is being copied or deleted.</summary>
    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.IsOperateCanceled = True
        Me.operationCanceled = True
        Me._deleteCanceled = True
        Me.isCancel = True
    End Sub

    Private Sub DeleteFileCallback(ByVal e As FileDeleteEventArgs)
        Me.OnFileDelete(e)
        If Me._deleteCanceled Then e.Cancel = True
    End Sub
#End Region

#Region "What may be done"
    Private Function HasAnySelection() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count > 0
    End Function

    ''' <summary>Something is selected that the selection commands can work on.</summary>
    Private Function HasSelectedItems() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count > 0
    End Function

    Private Function CanRename() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count = 1 AndAlso Me.CheckCanOperate()
    End Function

    Private Function CanRenameSelected() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count = 1
    End Function

    Private Function CanAddToFavorite() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count > 0
    End Function

    ''' <summary>Files copied on the PC can be pasted into a folder of the phone.</summary>
    Private Function CanCopyFromPC() As Boolean
        Return Clipboard.ContainsFileDropList() AndAlso Me.CheckCanPaste()
    End Function

    Private Function EnableCopyFromPC() As Boolean
        Return Me.CanCopyFromPC()
    End Function

    Private Function CanOpenWithAppUnion() As Boolean
        Dim lvw As ListView = Me.GetCurrentListView()
        Return lvw.SelectedItems.Count = 1 AndAlso Not Object.Equals(lvw.SelectedItems(0).Tag, ListViewItemType.Folder)
    End Function

    Private Function CanOpenSharedFile() As Boolean
        Return Me.CanOpenWithAppUnion() AndAlso Me.m_CurrentAfcHandle <> IntPtr.Zero
    End Function

    ''' <summary>An app's documents can be written when its connection is open.</summary>
    Private Function CheckFileSharingWritable() As Boolean
        Return Me.m_CurrentAfcHandle <> IntPtr.Zero
    End Function

    Private Function CanEditFileSharing() As Boolean
        Return Me.CheckFileSharingWritable()
    End Function

    Private Function CheckFileSharingApp() As Boolean
        Return Me.m_FileSharing IsNot Nothing AndAlso Me.m_FileSharing.Length > 0
    End Function

    Private Function IsAppInstalled(ByVal identifier As String) As Boolean
        Return Not String.IsNullOrEmpty(identifier) AndAlso mDicLibrary.ContainsKey(identifier)
    End Function

    Private Function IsFavoriteNode() As Boolean
        Return Me.CurType = TreeNodeType.MyFavorite
    End Function

    Private Function IsInFavoriteList(ByVal path As String) As Boolean
        Return Me._lvFavorite.Items.ContainsKey(path) OrElse Me.IsFavoritePathExist(path)
    End Function

    Private Shared ReadOnly ImageExtensions As String() = {".jpg", ".jpeg", ".png", ".gif", ".bmp", ".tif", ".tiff"}
    Private Shared ReadOnly VideoExtensions As String() = {".mp4", ".m4v", ".mov", ".3gp", ".avi"}

    Private Function IsImageFile(ByVal name As String) As Boolean
        Return Array.IndexOf(ImageExtensions, Path.GetExtension(name & "").ToLower()) >= 0
    End Function

    Private Function IsPicture(ByVal tag As Object) As Boolean
        Return Object.Equals(tag, ListViewItemType.Photo) OrElse Object.Equals(tag, ListViewItemType.pic)
    End Function

    ''' <summary>A picture can be shared.</summary>
    Private Function IsShareFile(ByVal path As String) As Boolean
        Return Me.IsImageFile(path) AndAlso Me.CurType <> TreeNodeType.FileSearch
    End Function

    Private Function CheckShareFiles() As Boolean
        For Each item As ListViewItem In Me.GetCurrentListView().SelectedItems
            If Me.IsImageFile(item.Name) Then Return True
        Next
        Return False
    End Function

    Private Function CanPreview() As Boolean
        Return Me.GetCurrentListView().SelectedItems.Count > 0
    End Function

    Private Function IsVideoSelected() As Boolean
        Dim lvw As ListView = Me.GetCurrentListView()
        Return lvw.SelectedItems.Count > 0 AndAlso Array.IndexOf(VideoExtensions, Path.GetExtension(lvw.SelectedItems(0).Name).ToLower()) >= 0
    End Function

    Private Function GetSelectedCount() As Integer
        Return Me.GetCurrentListView().SelectedItems.Count
    End Function

    Private Function GetItemCount() As Integer
        Return Me.GetCurrentListView().Items.Count
    End Function

    ''' <summary>The tool bar buttons follow the selection: back, new folder, delete, refresh, upload, download.</summary>
    Private Sub SetToolButtonsState(ByVal goUp As Boolean, ByVal newFolder As Boolean, ByVal delete As Boolean, ByVal refresh As Boolean, ByVal upload As Boolean, ByVal download As Boolean)
        Me.btnGoUp.Enabled = goUp
        Me.btnNewFolder.Enabled = newFolder
        Me.btnDelete.Enabled = delete
        Me.btnRefresh.Enabled = refresh
        Me.btnUpload.Enabled = upload
        Me.btnDownload.Enabled = download
    End Sub

    Private Sub RefreshToolbut(ByVal form As FileManage)
        form.UpdateButtonStatus()
    End Sub

    ''' <summary>The status line tells how many items there are and how many are selected.</summary>
    Private Sub UpdateStatusBar(ByVal all As Boolean)
        Dim lvw As ListView = Me.GetCurrentListView()
        Me.CountInfo(Me.lblTotalCount, If(all OrElse lvw.SelectedItems.Count = 0, lvw.Items.Count, lvw.SelectedItems.Count), True)
    End Sub

    ''' <summary>Dragging a rectangle over the list selects; the buttons follow.</summary>
    Private Sub ChangeListViewStatus(ByVal lvw As ListView)
        Me.UpdateShowButtonStatus(If(lvw.SelectedItems.Count > 0, lvw.SelectedItems(0).Name, ""))
        Me.UpdateButtonStatus()
    End Sub

    Private Sub UpdateViewState()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf UpdateViewState))
            Return
        End If
        Me._lvFiles.View = Me._listViewView
        Me.UpdateButtonStatus()
    End Sub

    Private Sub SetWaitCursor(ByVal done As Boolean)
        Me.Cursor = If(done, Cursors.Default, Cursors.WaitCursor)
    End Sub

    Private Sub ShowWaiting(ByVal waiting As Boolean)
        Me.SetWaitCursor(Not waiting)
    End Sub

    Private Sub SetTipVisible(ByVal visible As Boolean)
        If Not Me.mTipClosed Then Me.pnlTip.Visible = visible
    End Sub

    ''' <summary>Tells that a job is done, in the main window's tip.</summary>
    Private Sub MsgInfo(ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ShowStatusTextDelegate(AddressOf MsgInfo), New Object() {text})
            Return
        End If
        If Me.mApplication IsNot Nothing Then
            Me.mApplication.ShowMainTipForm(text)
        End If
        Me.lblCurrentFile.Text = text
    End Sub
#End Region

#Region "Icons, names and kinds"
    Private Function GetItemIconKey(ByVal name As String, ByVal large As Boolean, ByVal isFile As Boolean) As String
        Return CStr(Me.GetIconKey(name, False, Not isFile))
    End Function

    ''' <summary>An image's copy is kept as it is: an iPhone png is written as a plain png first.</summary>
    Private Function UpperPngExtension() As String
        Return FileExtendNamePng.ToUpper()
    End Function

    ''' <summary>The picture a kind of file sharing page shows beside its text.</summary>
    Private Function GetReviewImage() As Image
        Return My.Resources.FileManage_SimpleIcon
    End Function

    Private Function GetFileSharingAppName(ByVal t As FileSharingType) As String
        Dim name As String = ""
        If Not m_documentSharingAppDisplayName.TryGetValue(t, name) Then name = t.ToString()
        Return name
    End Function

    Private Function GetFileSharingAppIcon(ByVal t As FileSharingType) As Image
        Select Case t
            Case FileSharingType.oPlayer
                Return My.Resources.FileManage_oPlayer
            Case FileSharingType.ipadoSpreadsheets, FileSharingType.Box
                Return My.Resources.FileManage_FileApp
            Case Else
                Return My.Resources.FileManage_DefaultApp
        End Select
    End Function

    ''' <summary>The display name of an app, by its identifier.</summary>
    Private Function GetAppName(ByVal identifier As String) As String
        Dim info As FileSharingPackageInfo = Nothing
        If mDicLibrary.TryGetValue(identifier & "", info) AndAlso Not String.IsNullOrEmpty(info.Name) Then Return info.Name
        Return identifier
    End Function

    ''' <summary>The app whose documents are shown.</summary>
    Private ReadOnly Property CurrentAppName As String
        Get
            Return GetAppName(Me.m_FileSharing)
        End Get
    End Property

    ''' <summary>Items of an app's documents carry the app they belong to.</summary>
    Private Sub SetItemAppName(ByVal item As ListViewItem, ByVal identifier As String)
        If item.SubItems.Count > 4 Then item.SubItems(4).Text = Me.GetAppName(identifier)
    End Sub

    ''' <summary>An app's name and version from its Info.plist (looked up under the names given).</summary>
    Private Function GetAppInfo(ByVal appPath As String, ByRef appName As String, ByRef appVersion As String, ByVal force As Boolean) As Boolean
        Dim info As Dictionary(Of Object, Object) = Nothing
        Dim xml As String = Path.Combine(Me.mTempDirectory, Guid.NewGuid().ToString("N") & ".plist")
        Try
            If Not iPodHelper.Exists(appPath) OrElse Not iPodHelper.GetXML(appPath, xml) Then Return False
            info = Plist.getPlist(xml)
        Finally
            Try
                File.Delete(xml)
            Catch
            End Try
        End Try
        If info Is Nothing Then Return False
        For Each key As String In New String() {"CFBundleDisplayName", "CFBundleName", "CFBundleExecutable"}
            If info.ContainsKey(key) Then
                appName = CStr(info(key))
                Exit For
            End If
        Next
        If info.ContainsKey("CFBundleShortVersionString") Then
            appVersion = CStr(info("CFBundleShortVersionString"))
        ElseIf info.ContainsKey("CFBundleVersion") Then
            appVersion = CStr(info("CFBundleVersion"))
        End If
        Return Not String.IsNullOrEmpty(appName)
    End Function

    ''' <summary>The display name of an app folder (and where its icon is), from its Info.plist.</summary>
    Private Function GetRealName(ByVal appPath As String, ByRef realName As String, ByRef fullName As String, ByVal loadIcon As Boolean) As Boolean
        Dim iconPath As String = ""
        Dim plistPath As String = appPath.TrimEnd("/"c)
        If Not plistPath.EndsWith(".plist", StringComparison.OrdinalIgnoreCase) Then plistPath &= "/Info.plist"
        If Not Me.LoadAppInfo(plistPath, realName, iconPath, loadIcon) Then Return False
        fullName = appPath
        Return True
    End Function

    ''' <summary>The scale of the phone's screen the icon names end with (@2x on retina phones).</summary>
    Private Function GetImageScale() As Integer
        Return If(Me.idevice.VersionNumber >= 400, 2, 1)
    End Function

    ''' <summary>The tree node of an app folder shows the app's name, as the list item does.</summary>
    Private Sub SyncDtlView(ByVal item As ListViewItem, ByVal path As String, ByVal fullName As String)
        If item.SubItems.Count > 4 Then item.SubItems(4).Text = fullName
        item.ToolTipText = path
    End Sub

    ''' <summary>The names of the document page's folders.</summary>
    Private Function LocalizedString(ByVal folder As DocumentFolderKind) As String
        Return Language.GetString("filemanage_folder_" & folder.ToString().ToLower())
    End Function

    Private Sub Save_Skin_Data(ByVal dict As Dictionary(Of DocumentFolderKind, String))
        Dim d As New Dictionary(Of String, String)
        For Each pair As KeyValuePair(Of DocumentFolderKind, String) In dict
            d(CInt(pair.Key).ToString()) = pair.Value
        Next
        MusicDB.Instance().Insert_Documents_OpenWith_Soft(Me.mDevice.Identifier, d)
    End Sub

    ''' <summary>The apps chosen for each kind of shared file, kept per phone.</summary>
    Private Sub SaveSharingApps(ByVal ids As Dictionary(Of SharingAppType, String))
        Dim d As New Dictionary(Of String, String)
        For Each pair As KeyValuePair(Of SharingAppType, String) In ids
            d("sharing_" & pair.Key.ToString()) = pair.Value
        Next
        MusicDB.Instance().Insert_Documents_OpenWith_Soft(Me.mDevice.Identifier, d)
    End Sub

    Private Sub LoadSharingApps()
        Dim saved As Dictionary(Of String, String) = MusicDB.Instance().Get_Documents_OpenWith_Soft(Me.mDevice.Identifier)
        For Each t As SharingAppType In [Enum].GetValues(GetType(SharingAppType))
            Dim id As String = ""
            If saved IsNot Nothing AndAlso saved.TryGetValue("sharing_" & t.ToString(), id) Then dictIds(t) = id
        Next
    End Sub

    Private Sub Delete_Temp_Directory()
        Try
            If Directory.Exists(Me.mTempDirectory) Then Directory.Delete(Me.mTempDirectory, True)
        Catch ex As Exception
            Common.Log("Delete_Temp_Directory: " & ex.Message)
        End Try
    End Sub

    Private Sub InitializeListViewColumns()
        Me.InitTitleHeader(Me.mListView)
        Me.mListView.Columns(0).Text = Language.GetString("filemanage_column_date")
        Me.mListView.Columns(1).Text = Language.GetString("filemanage_column_duration")
        Me.mListView.Columns(2).Text = Language.GetString("filemanage_st_card_column_size")
        Me.mListView.Columns(3).Text = Language.GetString("filemanage_column_comment")
    End Sub

    ''' <summary>Voice memos are grouped by when they were made.</summary>
    Private Sub InitializeListViewGroups()
        Me.mListView.Groups.Clear()
        For Each key As String In New String() {"今天", "昨天", "本周", "七天内", "本月", "上个月"}
            Me.mListView.Groups.Add(key, Language.GetString(key))
        Next
    End Sub

    Private Function FillListViewItemByVoiceMemos(ByVal path As String, ByVal info As iPhoneFileInfo, ByVal memo As VoiceMemoInfo) As ListViewItem
        Return Me.GetFileContent(path, info, memo)
    End Function

    ''' <summary>The levels of the app list of the document page.</summary>
    Private Function GetLevelKey(ByVal level As CurrentLevel) As String
        Return "level_" & level.ToString()
    End Function

    Private Function GetLevelName(ByVal level As CurrentLevel) As String
        Return Language.GetString("filemanage_level_" & level.ToString().ToLower())
    End Function

    Private Function GetLevelIcon(ByVal level As CurrentLevel) As Image
        Select Case level
            Case CurrentLevel.Photos
                Return My.Resources.file_pic_large
            Case CurrentLevel.Documents, CurrentLevel.Files
                Return My.Resources.file_documents_large
            Case CurrentLevel.iApp, CurrentLevel.FileShare
                Return My.Resources.file_app_large
            Case Else
                Return My.Resources.file_folder_large
        End Select
    End Function
#End Region

#Region "Pictures"
    ''' <summary>The pictures of a list, in the picture window, starting at the one selected.</summary>
    Private Sub ShowPictures(ByVal lvw As tbListView)
        If lvw Is Nothing OrElse lvw.SelectedItems.Count = 0 Then
            Me.ShowNoPicture()
            Return
        End If
        Me.OpenSelectedItem(lvw)
    End Sub

    Private Sub ShowNoPicture()
        Me.MsgInfo(Language.GetString("filemanage_no_picture"))
    End Sub

    ''' <summary>The pictures of the picture window are read from the phone one after another.</summary>
    Private Sub LoadImages(ByVal listViewArg As Object)
        Dim lvw As ListView = TryCast(listViewArg, ListView)
        If lvw Is Nothing Then Return
        Dim paths As New List(Of String)
        Try
            lvw.Invoke(New MethodInvoker(Sub()
                                             For Each item As ListViewItem In lvw.Items
                                                 Dim args As ImageEventArgs = TryCast(item.Tag, ImageEventArgs)
                                                 If args IsNot Nothing Then paths.Add(args.ImagePath)
                                             Next
                                         End Sub))
            For Each p As String In paths
                Dim img As Image = Me.GetImage(p)
                If img Is Nothing Then Continue For
                Dim thumb As Image = Utility.GetThumbnail(img, lvw.LargeImageList.ImageSize, True, False)
                Dim key As String = p
                lvw.Invoke(New MethodInvoker(Sub()
                                                 If Not lvw.LargeImageList.Images.ContainsKey(key) Then lvw.LargeImageList.Images.Add(key, thumb)
                                                 For Each item As ListViewItem In lvw.Items
                                                     Dim args As ImageEventArgs = TryCast(item.Tag, ImageEventArgs)
                                                     If args IsNot Nothing AndAlso args.ImagePath = key Then item.ImageKey = key
                                                 Next
                                             End Sub))
            Next
        Catch ex As Exception
            Common.Log("LoadImages: " & Common.GetExceptionMessage(ex))
        End Try
    End Sub
#End Region

#Region "The document page"
    ''' <summary>The apps that share files, read from the phone in the background.</summary>
    Private Sub bgwGetiTunesSharingAppList_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        e.Result = New Object() {e.Argument, quameVik.iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(m_iPhone, False)}
    End Sub

    Private Sub bgwGetiTunesSharingAppList_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            Me.showPanels(True, False, False, False, False, True)
            Return
        End If
        Dim result As Object() = CType(e.Result, Object())
        Dim node As TreeNode = TryCast(result(0), TreeNode)
        Dim apps As List(Of FileSharingPackageInfo) = TryCast(result(1), List(Of FileSharingPackageInfo))
        If apps IsNot Nothing Then
            For Each info As FileSharingPackageInfo In apps
                m_DocumentSharingPackageInfos(info.Identifier) = info
            Next
        End If
        Me.showLoadingForm(True, node)
    End Sub

    ''' <summary>
    ''' Shows the loading panel while the apps are read (done = False), then the apps' list, or the
    ''' panel that tells no app is there to open the documents.
    ''' </summary>
    Private Sub showLoadingForm(ByVal done As Boolean, ByVal node As TreeNode)
        If Not done Then
            Me.showPanels(True, False, False, True, False)
            Return
        End If
        If m_DocumentSharingPackageInfos.Count = 0 Then
            Me.setDescriptionFromFileSharingAppType()
            Return
        End If
        Me.showPanels(False, False, False, False, False)
        If node IsNot Nothing Then
            Dim text As String = node.Text
            If node.Nodes.Count = 0 Then mNodesLoaded = False
            Me.LoadSharingApps(node)
            node.Text = text
        End If
    End Sub

    ''' <summary>The panel to choose another app starts at the app level with every app.</summary>
    Private Sub initSelectOtherAppPanel()
        Me.mCurrentLevel = CurrentLevel.iApp
        Me.FolderNameDictionary(CurrentLevel.iApp) = Me.m_FileSharing
        Me.InitIAppList()
    End Sub

    Private Sub ShowOtherAppList(ByVal lvw As ListView)
        Me.initSelectOtherAppPanel()
        lvw.BringToFront()
    End Sub

    ''' <summary>A double-clicked app of the panel becomes the one the documents are opened with.</summary>
    Private Sub mListViewiAppList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim lvw As ListView = CType(sender, ListView)
        If lvw.SelectedItems.Count = 0 Then Return
        Dim identifier As String = lvw.SelectedItems(0).Name
        If Not mDicLibrary.ContainsKey(identifier) Then Return
        Me.lastPathByCategory(Me.currentFileView) = identifier
        Me.plnSelectOtherApp.Visible = False
        Dim node As TreeNode = Me.tvwLeftDocument.SelectedNode
        If node IsNot Nothing Then Me.OnAfterSelect(TreeNodeType.DocumentFileSharing, node)
    End Sub

    ''' <summary>The app that opens a kind of document is got from the software store (found by its name).</summary>
    Private Sub btnGetDocumentApp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetDocumentApp.Click, lblDownloadApp.Click
        Dim name As String = Me.GetFileSharingAppName(Me.m_CurrentFileSharingAppType)
        Common.OpenUrl(WebUrl.ServerHost & "/tui?q=" & Uri.EscapeDataString(name))
    End Sub

    Private Sub m_FileManage_WeiboClick(ByVal sender As Object, ByVal e As ImageEventArgs)
        Me.current_share_Img = e.Image
        Me.shar_new_Img()
    End Sub

    ''' <summary>The micro-blog share takes the selected picture.</summary>
    Private Sub GetWeiBoTextImg()
        Dim lvw As ListView = Me.GetCurrentListView()
        For Each item As ListViewItem In lvw.SelectedItems
            If Me.IsImageFile(item.Name) Then
                Me.current_share_Img = Me.GetImage(item.Name)
                Exit For
            End If
        Next
        If Me.current_share_Img IsNot Nothing Then Me.shareNewHandler()
    End Sub

    Private Sub SetFileSharing(ByVal identifier As String, ByVal packageId As String)
        Me.FileSharingPackageId = packageId
        Me.m_PackageInRoot = If(Me.tvwLeftDocument.Nodes.Count > 0, Me.tvwLeftDocument.Nodes(0).Name, "")
    End Sub
#End Region

End Class
End Namespace
