Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' The file screen's core that its pieces call: the left tree of the phone's folders (reached
''' through the screen's AFC connection), the file list of the folder selected, and the jobs on
''' it (refresh, new folder, delete, upload into the folder, download to the computer, view
''' style, path box).
''' </summary>
Partial Public Class frmFile

    ''' <summary>A node of the left tree: the kind of place it stands for and its path on the phone (also its Name).</summary>
    Private Class tbTreeNode
        Inherits TreeNode

        Private ReadOnly mNodeType As quameVik.TreeNodeType
        Private ReadOnly mNodePath As String

        Public Sub New(ByVal nodePath As String, ByVal text As String, ByVal nodeType As quameVik.TreeNodeType)
            MyBase.New(text)
            Me.Name = nodePath
            mNodePath = nodePath
            mNodeType = nodeType
        End Sub

        Public ReadOnly Property TreeNodeType As quameVik.TreeNodeType
            Get
                Return mNodeType
            End Get
        End Property

        Public ReadOnly Property TreeNodePath As String
            Get
                Return mNodePath
            End Get
        End Property
    End Class

    Private Delegate Sub RemoveAllListViewItemsHandler(ByVal c As ListView)

    ''' <summary>The kind of the tree node selected.</summary>
    Private mTreeNodeType As TreeNodeType
    ''' <summary>How many items the file list shows.</summary>
    Private ListViewItemCount As Integer
    ''' <summary>The AFC connection the screen's files are reached through.</summary>
    Private miTunesFileSharingAfc As IntPtr
    ''' <summary>Where the screen keeps what it caches of the phone (one folder per phone).</summary>
    Private RemoteipalCacheFolder As String = Folder.CacheFolder
    ''' <summary>The program's music library (the file screen hands music files to it).</summary>
    Private DataBase As MusicDB

    ''' <summary>The button of the list (details) view: btnViewList under the name the pieces use.</summary>
    Private ReadOnly Property btnViewSmallIcon As tbRadioButton
        Get
            Return btnViewList
        End Get
    End Property

    ''' <summary>Whether the phone is an iPhone (not an iPad or iPod).</summary>
    Private ReadOnly Property IsIphone As Boolean
        Get
            Return mDevice IsNot Nothing AndAlso If(mDevice.ProductType, String.Empty).StartsWith("iPhone", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

#Region "Building the screen"

    ''' <summary>Makes the screen's local folder for the files it opens and hands out.</summary>
    Private Sub InitDocumentsFolder()
        Folder.CheckFolder(RemoteipalCacheFolder)
        Folder.CheckFolder(Folder.TempFolder)
    End Sub

    ''' <summary>Makes the file list in the list area.</summary>
    Private Sub InitFileView()
        If lvwFile IsNot Nothing Then Return
        lvwFile = New tbListView()
        lvwFile.Name = "lvwFile"
        lvwFile.Dock = DockStyle.Fill
        lvwFile.FullRowSelect = True
        lvwFile.HideSelection = False
        lvwFile.LabelEdit = False
        lvwFile.AllowDrop = True
        lvwFile.SmallImageList = imlSmall
        lvwFile.LargeImageList = imlLarge
        lvwFile.Columns.Add("colName", Language.GetString("Common_Name"), 260)
        lvwFile.Columns.Add("colSize", Language.GetString("Common_Size"), 90, HorizontalAlignment.Right, "")
        lvwFile.Columns.Add("colModify", Language.GetString("Common_ModifyDate"), 140)
        AddHandler lvwFile.DoubleClick, AddressOf lvwFile_DoubleClick
        AddHandler lvwFile.QueryContinueDrag, AddressOf lvw_QueryContinueDrag
        Me.pnl_Container.Controls.Add(lvwFile)
        lvwFile.BringToFront()
    End Sub

    ''' <summary>Sets the list's view: the one saved in the settings (blnLoadSetting) or the one shown.</summary>
    Private Sub InitStyle(ByVal blnLoadSetting As Boolean)
        If blnLoadSetting Then
            mViewStyle = IniSetting.GetFileManagerViewMode()
            If mViewStyle <> View.LargeIcon Then mViewStyle = View.Details
            mAppViewStyle = View.Details
        End If
        If mMinWidth <= 0 Then mMinWidth = 150
        If lvwFile IsNot Nothing Then lvwFile.View = mViewStyle
        ' The view buttons' handlers read the selected tree node: they are set once the tree shows one.
        If tvwLeft.SelectedNode Is Nothing Then Return
        If mViewStyle = View.LargeIcon Then
            btnViewLargeIcon.Checked = True
        Else
            btnViewList.Checked = True
        End If
    End Sub

    ''' <summary>Opens the screen's connection to the phone's files and shows its folders.</summary>
    Private Sub InitAFC()
        If miTunesFileSharingAfc = IntPtr.Zero AndAlso mDevice IsNot Nothing Then
            miTunesFileSharingAfc = mDevice.DefaultAfcHandle
        End If
        LoadImages()
        If tvwLeft.Nodes.Count > 0 Then tvwLeft.SelectedNode = tvwLeft.Nodes(0)
        InitStyle(False)
    End Sub

    ''' <summary>Shows that no phone is there: the tree and list are emptied and the status says to connect one.</summary>
    Private Sub ShowConnectingDeviceControl()
        tvwLeft.Nodes.Clear()
        If lvwFile IsNot Nothing Then RemoveAllListViewItems(lvwFile)
        SetBottomMessage(Language.GetString("Common_ConnectDevice"))
    End Sub

    ''' <summary>Builds the tree: the phone's top folder, with its folders under it.</summary>
    Private Sub InitTreeNodes()
        tvwLeft.BeginUpdate()
        tvwLeft.Nodes.Clear()
        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            tvwLeft.ImageList = imlDocumentSmall
            Dim root As New tbTreeNode("/", If(mDevice.DeviceName, "/"), TreeNodeType.FileSystem)
            root.ImageKey = "Device"
            root.SelectedImageKey = "Device"
            tvwLeft.Nodes.Add(root)
            AddFolderNodes(root)
            root.Expand()
        End If
        tvwLeft.EndUpdate()
    End Sub

    ''' <summary>Adds the folders of the node's folder as its children (once).</summary>
    Private Sub AddFolderNodes(ByVal node As TreeNode)
        If node.Nodes.Count > 0 OrElse mDevice Is Nothing Then Return
        Dim folderPath As String = tbTreeViewEx.GetNodePath(node)
        Dim nodeType As TreeNodeType = TreeNodeType.FileSystem
        If TypeOf node Is tbTreeNode Then nodeType = CType(node, tbTreeNode).TreeNodeType
        Dim names As String() = mDevice.GetDirectories(GetAfcHandle(), folderPath)
        If names Is Nothing Then Return
        Array.Sort(names, StringComparer.OrdinalIgnoreCase)
        For Each name As String In names
            Dim child As New tbTreeNode(CombineDevicePath(folderPath, name), name, nodeType)
            child.ImageKey = "Fold"
            child.SelectedImageKey = "Foldo"
            node.Nodes.Add(child)
        Next
    End Sub

    Private Shared Function CombineDevicePath(ByVal folderPath As String, ByVal name As String) As String
        Return folderPath.TrimEnd("/"c) & "/" & name
    End Function

    Private Sub tvwLeft_AfterSelectNode(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwLeft.AfterSelect
        If TypeOf e.Node Is tbTreeNode Then mTreeNodeType = CType(e.Node, tbTreeNode).TreeNodeType
        For Each child As TreeNode In e.Node.Nodes
            AddFolderNodes(child)
        Next
        RefreshFile()
    End Sub

    ''' <summary>A file of the list is opened (frmFile.OpenItem: OpenSelectedItem).</summary>
    Partial Private Sub OnFileItemOpen(ByVal lvw As ListView)
    End Sub

    ''' <summary>A double click opens a folder of the list in the tree, or the file.</summary>
    Private Sub lvwFile_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If lvwFile.SelectedItems.Count = 0 Then Return
        Dim item As ListViewItem = lvwFile.SelectedItems(0)
        If IsFolderItem(item) Then
            ChangeFolderNode(item.Name)
        Else
            OnFileItemOpen(lvwFile)
        End If
    End Sub

    Private Shared Function IsFolderItem(ByVal item As ListViewItem) As Boolean
        Return TypeOf item.Tag Is ListViewItemType AndAlso CType(item.Tag, ListViewItemType) = ListViewItemType.Folder
    End Function

#End Region

#Region "The file list"

    ''' <summary>Where the file list is on the screen.</summary>
    Private Function GetListViewClientRect() As Rectangle
        Dim lvw As ListView = GetCurrentListView()
        If lvw Is Nothing Then Return Rectangle.Empty
        Return lvw.RectangleToScreen(lvw.ClientRectangle)
    End Function

    ''' <summary>Puts the text on the screen's status row.</summary>
    Private Sub SetBottomMessage(ByVal msg As String)
        Me.lblBottomMessage.Text = msg
    End Sub

    ''' <summary>The path on the phone of the folder selected in the tree ("" when none).</summary>
    Private Function GetCurrentFolder() As String
        Return tbTreeViewEx.GetNodePath(tvwLeft.SelectedNode)
    End Function

    ''' <summary>Lists the folder selected in the tree: its folders first, then its files.</summary>
    Private Sub RefreshFile()
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing Then Return
        RemoveAllListViewItems(lvw)
        Dim folderPath As String = GetCurrentFolder()
        txtFilePath.Text = folderPath
        If mDevice Is Nothing OrElse folderPath.Length = 0 Then
            UpdateListViewItemCount(0)
            Return
        End If
        Dim folders As List(Of ListViewItem) = ListFolderItems(folderPath, lvw.View = View.LargeIcon)
        AddListViewItem(lvw, folders)
        UpdateListViewItemCount(folders.Count)
        UpdateListViewStyle(lvw)
    End Sub

    ''' <summary>The items of a folder on the phone: its folders first, then its files (large: icons of the large view).</summary>
    Private Function ListFolderItems(ByVal folderPath As String, ByVal large As Boolean) As List(Of ListViewItem)
        Dim afc As IntPtr = GetAfcHandle()
        Dim folders As New List(Of ListViewItem)
        Dim files As New List(Of ListViewItem)
        Dim names As String() = mDevice.GetFiles(afc, folderPath, True)
        If names IsNot Nothing Then
            Array.Sort(names, StringComparer.OrdinalIgnoreCase)
            For Each name As String In names
                Dim itemPath As String = CombineDevicePath(folderPath, name)
                Dim info As iPhoneFileInfo = mDevice.GetFileInfo(afc, itemPath)
                If info Is Nothing Then Continue For
                Dim item As New ListViewItem(name)
                item.Name = itemPath
                If info.isDirectory Then
                    item.Tag = ListViewItemType.Folder
                    item.ImageKey = "Fold"
                    item.SubItems.Add(String.Empty)
                    folders.Add(item)
                Else
                    item.Tag = ListViewItemType.File
                    item.ImageKey = GetExtension(name, large, False)
                    item.SubItems.Add(Utility.FormatFileSize(info.st_size)).Tag = info.st_size
                    files.Add(item)
                End If
                item.SubItems.Add(info.st_mtime.ToString("yyyy-MM-dd HH:mm"))
            Next
        End If
        folders.AddRange(files)
        Return folders
    End Function

    ''' <summary>Builds the tree again (blnSelectFirst: and shows the top folder).</summary>
    Private Sub RefreshFileDeviceList(ByVal blnSelectFirst As Boolean)
        InitTreeNodes()
        If blnSelectFirst AndAlso tvwLeft.Nodes.Count > 0 Then
            tvwLeft.SelectedNode = tvwLeft.Nodes(0)
        Else
            RefreshFile()
        End If
    End Sub

    ''' <summary>Selects the tree node of the folder (adding the nodes down to it), which lists it.</summary>
    Private Sub ChangeFolderNode(ByVal folderPath As String)
        If tvwLeft.Nodes.Count = 0 Then Return
        folderPath = "/" & folderPath.Trim("/"c)
        Dim node As TreeNode = tvwLeft.Nodes(0)
        If folderPath <> "/" Then
            For Each part As String In folderPath.Trim("/"c).Split("/"c)
                AddFolderNodes(node)
                Dim nextPath As String = CombineDevicePath(tbTreeViewEx.GetNodePath(node), part)
                Dim found As TreeNode() = node.Nodes.Find(nextPath, False)
                If found.Length = 0 Then Exit For
                node = found(0)
            Next
        End If
        If tvwLeft.SelectedNode Is node Then
            RefreshFile()
        Else
            tvwLeft.SelectedNode = node
        End If
    End Sub

    ''' <summary>Opens the folder typed in the path box.</summary>
    Private Sub SelectPath()
        Dim folderPath As String = txtFilePath.Text.Trim()
        If folderPath.Length > 0 Then SearchFolder(folderPath)
    End Sub

    ''' <summary>Sets the list's columns and icons for its view.</summary>
    Private Sub UpdateListViewStyle(ByVal lvw As tbListView)
        If lvw.View = View.LargeIcon Then
            lvw.LargeImageList = imlLarge
        Else
            lvw.SmallImageList = imlSmall
            lvw.HeaderStyle = ColumnHeaderStyle.Clickable
        End If
    End Sub

    ''' <summary>Gives the items of a search or favourite list (files of many folders) their icons.</summary>
    Private Sub UpdateSearchThumbnail(ByVal lvw As ListView)
        Dim isLarge As Boolean = lvw.View = View.LargeIcon
        For Each item As ListViewItem In lvw.Items
            item.ImageKey = If(IsFolderItem(item), "Fold", GetExtension(item.Name, isLarge, False))
        Next
    End Sub

    ''' <summary>Shows the list as large icons.</summary>
    Private Sub SetThumbnailView()
        btnViewLargeIcon.Checked = True
    End Sub

    ''' <summary>Lays the tool bar's buttons out in a row after a button's size changed.</summary>
    Private Sub ResetToolStripButton()
        Dim left As Integer = btnGoUp.Left
        For Each btn As Control In New Control() {btnGoUp, btnRefresh, btnExport, btnDelete, btnUpload, btnNewFolder}
            If Not btn.Visible Then Continue For
            btn.Left = left
            left = btn.Right + 4
        Next
    End Sub

#End Region

#Region "Jobs"

    ''' <summary>Makes a new folder in the folder shown ("New Folder", "New Folder (2)", ...) and lists it.</summary>
    Private Sub CreateFolder()
        Dim folderPath As String = GetCurrentFolder()
        If mDevice Is Nothing OrElse folderPath.Length = 0 Then Return
        Dim afc As IntPtr = GetAfcHandle()
        Dim baseName As String = Language.GetString("File_NewFolder")
        If String.IsNullOrEmpty(baseName) OrElse baseName.StartsWith("#") Then baseName = "New Folder"
        Dim newPath As String = CombineDevicePath(folderPath, baseName)
        Dim index As Integer = 2
        While mDevice.Exists(afc, newPath)
            newPath = CombineDevicePath(folderPath, String.Format("{0} ({1})", baseName, index))
            index += 1
        End While
        If mDevice.CreateDirectory(afc, newPath) Then
            Dim node As TreeNode = tvwLeft.SelectedNode
            Dim nodeType As TreeNodeType = If(TypeOf node Is tbTreeNode, CType(node, tbTreeNode).TreeNodeType, TreeNodeType.FileSystem)
            Dim child As New tbTreeNode(newPath, Path.GetFileName(newPath), nodeType)
            child.ImageKey = "Fold"
            child.SelectedImageKey = "Foldo"
            node.Nodes.Add(child)
            RefreshFile()
        Else
            Dim failed As New List(Of String)(New String() {newPath})
            ShowErrorMsg(Language.GetString("File_InfoCreateFolderFail"), failed)
        End If
    End Sub

    ''' <summary>Deletes the items selected (folders with what they hold) from the phone, after asking.</summary>
    Private Sub DeleteFile()
        Dim lvw As ListView = GetCurrentListView()
        If mDevice Is Nothing OrElse lvw Is Nothing OrElse lvw.SelectedItems.Count = 0 Then Return
        If tbMessageBox.Show(Me, Language.GetString("File_InfoDeleteConfirm"), Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return
        Dim afc As IntPtr = GetAfcHandle()
        Dim failed As New List(Of String)
        For Each item As ListViewItem In New List(Of ListViewItem)(lvw.SelectedItems.Cast(Of ListViewItem)())
            Dim ok As Boolean
            If mDevice.IsDirectory(afc, item.Name) Then
                ok = mDevice.DeleteDirectory(afc, item.Name, True)
                For Each gone As TreeNode In tvwLeft.Nodes.Find(item.Name, True)
                    gone.Remove()
                Next
            Else
                ok = mDevice.DeleteFile(afc, item.Name)
            End If
            If ok Then
                lvw.Items.Remove(item)
            Else
                failed.Add(item.Name)
            End If
        Next
        UpdateListViewItemCount(lvw.Items.Count)
        If failed.Count > 0 Then ShowErrorMsg(Language.GetString("File_InfoDeleteFail"), failed)
    End Sub

    ''' <summary>Asks for files of the computer and copies them into the folder shown, then lists it again.</summary>
    Private Sub UploadFile()
        Dim folderPath As String = GetCurrentFolder()
        If mDevice Is Nothing OrElse folderPath.Length = 0 Then Return
        Using dlg As New OpenFileDialog()
            dlg.Multiselect = True
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim job As New KeyValuePair(Of String, List(Of String))(folderPath, New List(Of String)(dlg.FileNames))
            Dim thd As New Thread(AddressOf UploadFileThread)
            thd.IsBackground = True
            thd.Start(job)
        End Using
    End Sub

    Private Sub UploadFileThread(ByVal state As Object)
        Dim job As KeyValuePair(Of String, List(Of String)) = CType(state, KeyValuePair(Of String, List(Of String)))
        Dim afc As IntPtr = GetAfcHandle()
        Dim failed As New List(Of String)
        mCancel = False
        mIsUpload = True
        mTranslateSize = 0
        mTotalSize = 0
        For Each localFile As String In job.Value
            mTotalSize += New FileInfo(localFile).Length
        Next
        UpdateTranslateStatus(False)
        For Each localFile As String In job.Value
            If mCancel Then Exit For
            If Not mDevice.CopyToPhone(afc, localFile, CombineDevicePath(job.Key, Path.GetFileName(localFile)), AddressOf DataTransferProgress) Then
                failed.Add(localFile)
            End If
        Next
        ShowProgress(String.Empty, mTotalSize, mTotalSize, ProgressAction.Completed)
        UpdateTranslateStatus(True)
        If IsActivized() Then Me.BeginInvoke(New MethodInvoker(AddressOf RefreshFile))
        If failed.Count > 0 AndAlso Not mCancel Then ShowErrorMsg(Language.GetString("File_InfoCopyToPhoneFail"), failed)
    End Sub

    ''' <summary>
    ''' Copies the phone's files (and folders) into the computer's folder, asking what to do with
    ''' a file already there when more than one is copied. strSaveAs names the file; else
    ''' listFileText names them (one each), else their own names. The copies written are in
    ''' mDownloadFiles. blnShowInfo tells when all went well; blnShowErrorMsg tells of failures.
    ''' </summary>
    Private Sub DownLoadToPC(ByVal strPCFolder As String, ByVal strFilesOnPhone As List(Of String), Optional ByVal strSaveAs As String = "", Optional ByVal blnShowInfo As Boolean = True, Optional ByVal blnShowErrorMsg As Boolean = True, Optional ByVal listFileText As List(Of String) = Nothing)
        Dim afc As IntPtr = GetAfcHandle()
        Dim failed As New List(Of String)
        mCancel = False
        mIsUpload = False
        mTranslateSize = 0
        mTotalSize = 0
        mDownloadFiles.Clear()
        For Each fileOnPhone As String In strFilesOnPhone
            Dim info As iPhoneFileInfo = Nothing
            If mDevice.IsDirectory(afc, fileOnPhone, info) Then
                mTotalSize += GetDirectorySizeOniPhone(fileOnPhone, afc)
            ElseIf info IsNot Nothing Then
                mTotalSize += info.st_size
            End If
        Next
        UpdateTranslateStatus(False)
        ShowProgress(String.Empty, 0, mTotalSize, ProgressAction.Prepair)

        Dim unPrompt As Boolean = False
        Dim operate As FileOperate = FileOperate.None
        For index As Integer = 0 To strFilesOnPhone.Count - 1
            If mCancel Then Exit For
            Dim fileOnPhone As String = strFilesOnPhone(index)
            Dim fileName As String = Path.GetFileName(fileOnPhone.TrimEnd("/"c))
            If strSaveAs.Length > 0 Then
                fileName = If(Path.GetExtension(strSaveAs).Length = 0, Path.GetFileName(strSaveAs) & Path.GetExtension(fileOnPhone), Path.GetFileName(strSaveAs))
            ElseIf listFileText IsNot Nothing AndAlso index < listFileText.Count Then
                fileName = If(Path.GetExtension(listFileText(index)).Length = 0, listFileText(index) & Path.GetExtension(fileOnPhone), listFileText(index))
            End If
            Dim fileOnPC As String = Path.Combine(strPCFolder, Common.ReplaceWinIllegalName(fileName))
            If (File.Exists(fileOnPC) OrElse Directory.Exists(fileOnPC)) AndAlso strFilesOnPhone.Count > 1 Then
                If Not unPrompt Then
                    If mMessageForm Is Nothing Then mMessageForm = New frmFileExist(mApplication)
                    mMessageForm.Path = fileOnPC
                    mMessageForm.ShowDialog()
                    unPrompt = mMessageForm.UnPrompt
                    operate = mMessageForm.Operate
                End If
                If operate = FileOperate.Cancel Then
                    mCancel = True
                    Exit For
                ElseIf operate = FileOperate.Skip Then
                    Continue For
                ElseIf operate = FileOperate.CopyNew Then
                    fileOnPC = CreateNewPathOnPC(fileOnPC)
                End If
            End If
            If DownloadEntry(afc, fileOnPhone, fileOnPC) Then
                mDownloadFiles.Add(fileOnPC)
            Else
                failed.Add(fileOnPhone)
            End If
        Next

        ShowProgress(String.Empty, mTotalSize, mTotalSize, ProgressAction.Completed)
        UpdateTranslateStatus(True)
        If blnShowInfo AndAlso Not mCancel AndAlso failed.Count = 0 Then
            SetBottomMessage(Language.GetString("File_InfoTransferComplete"))
        End If
        If failed.Count > 0 AndAlso blnShowErrorMsg AndAlso Not mCancel Then
            ShowErrorMsg(Language.GetString("File_InfoCopyToPcFail"), failed)
        End If
    End Sub

    ' Copies one file, or a folder with what it holds, from the phone to the computer.
    Private Function DownloadEntry(ByVal afc As IntPtr, ByVal fileOnPhone As String, ByVal fileOnPC As String) As Boolean
        If Not mDevice.IsDirectory(afc, fileOnPhone) Then
            Return mDevice.DownFromPhone(afc, fileOnPhone, fileOnPC, AddressOf DataTransferProgress)
        End If
        Directory.CreateDirectory(fileOnPC)
        Dim ok As Boolean = True
        For Each name As String In mDevice.GetFiles(afc, fileOnPhone, True)
            If mCancel Then Return False
            ok = DownloadEntry(afc, CombineDevicePath(fileOnPhone, name), Path.Combine(fileOnPC, Common.ReplaceWinIllegalName(name))) AndAlso ok
        Next
        Return ok
    End Function

#End Region

End Class

''' <summary>Paths of the file screens.</summary>
Public NotInheritable Class tbFileHelper

    Private Sub New()
    End Sub

    ''' <summary>The folder's path with the name added (one separator between them).</summary>
    Public Shared Function CombinePath(ByVal folderPath As String, ByVal name As String) As String
        Return Path.Combine(folderPath, name)
    End Function

End Class

End Namespace
