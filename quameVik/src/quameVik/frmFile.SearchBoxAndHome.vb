Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.SearchAndPathBoxes (search box, path box, helper app buttons) calls.</summary>
Partial Public Class frmFile

#Region "Search, favourites and the helper app (frmFile.SearchAndPathBoxes)"

    Private Delegate Sub LoadtbTuiHandler()
    Private Delegate Sub ShowSearchResultHandler(ByVal items As List(Of ListViewItem))

    ''' <summary>Whether a search's results are shown, and the text searched for.</summary>
    Private mIsDoSearch As Boolean
    Private mSearchText As String = String.Empty
    ''' <summary>Whether the program's helper app is on the phone, whether that is being checked, and the helper apps found.</summary>
    Private mIsTbTuiInstalled As Boolean
    Private mIsCheckTbTui As Boolean
    Private mAppList As New List(Of FileSharingPackageInfo)

    ''' <summary>Where an app's documents begin in its shared area.</summary>
    Private ReadOnly Property mDocumentRoot As String
        Get
            Return LocalDirectory.FileSharing_Document
        End Get
    End Property

    ''' <summary>The folder of the app's shared area the screen works in.</summary>
    Private ReadOnly Property mFileSharingPath As String
        Get
            If String.IsNullOrEmpty(mCurrentSelectPath) Then Return mDocumentRoot
            Return mCurrentSelectPath
        End Get
    End Property

    ''' <summary>The path typed in the path box.</summary>
    Private ReadOnly Property mFilePath As String
        Get
            Return txtFilePath.Text.Trim()
        End Get
    End Property

    ''' <summary>The top bar of the right side (the other-app button keeps to its right edge).</summary>
    Private ReadOnly Property tbPanel_RightWindowTopMenu As tbPanel
        Get
            Return pnlTop
        End Get
    End Property

    ''' <summary>A path that holds nothing but blanks.</summary>
    Private Shared Function IsEmptyPath(ByVal strPath As String) As Boolean
        Return String.IsNullOrEmpty(strPath) OrElse strPath.Trim().Length = 0
    End Function

    ''' <summary>Opens the folder of the path (the top folder for ""); a path that is no folder puts the shown folder back in the box.</summary>
    Private Sub SearchFolder(ByVal strPath As String)
        If mDevice Is Nothing Then Return
        If String.IsNullOrEmpty(strPath) Then strPath = "/"
        If mDevice.IsDirectory(GetAfcHandle(), strPath) Then
            ChangeFolderNode(strPath)
        Else
            txtFilePath.Text = GetCurrentFolder()
        End If
    End Sub

    ''' <summary>The path box's folder is a favourite now: it offers adding it no more.</summary>
    Private Sub SetFavoriteMode(ByVal blnFavorite As Boolean)
        txtFilePath.ShowAddToMyFavorite = Not blnFavorite
    End Sub

    ''' <summary>Adds the path to the phone's favourites.</summary>
    Private Sub AddToMyFavorite(ByVal strPath As String)
        If mDevice Is Nothing OrElse IsEmptyPath(strPath) Then Return
        If MusicDB.Instance().Insert_FavoritePath(mDevice.Identifier, mDevice.Jailbreaked, strPath) Then
            SetBottomMessage(String.Format(Language.GetString("File_AddToFavorite"), strPath))
        End If
    End Sub

    ''' <summary>
    ''' Looks for files and folders whose names hold the search text under the search's folder
    ''' (mSearchPath, through mSearchAfcHandle) on a worker thread and lists them.
    ''' </summary>
    Private Sub StartSearchFile()
        If mDevice Is Nothing OrElse String.IsNullOrEmpty(mSearchText) Then Return
        Dim root As String = If(String.IsNullOrEmpty(mSearchPath), "/", mSearchPath)
        Dim afc As IntPtr = If(mSearchAfcHandle = IntPtr.Zero, GetAfcHandle(), mSearchAfcHandle)
        Dim text As String = mSearchText
        SetBottomMessage(Language.GetString("File_Searching"))
        Dim thd As New System.Threading.Thread(Sub() SearchFileThread(afc, root, text))
        thd.IsBackground = True
        thd.Start()
    End Sub

    Private Sub SearchFileThread(ByVal afc As IntPtr, ByVal root As String, ByVal text As String)
        Dim found As New List(Of ListViewItem)
        Dim folders As New Queue(Of String)
        folders.Enqueue(root)
        While folders.Count > 0 AndAlso Not mCancel AndAlso mIsDoSearch
            Dim folderPath As String = folders.Dequeue()
            Dim names As String() = mDevice.GetFiles(afc, folderPath, True)
            If names Is Nothing Then Continue While
            For Each name As String In names
                Dim itemPath As String = CombineDevicePath(folderPath, name)
                Dim info As iPhoneFileInfo = mDevice.GetFileInfo(afc, itemPath)
                If info Is Nothing Then Continue For
                If info.isDirectory Then folders.Enqueue(itemPath)
                If name.IndexOf(text, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
                Dim item As New ListViewItem(name)
                item.Name = itemPath
                If info.isDirectory Then
                    item.Tag = ListViewItemType.Folder
                    item.ImageKey = "Fold"
                    item.SubItems.Add(String.Empty)
                Else
                    item.Tag = ListViewItemType.File
                    item.SubItems.Add(Utility.FormatFileSize(info.st_size)).Tag = info.st_size
                End If
                item.SubItems.Add(info.st_mtime.ToString("yyyy-MM-dd HH:mm"))
                found.Add(item)
            Next
        End While
        If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then
            Me.BeginInvoke(New ShowSearchResultHandler(AddressOf ShowSearchResult), found)
        End If
    End Sub

    Private Sub ShowSearchResult(ByVal items As List(Of ListViewItem))
        If Not mIsDoSearch Then Return
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing Then Return
        mSearchAfcHandle = If(mSearchAfcHandle = IntPtr.Zero, GetAfcHandle(), mSearchAfcHandle)
        RemoveAllListViewItems(lvw)
        AddListViewItem(lvw, items)
        UpdateSearchThumbnail(lvw)
        UpdateListViewItemCount(items.Count)
    End Sub

    ''' <summary>Ends the search: its box is emptied and the folder shown is listed again.</summary>
    Private Sub ClearSearch()
        mIsDoSearch = False
        txtSearchFile.Text = String.Empty
        RefreshFile()
    End Sub

    ''' <summary>Lists the node's page again (its folders and files).</summary>
    Private Sub LoadHomePage(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        If node Is Nothing Then Return
        mTreeNodeType = nodeType
        RefreshTreeNode(node, True, True)
    End Sub

    ''' <summary>Opens the app's shared area of the node again and lists it.</summary>
    Private Sub LoadFileSharingHomePage(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        If node Is Nothing Then Return
        If TypeOf node.Tag Is String Then
            miTunesFileSharingAfc = IntPtr.Zero
            LoadFileSharingNode(node.Name, CStr(node.Tag))
        End If
        LoadHomePage(nodeType, node)
    End Sub

    ''' <summary>A download of the helper app starts: the progress row shows and the screen waits.</summary>
    Private Sub InitDownloadState()
        Me.pnlShowProgress.Visible = True
        Me.tlpMain.RowStyles(2).Height = 30
        Me.pbarShowProgress.Visible = True
        Me.UpdateTranslateStatus(False)
    End Sub

#End Region

End Class

End Namespace
