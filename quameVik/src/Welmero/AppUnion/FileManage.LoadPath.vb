' Loads one directory of a connected device into the form's tree view and list view, and rebuilds
' the image lists used for file icons. LoadPathThread takes a ThreadPara and finds the tree node
' whose full path matches. It then picks an AFC handle and device path from the node type and the
' section in m_Node, and enumerates the entries. Child tree nodes, folder items and file items are
' gathered in separate lists and added at the end, with folders ahead of files. The image-list
' resets and SelectListViewItem re-enter themselves through Invoke when called off the form's
' thread.
Namespace Welmero.AppUnion
Partial Class FileManage
    Inherits Components.tbBaseGuiForm

    Dim m_CurrentDevice As Device.iPhoneDevice
    ''' <summary>
    ''' Maps a path to a thread; LoadPathThread removes a path's entry when a load of that path
    ''' finishes and the entry's thread name equals the load's ThreadName.
    ''' </summary>
    Dim m_DicResetImagelist As Dictionary(Of String, Threading.Thread)
    ''' <summary>
    ''' Checked only to decide whether list-view icons are loaded afterwards through BeginInvoke.
    ''' </summary>
    Dim mListViewType As View
    ''' <summary>
    ''' The section currently shown. It decides whether paths go through GetSharingPath, whether
    ''' Media uses the default AFC handle, and whether app icons are reloaded after an image-list
    ''' reset.
    ''' </summary>
    Dim m_Node As TreeNodeType
    Dim m_DocumentTypeSmall As ImageList
    Dim m_DocumentTypeLarge As ImageList
    Dim m_DocumentTypeSmallResource As ImageList
    Dim m_DocumentTypeLargeResource As ImageList
    Dim m_ViewType As View
    ''' <summary>
    ''' Key of the list item to select again after each load.
    ''' </summary>
    Dim m_SelectItemName As String
    ''' <summary>
    ''' Used with btnDocumentManage to pick which files are moved to the front of the list.
    ''' </summary>
    Dim m_FileType As FileType

    ''' <summary>
    ''' Rebuilds both document image lists from imlSmall and imlLarge. If called off the form's
    ''' thread, it calls itself again through Invoke, so the clearing and adding run on the thread
    ''' that owns the form.
    ''' </summary>
    Private Sub ResetDocumentTypeImageList()
        If Me.InvokeRequired Then
            Me.Invoke(New ResetImagelistHandler(AddressOf ResetDocumentTypeImageList))
        Else
            m_DocumentTypeSmall.Images.Clear()
            m_DocumentTypeLarge.Images.Clear()

            For Each strKey As String In imlSmall.Images.Keys
                m_DocumentTypeSmall.Images.Add(strKey, imlSmall.Images(strKey))
            Next

            For Each strKey As String In imlLarge.Images.Keys
                ' Large images are passed through GetThumbnail at imlLarge.ImageSize. This call
                ' passes one more True argument than the matching call in ResetResourceImageList.
                Dim img As Image = CoreFoundation.Utility.GetThumbnail(imlLarge.Images(strKey), imlLarge.ImageSize, False, True)
                m_DocumentTypeLarge.Images.Add(strKey, img)
            Next

            ' App icons are reloaded only in the iTunesFileSharing section, after the lists have
            ' been emptied and refilled above.
            If m_Node = TreeNodeType.iTunesFileSharing Then
                Me.LoadAppIcons()
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as ResetDocumentTypeImageList, but for the resource image lists and with no
    ''' app-icon reload.
    ''' </summary>
    Private Sub ResetResourceImageList()
        If Me.InvokeRequired Then
            Me.Invoke(New ResetImagelistHandler(AddressOf ResetResourceImageList))
        Else
            m_DocumentTypeSmallResource.Images.Clear()
            m_DocumentTypeLargeResource.Images.Clear()

            For Each strKey As String In imlSmall.Images.Keys
                m_DocumentTypeSmallResource.Images.Add(strKey, imlSmall.Images(strKey))
            Next

            For Each strKey As String In imlLarge.Images.Keys
                Dim img As Image = CoreFoundation.Utility.GetThumbnail(imlLarge.Images(strKey), imlLarge.ImageSize, False)
                m_DocumentTypeLargeResource.Images.Add(strKey, img)
            Next

            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Thread entry point. A paraArg that is not a ThreadPara makes CType throw, which the outer
    ''' Catch logs. Nothing, a disconnected device, no tree view, or no matching node ends the load
    ''' with nothing changed.
    ''' </summary>
    Private Sub LoadPathThread(ByVal paraArg As Object)
        Try
            Dim para As ThreadPara = CType(paraArg, ThreadPara)
            If para Is Nothing Then
                Return
            End If

            If String.IsNullOrEmpty(para.Path) Then
                para.Path = ""
            End If

            If Not m_CurrentDevice.IsConnected Then
                Return
            End If

            Dim tvw As TreeView = Me.GetCurrentTreeView()
            If tvw Is Nothing Then
                Return
            End If

            ' Find matches node keys at every depth, so several nodes can be returned. The loop
            ' below keeps the first one whose FullPath equals para.FullPath, compared
            ' case-sensitively.
            Dim nodes() As TreeNode = tvw.Nodes.Find(para.Path, True)
            If nodes.Length = 0 Then
                Return
            End If

            Dim nodeCurrent As TreeNode = Nothing
            For Each node As TreeNode In nodes
                If String.Compare(node.FullPath, para.FullPath, False) = 0 Then
                    nodeCurrent = node
                    Exit For
                End If
            Next

            If nodeCurrent Is Nothing Then
                Return
            End If

            ' Nodes without a TreeNodeType tag are treated as Other. A DocumentFileSharing node
            ' can be switched to iTunesFileSharing, which changes the AFC handle and the type
            ' given to new child nodes.
            Dim nodeType As TreeNodeType = TreeNodeType.Other
            If nodeCurrent.Tag IsNot Nothing AndAlso TypeOf nodeCurrent.Tag Is TreeNodeType Then
                nodeType = CType(nodeCurrent.Tag, TreeNodeType)
                If para.Path.StartsWith("") AndAlso nodeType = TreeNodeType.DocumentFileSharing Then
                    nodeType = TreeNodeType.iTunesFileSharing
                End If
            End If

            ' Tree layout stays suspended for the whole load. It is resumed after the inner Try,
            ' so an exception inside still reaches ResumeLayout.
            Me.GetCurrentTreeView().SuspendLayout()
            Try
                If para.LoadTreeNode Then
                    Me.ClearChildle(nodeCurrent)
                End If

                Dim lstNodes As New List(Of TreeNode)
                Dim lstFolders As New List(Of ListViewItem)
                Dim lstFiles As New List(Of ListViewItem)
                Dim afcHandle As IntPtr = Me.GetAfcHandle(nodeType)
                Dim strPath As String = para.Path

                ' The section in m_Node, not nodeType, decides this. Sharing sections turn
                ' para.Path into a device path, and Media replaces the handle chosen above with
                ' the device default.
                Select Case m_Node
                    Case TreeNodeType.iTunesFileSharing, TreeNodeType.DocumentFileSharing
                        strPath = Me.GetSharingPath(para.Path)
                    Case TreeNodeType.Media
                        afcHandle = m_CurrentDevice.DefaultAfcHandle
                End Select

                Dim lvw As ListView = Me.GetCurrentListView()
                Dim files() As String = m_CurrentDevice.GetFiles(afcHandle, strPath, True)

                For Each strName As String In files
                    ' Joins folder and entry name; for example "/Docs/" and "a.txt" give
                    ' "/Docs/a.txt", and TrimEnd keeps a path without the trailing slash from
                    ' gaining two.
                    Dim strFile As String = strPath.TrimEnd("/"c) & "/" & strName
                    Dim info As Device.iPhoneFileInfo = Nothing

                    ' IsDirectory also fills info. Child tree nodes are made only for directories,
                    ' and only when the tree is being reloaded.
                    If m_CurrentDevice.IsDirectory(afcHandle, strFile, info) AndAlso para.LoadTreeNode Then
                        lstNodes.Add(Me.CreateTreeNode(strFile, strName, nodeType))
                    End If

                    ' Entries whose info stays Nothing are left out of the list view.
                    If para.LoadListView AndAlso info IsNot Nothing Then
                        Dim blnLarge As Boolean = False
                        ' Items are large only when m_ViewType is Tile or LargeIcon and either the
                        ' list view or m_ViewType is LargeIcon. For example, m_ViewType Tile with
                        ' lvw.View Details gives False.
                        If m_ViewType <> View.Tile AndAlso m_ViewType <> View.LargeIcon Then
                            blnLarge = False
                        ElseIf lvw.View = View.LargeIcon OrElse m_ViewType = View.LargeIcon Then
                            blnLarge = True
                        End If

                        Dim item As ListViewItem = Me.GetFileContent(strFile, info, blnLarge, False, False, "")
                        If info.isDirectory Then
                            lstFolders.Add(item)
                        Else
                            ' In document-manage mode, files that match the current FileType's
                            ' endings are inserted at index 0 and skip the append. Matches
                            ' therefore come before all other files, in reverse order of
                            ' enumeration.
                            If btnDocumentManage.Checked Then
                                Select Case m_FileType
                                    Case FileType.Document
                                        If strFile.ToLower().EndsWith("") OrElse strFile.ToLower().EndsWith("") Then
                                            lstFiles.Insert(0, item)
                                            Continue For
                                        End If
                                    Case FileType.Video
                                        If strFile.ToLower().EndsWith("") OrElse strFile.ToLower().EndsWith("") Then
                                            lstFiles.Insert(0, item)
                                            Continue For
                                        End If
                                    Case FileType.Picture
                                        If strFile.ToLower().EndsWith("") Then
                                            lstFiles.Insert(0, item)
                                            Continue For
                                        End If
                                    Case FileType.Music
                                        If strFile.ToLower().EndsWith("") Then
                                            lstFiles.Insert(0, item)
                                            Continue For
                                        End If
                                    Case FileType.Ringtone
                                        If strFile.ToLower().EndsWith("") OrElse strFile.ToLower().EndsWith("") Then
                                            lstFiles.Insert(0, item)
                                            Continue For
                                        End If
                                End Select
                            End If
                            lstFiles.Add(item)
                        End If
                    End If

                    ' When navigating to a path, pending window messages are handled after every
                    ' entry.
                    If para.IsGoToPath Then
                        Application.DoEvents()
                    End If
                Next

                Dim strRecordPath As String = ""
                ' Extra pass for Voice in document-manage mode. Non-directory entries under
                ' strRecordPath are appended as file items, sized only by lvw.View.
                If btnDocumentManage.Checked AndAlso m_FileType = FileType.Voice AndAlso strPath = "" AndAlso m_CurrentDevice.Exists(afcHandle, strRecordPath) Then
                    For Each strName As String In m_CurrentDevice.GetFiles(afcHandle, strRecordPath, True)
                        Dim strFile As String = strRecordPath.TrimEnd("/"c) & "/" & strName
                        Dim infoRecord As Device.iPhoneFileInfo = Nothing
                        If Not m_CurrentDevice.IsDirectory(afcHandle, strFile, infoRecord) Then
                            Dim itemRecord As ListViewItem = Me.GetFileContent(strFile, infoRecord, lvw.View = View.LargeIcon, False, False, "")
                            lstFiles.Add(itemRecord)
                        End If
                    Next
                End If

                ' Selection is cleared and columns are rebuilt before items are added, folders
                ' first, and the total counts folders plus files.
                If para.LoadListView Then
                    lvw.SuspendLayout()
                    Me.clearSelectedItems(lvw)
                    Me.InitListViewColumns()
                    Me.AddListViewItem(lvw, lstFolders)
                    Me.AddListViewItem(lvw, lstFiles)
                    lvw.ResumeLayout()
                    Me.CountInfo(Me.lblTotalCount, lstFolders.Count + lstFiles.Count, True)
                End If

                Me.ShowStatusText("")
                Me.UpdateButtonStatus()

                If para.LoadTreeNode Then
                    Me.AddTreeNodeList(nodeCurrent, lstNodes)
                End If

                ' Icons are loaded later through BeginInvoke, and only for loads asking for detail
                ' while mListViewType is LargeIcon.
                If para.LoadDetail AndAlso mListViewType = View.LargeIcon Then
                    Me.BeginInvoke(New dlShowDelegate(AddressOf LoadListViewIcon), New Object() {lvw})
                End If

                Me.SelectTreeNode(para, nodeCurrent)

                ' The entry is removed only if its thread carries this load's name, so an entry
                ' for the same path under a different thread name stays.
                If m_DicResetImagelist.ContainsKey(para.Path) Then
                    Dim thd As Threading.Thread = m_DicResetImagelist(para.Path)
                    If thd.Name = para.ThreadName Then
                        m_DicResetImagelist.Remove(para.Path)
                    End If
                End If

                Me.SelectListViewItem()

                lstNodes.Clear()
                lstFiles.Clear()
                lstFolders.Clear()
                lstNodes = Nothing
                lstFiles = Nothing
                lstFolders = Nothing

            Catch ex As Exception
                ' The inner failure is logged, and list-view layout is resumed. Any error from
                ' that resume is ignored, so the tree view's ResumeLayout below still runs.
                CoreFoundation.Common.Log("" & ex.ToString())
                Try
                    Me.ResumeListViewLayout()
                Catch ex2 As Exception
                End Try
            End Try
            Me.GetCurrentTreeView().ResumeLayout()

        Catch ex As Exception
            ' Errors are logged and not rethrown; a failed load may leave the views partly updated.
            CoreFoundation.Common.Log("" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item keyed by m_SelectItemName and scrolls to it, running on the form's thread
    ''' through Invoke. It returns at once if no item has that key.
    ''' </summary>
    Private Sub SelectListViewItem()
        If Me.InvokeRequired Then
            Me.Invoke(New SelectItemHandler(AddressOf SelectListViewItem))
        Else
            If Not Me.GetCurrentListView().Items.ContainsKey(m_SelectItemName) Then
                Return
            End If

            For Each item As ListViewItem In Me.GetCurrentListView().Items
                If item.Name = m_SelectItemName Then
                    item.Selected = True
                    item.EnsureVisible()
                    Return
                End If
                ' Only items ahead of the match are deselected; the loop returns at the match, so
                ' later items keep their state.
                item.Selected = False
            Next
        End If
    End Sub

End Class
End Namespace
