' Loads the contents of one device folder on a worker thread and shows them in the form's folder
' tree and file list, and builds the fixed set of starting entries for the file list. ThreadLoad
' resolves the requested tree node, reads the folder listing from the device, and sorts each entry
' into tree nodes, folder items or file items. It then hands the finished lists to the UI thread
' with Invoke or BeginInvoke. It finishes by clearing its own entry in mLoadThreads and calling
' SelectLocatedItem, which selects the item whose name equals mLocatePath. ShowPredefinedNode
' fills the same list view with fixed starting entries, which differ between jailbroken and other
' devices.
Option Strict On
Option Explicit On
Option Compare Binary

Imports Welmero.Device
Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports System.Threading
Imports System.Linq
Imports System.Text
Imports System.IO
Imports quameVik.Core
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports quameVik.Properties


Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region " Field "
    ''' <summary>
    ''' Item name that SelectLocatedItem selects and scrolls to once a load finishes; it is matched
    ''' against ListViewItem.Name, so it must hold the full device path used as the item key.
    ''' </summary>
    Private mLocatePath As String
    ''' <summary>
    ''' In Document forms, decides which file names ThreadLoad pins to the top of the file list, and
    ''' whether the iTunes backup media files are appended.
    ''' </summary>
    Private mSelectedSharingType As FileSharingType
    ''' <summary>
    ''' Display labels for the folder entries built by ShowPredefinedNode; mJailbreakTitle is used
    ''' in both the jailbroken and non-jailbroken branches.
    ''' </summary>
    Private mInstallousTitle As String
    Private mCydiaTitle As String
    Private mJailbreakTitle As String
    Private mMediaTitle As String
    Private mUserFolderTitle As String
    ''' <summary>
    ''' When True, jailbroken devices also get a user folder entry in ShowPredefinedNode.
    ''' </summary>
    Private mShowUserFolder As Boolean

#End Region


    ''' <summary>
    ''' Worker-thread entry point; c must be a ThreadPara. Every exception ends in the outer catch
    ''' and is written to the error log rather than raised.
    ''' </summary>
    Private Sub ThreadLoad(ByVal c As Object)
        Try
            Dim para = DirectCast(c, ThreadPara)
            If para Is Nothing Then
                Return
            End If
            If String.IsNullOrEmpty(para.Path) Then
                Halt(para, Language.GetString(LanguageKey.UnknowError))
            End If
            If Not mDevice.IsConnected Then
                Return
            End If
            If tvwLeft Is Nothing Then Return
            ' Find with True searches the whole tree, and several nodes can share the same key, so
            ' the match is narrowed below by comparing FullPath.
            Dim arrayNode = tvwLeft.Nodes.Find(para.Path, True)
            If arrayNode.Length = 0 Then
                Return
            End If
            Dim selectedNode As TreeNode = Nothing
            For Each node As TreeNode In arrayNode
                If node.FullPath = para.FullPath Then
                    selectedNode = node
                    Exit For
                End If
            Next
            If selectedNode Is Nothing Then
                Return
            End If
            ' Nodes with no TreeNodeType tag count as Other; a Document node at the file-sharing
            ' path is treated as FileSharing so GetDomainString picks that domain.
            Dim nodeType = TreeNodeType.Other
            If selectedNode.Tag IsNot Nothing AndAlso TypeOf selectedNode.Tag Is TreeNodeType Then
                nodeType = CType(selectedNode.Tag, TreeNodeType)
                If para.Path = FileSharingString AndAlso nodeType = TreeNodeType.Document Then
                    nodeType = TreeNodeType.FileSharing
                End If
            End If

            ' Paired with ReLayout(tvwLeft) after the inner Try, which runs on both success and
            ' failure.
            ShowProcessPictureHelp(tvwLeft)
            Try
                If para.LoadTreeNode Then
                    ' The node's children are torn down before the listing is read, so the tree
                    ' nodes added later replace the old children instead of being added twice.
                    DestructFileNode(selectedNode)
                End If
                Dim parentNodeList As New List(Of TreeNode)
                Dim parentListViewItemList As New List(Of ListViewItem)
                Dim fileList As New List(Of ListViewItem)
                Dim domain = GetDomainString(nodeType)
                Dim targetPath = para.Path
                ' This switches on the form's mTreeNodeType field, not the local nodeType, so the
                ' domain override and path mapping depend on which view the form is in.
                Select Case mTreeNodeType
                    Case TreeNodeType.MobileInstall
                        domain = mDevice.InternalDirectoryDomainString
                    Case TreeNodeType.Document
                    Case TreeNodeType.ICloud
                    Case TreeNodeType.ICloudBackup, TreeNodeType.ICloudDocument
                        targetPath = GetTargetFolder(para.Path)
                End Select
                Select Case mTreeNodeType
                    Case TreeNodeType.Music, TreeNodeType.Application, TreeNodeType.Video,
                         TreeNodeType.ICloudBackup, TreeNodeType.ICloudDocument, TreeNodeType.Photo
                        SwitchView(mListView, mAppListViewMode)
                    Case Else
                        SwitchView(mListView, mListViewMode)
                End Select
                ' Each returned entry is a bare name. It is joined to targetPath after trimming
                ' trailing slashes, so "/Documents/" and "a.txt" give "/Documents/a.txt".
                Dim subItems = DirectCast(mDevice, iPhoneDevice).GetFileList(domain, targetPath, True)
                For Each item In subItems
                    Dim OldFullName = targetPath.TrimEnd("/"c) & "/" & item
                    Dim info As iPhoneFileInfo = Nothing
                    ' Tree nodes are built only for directories. Directory or not, an entry whose
                    ' info is still Nothing after this call gets no list item.
                    If mDevice.IsDirectory(domain, OldFullName, info) Then
                        If para.LoadTreeNode Then
                            parentNodeList.Add(CType(CreateTreeNode(OldFullName, item, nodeType), TreeNode))
                        End If
                    End If
                    If para.LoadDetail Then
                        If info IsNot Nothing Then
                            Dim itemX = CreateListviewItem(OldFullName, info, mListView.View = View.LargeIcon, False, False, "")
                            If IsFolder(info) Then
                                parentListViewItemList.Add(itemX)
                            Else
                                ' In Document forms, files matching the selected sharing type go
                                ' in at index 0. Each later match lands in front of earlier ones,
                                ' so matches appear in reverse listing order above all other
                                ' files. Continue For also skips the thumbnail count step below
                                ' for that entry.
                                If mFormType = FileFormType.Document Then
                                    Select Case mSelectedSharingType
                                        Case FileSharingType.Documentation
                                            ' Path.GetExtension keeps the case of the name, so
                                            ' with binary comparison ".PLIST" does not match here.
                                            If Path.GetExtension(OldFullName) = ".plist" OrElse OldFullName.ToLower = "com.apple.itunes.plist" Then
                                                fileList.Insert(0, itemX)
                                                Continue For
                                            End If

                                        Case FileSharingType.Wallpaper
                                            If OldFullName.ToLower.EndsWith("com.apple.itunes.plist") Then
                                                fileList.Insert(0, itemX)
                                                Continue For
                                            End If

                                        Case FileSharingType.AppleBook
                                            If Path.GetExtension(OldFullName) = ".ibooks" Then
                                                fileList.Insert(0, itemX)
                                                Continue For
                                            End If

                                        Case FileSharingType.AudioBook
                                            If DirectCast(Path.GetExtension(OldFullName), String).EndsWith(".epub") OrElse DirectCast(Path.GetExtension(OldFullName), String).EndsWith(".pdf") Then
                                                fileList.Insert(0, itemX)
                                                Continue For
                                            End If

                                        Case FileSharingType.Systemfile
                                            If Path.GetFileName(OldFullName).ToLower = "info.plist" OrElse OldFullName.ToLower.EndsWith("browserstate.db") Then
                                                fileList.Insert(0, itemX)
                                                Continue For
                                            End If
                                    End Select

                                End If
                                fileList.Add(itemX)

                            End If
                        End If
                    End If
                    If IsEmulator(para) Then
                        ThumbnailCountInPage += 1
                    End If
                Next

                ' In the universal sharing view of the document folder, the files directly inside
                ' the iTunes backup media folder are appended after the normal files. Its
                ' subfolders are skipped.
                If mFormType = FileFormType.Document AndAlso
                 mSelectedSharingType = FileSharingType.Univermsal AndAlso targetPath = LocalDirectory.FileSharing_Document AndAlso
                  mDevice.Exists(domain, iPhoneDevice.iTunesBackup_Media) Then
                    Dim subItems1 = DirectCast(mDevice, iPhoneDevice).GetFileList(domain, iPhoneDevice.iTunesBackup_Media, True)
                    For Each item1 In subItems1
                        Dim OldFullName = iPhoneDevice.iTunesBackup_Media.TrimEnd("/"c) & "/" & item1
                        Dim info As iPhoneFileInfo = Nothing
                        If Not mDevice.IsDirectory(domain, OldFullName, info) Then
                            Dim itemX = CreateListviewItem(OldFullName, info, mListView.View = View.LargeIcon, False, False, "")
                            fileList.Add(itemX)
                        End If
                    Next
                End If
                ' Invoke blocks until the UI thread has rebuilt the list, folders first and then
                ' files, so FileItemCount is set only after the items are shown.
                If IsPage(para) Then
                    Invoke(New Action(Sub()
                                          mListView.SuspendLayout()
                                          mListView.Items.Clear()
                                          AddListViewItem(mListView, parentListViewItemList)
                                          AddListViewItem(mListView, fileList)
                                          mListView.ResumeLayout()
                                      End Sub))
                    FileItemCount = parentListViewItemList.Count + fileList.Count
                End If
                UpdateShowButtonStatus("")
                SelectFirstItem()
                If para.LoadTreeNode Then
                    AddTreeNodeList(selectedNode, parentNodeList)
                End If
                If para.LoadDetail Then
                    If mListView.View = View.LargeIcon Then
                        ' Thumbnails are queued with BeginInvoke and load after this method goes
                        ' on, and only when the list shows large icons.
                        BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailOther),
                             New Object() {mListView})
                    End If
                End If


                DoActionAfterAllTaskDone(Me, para, selectedNode)
                ' The entry is removed only if the stored thread has this load's thread name, so a
                ' newer load registered for the same path keeps its entry.
                If mLoadThreads.ContainsKey(para.Path) Then
                    Dim thread = mLoadThreads(para.Path)
                    If thread.Name = para.ThreadName Then
                        mLoadThreads.Remove(para.Path)
                    End If
                End If
                SelectLocatedItem()
            Catch ex As Exception
                ' On failure the path is corrected except in the favorites and search views.
                ' Errors from that correction are swallowed so LoadingFileFaild still runs.
                If mTreeNodeType <> TreeNodeType.MyFavorite AndAlso mTreeNodeType <> TreeNodeType.FileSearch Then
                    Try
                        ModifyPathOnError()
                    Catch
                    End Try
                End If
                LoadingFileFaild()
            End Try
            ReLayout(tvwLeft)
        Catch ex As Exception
            WriteErrorLog("ThreadLoad" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the empty-folder panel when a zero or negative item count arrives for an e-book, video
    ''' or document form. In every other case, including when the panel is already visible, it sends
    ''' the panel to the back.
    ''' </summary>
    Private Sub LoadFileItem(ByVal itemCount As Integer)
        Dim showEmpty As Boolean = False
        If InvokeRequired Then
            ' Called from a worker thread, it re-posts itself to the UI thread asynchronously and
            ' returns at once.
            BeginInvoke(New LoadFileItemHandler(AddressOf LoadFileItem), New Object() {itemCount})
            Return
        End If
        If mFormType = FileFormType.EBook OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.Document Then
            If itemCount <= 0 Then
                If pnlFileEmpty.Visible = False Then
                    showEmpty = True
                End If
            End If
        End If
        If showEmpty Then
            ShowKindlyReminder(pnlFileEmpty)
        Else
            pnlFileEmpty.SendToBack()
        End If
    End Sub

    Private Sub SelectLocatedItem()
        If InvokeRequired Then
            ' Invoke is synchronous, so ThreadLoad waits for the selection to finish before its
            ' thread ends.
            Invoke(New UiCallback(AddressOf SelectLocatedItem))
        Else
            ' ContainsKey tests item names, so an mLocatePath with no matching item leaves the
            ' current selection untouched.
            If Not GetCurrentListView().Items.ContainsKey(mLocatePath) Then
                Return
            End If
            With GetCurrentListView()
                ' Items before the match are deselected. The loop stops at the match, so items
                ' after it keep whatever selection they had.
                For Each item As ListViewItem In .Items
                    If item.Name = mLocatePath Then
                        item.Selected = True
                        item.EnsureVisible()
                        Exit For
                    End If
                    item.Selected = False
                Next
            End With

        End If
    End Sub

    ''' <summary>
    ''' Fills mListView with the fixed starting entries, with the device root always last. A
    ''' non-jailbroken device gets three or four entries. A jailbroken device gets five to nine,
    ''' depending on the computer entry, the user folder setting and whether the Installous and
    ''' Cydia folders exist.
    ''' </summary>
    Private Sub ShowPredefinedNode()
        Dim index As Integer
        Dim Item As ListViewItem
        Dim listItem As List(Of ListViewItem)

        Item = Nothing
        listItem = New List(Of ListViewItem)
        index = 4

        ' The computer entry appears only when the file-sharing tree node already has a child
        ' titled with the current device name.
        If tvwLeft.Nodes(FileSharingString) IsNot Nothing AndAlso
        tvwLeft.Nodes(FileSharingString).Nodes(CurrentDeviceTitle) IsNot Nothing Then
            Item = CreateListviewItem(
                Language.GetString(LanguageKey.DeviceMain),
                ImageName.Computer,
                New String() {"", Language.GetString(LanguageKey.ComputerDetail), "", "", ""},
                MyComputerString)
            listItem.Add(Item)
        End If

        Item = CreateListviewItem(
            Language.GetString(LanguageKey.SystemRoot),
            ImageName.Folder,
            New String() {"", Language.GetString(LanguageKey.SystemRootDetail), "", "", ""},
            SystemRootString)
        listItem.Add(Item)

        ' The same label mJailbreakTitle points at FileAssociatedApp here, but at the iTunes backup
        ' media folder on jailbroken devices.
        If Not mDevice.Jailbreaked Then
            Item = CreateListviewItem(mJailbreakTitle,
                ImageName.Folder,
                New String() {"", Language.GetString(LanguageKey.Jailbreak), "", "", ""},
                FileAssociatedApp)
            listItem.Add(Item)
        Else
            index = 4

            If mShowUserFolder Then
                Item = CreateListviewItem(
                    mUserFolderTitle,
                    ImageName.Folder,
                    New String() {"", Language.GetString(LanguageKey.UserFolder), "", "", ""},
                    UserFolderString)
                listItem.Add(Item)
            End If

            ' These checks query the device for each folder, so only folders present on the device
            ' get an entry.
            If mDevice.Exists(mDevice.iPath.InstallousFolder) Then
                Item = CreateListviewItem(
                    mInstallousTitle,
                    ImageName.Folder,
                    New String() {"", Language.GetString(LanguageKey.InstalousFolder), "", "", ""},
                    mDevice.iPath.InstallousFolder)
                listItem.Add(Item)
                index += 1
            End If

            If mDevice.Exists(mDevice.iPath.CydiaInstallFolder) Then
                Item = CreateListviewItem(
                    mCydiaTitle,
                    ImageName.Folder,
                    New String() {"", Language.GetString(LanguageKey.CydiaDownloadFolder), "", "", ""},
                    mDevice.iPath.CydiaInstallFolder)
                listItem.Add(Item)
                index += 1
            End If

            Item = CreateListviewItem(mJailbreakTitle,
                ImageName.Folder,
                New String() {"", Language.GetString(LanguageKey.Jailbreak), "", "", ""},
                mDevice.iPath.iTunesBkMediaFolder)
            listItem.Add(Item)

            Item = CreateListviewItem(
                mMediaTitle,
                ImageName.Folder,
                New String() {"", Language.GetString(LanguageKey.MediaFolder), "", "", ""},
                mDevice.iPath.MediaFolder)
            listItem.Add(Item)

            Item = CreateListviewItem(
                PhotoFolderString,
                ImageName.Folder,
                New String() {"", Language.GetString(LanguageKey.PhotoFolder), "", "", ""},
                mDevice.iPath.PhotoFolder)
            listItem.Add(Item)
        End If

        Item = CreateListviewItem(
            CurrentDeviceTitle,
            ImageName.Device,
            New String() {"", Language.GetString(LanguageKey.DeviceDetail), "", "", ""},
            DeviceRootString)
        listItem.Add(Item)

        ' The count passed to UpdateListViewItemCount is the number of entries actually built,
        ' whatever index held before.
        index = listItem.Count
        mListView.Items.Clear()
        AddItemToListView(mListView, listItem, False)
        UpdateShowButtonStatus("")
        UpdateButtonStatus()

        UpdateListViewItemCount(index)
        ' Thumbnails follow the mListViewMode view setting rather than the view the list currently
        ' shows.
        If mListViewMode = View.LargeIcon Then
            BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailOther),
                        New Object() {mListView})

        End If
    End Sub
End Class
End Namespace
