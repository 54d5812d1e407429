' Refreshes the icons of a file list view on a device browser form, loads image thumbnails into
' it, and builds, reads and opens tree nodes. SwitchThumbnail and both icon loaders re-invoke
' themselves on the UI thread, then walk the list items and set each ImageKey either to a cached
' thumbnail stored under the item's name or to a generic icon key. The loaders share the list
' view's ResponseIndex counter: each call increments it and returns once a newer call has raised
' it again, so only the latest pass keeps working. A thumbnail is made by copying the file from
' the device into LocalPath, decoding it, shrinking it to the large image list size and adding it
' under the item name. ShowNodeFiles uses the nodeType field to set currentDirectory, the path
' label and the path history.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class FileManage
        Inherits tbBaseGuiForm
        ''' <summary>
        ''' List whose View picks the icon rule for device and favorite nodes in SwitchThumbnail.
        ''' </summary>
        Dim lvFile As tbListView
        ''' <summary>
        ''' View mode tested by the non-device branch of SwitchThumbnail, in place of the list's own
        ''' View.
        ''' </summary>
        Dim viewType As View
        ''' <summary>
        ''' Kind of the current tree node; it selects the icon rules in SwitchThumbnail and the
        ''' label text in ShowNodeFiles.
        ''' </summary>
        Dim nodeType As TreeNodeType
        Dim currentDirectory As String
        ''' <summary>
        ''' Local folder prefix that is joined straight to a file name with no separator added, so
        ''' it has to end with one.
        ''' </summary>
        Dim LocalPath As String
        Dim currentDirectoryName As String

        ''' <summary>
        ''' Re-keys every item's icon after a view change, without downloading anything; the list is
        ''' passed as Object so the method fits dlShowDelegate.
        ''' </summary>
        Public Sub SwitchThumbnail(ByVal objListView As Object)
            If Me.InvokeRequired Then
                Me.Invoke(New dlShowDelegate(AddressOf SwitchThumbnail), objListView)
            Else
                Dim qlistView As tbListView = objListView
                ' Layout is suspended so that many ImageKey changes cause one relayout at
                ' ResumeLayout.
                qlistView.SuspendLayout()
                Select Case nodeType
                    Case TreeNodeType.Device, TreeNodeType.MyFavorite
                        For Each qitem As ListViewItem In qlistView.Items
                            If lvFile.View = View.LargeIcon Then
                                ' The suffix check stops a key from growing on repeated calls:
                                ' "folder" becomes "folder.ico" once, and a second call leaves it
                                ' as it is.
                                If qitem.ImageKey.EndsWith(".ico") Then
                                    Continue For
                                Else
                                    qitem.ImageKey = qitem.ImageKey & ".ico"
                                End If
                            Else
                                If qitem.ImageKey.EndsWith("") Then
                                    ' Outside large icon view the 48-pixel suffix is removed, so
                                    ' "doc-48.png" turns back into "doc".
                                    qitem.ImageKey = qitem.ImageKey.Replace("-48.png", "")
                                End If
                            End If

                        Next
                    Case Else
                        For Each qitem As ListViewItem In qlistView.Items
                            ' A thumbnail cached under the item's name takes priority in large
                            ' icon view.
                            If viewType = View.LargeIcon AndAlso qlistView.LargeImageList.Images.ContainsKey(qitem.Name) Then
                                qitem.ImageKey = qitem.Name
                            ElseIf nodeType = TreeNodeType.iTunesFileSharing AndAlso viewType = View.Details AndAlso qlistView.SmallImageList.Images.ContainsKey(qitem.Name) Then
                                qitem.ImageKey = qitem.Name
                            Else
                                ' Otherwise a generic key is asked for, with the size taken from
                                ' the view and the third argument true only when the item's Tag is
                                ' File.
                                qitem.ImageKey = GetItemIconKey(qitem.Name, viewType = View.LargeIcon, IIf(qitem.Tag = ListViewItemType.File, True, False))
                            End If
                        Next
                End Select
                qlistView.ResumeLayout()
            End If
        End Sub

        Private Sub LoadListViewIcon(ByVal e As Object)
            If Me.InvokeRequired Then
                Me.Invoke(New dlShowDelegate(AddressOf LoadListViewIcon), e)
            Else
                Try
                    Dim qlistView As tbListView = e
                    ' Setting ScrollBar makes the first item reached restart the pass from the
                    ' first visible item, and clearing imgError there forces one more full pass
                    ' afterwards.
                    qlistView.ScrollBar = True
                    ' Each call claims a new generation number, and older calls still running
                    ' notice the change and stop.
                    qlistView.ResponseIndex = qlistView.ResponseIndex + 1
                    Dim nLocalIndex As Int32 = qlistView.ResponseIndex
                    Dim scrollbar As Boolean = False
                    Dim imgError As Boolean = True
                    ' The device handle is fetched once and reused for every download in this
                    ' pass.
                    Dim lhandle As IntPtr = GetCurrentAfcHandle()
                    While True
                        For Each qitem As ListViewItem In qlistView.Items
                            ' A newer call has taken over, so this pass ends without touching
                            ' further items.
                            If nLocalIndex <> qlistView.ResponseIndex Then
                                Return
                            Else
                                Dim selecteditem As ListViewItem = qitem
                                If qlistView.ScrollBar Then
                                    qlistView.ScrollBar = False
                                    scrollbar = True
                                    imgError = False
                                    Continue While
                                ElseIf scrollbar Then
                                    ' While ScrollBar restarts are pending, items outside the
                                    ' client rectangle are skipped until the first one in view is
                                    ' reached.
                                    If Not qlistView.ClientRectangle.IntersectsWith(selecteditem.Bounds) Then
                                        Continue For
                                    Else
                                        scrollbar = False
                                    End If
                                End If
                                ' In large icon view an existing thumbnail only needs its key
                                ' reapplied, which avoids downloading again.
                                If qlistView.View = View.LargeIcon AndAlso qlistView.LargeImageList.Images.ContainsKey(selecteditem.Name) Then
                                    If (selecteditem.Name = selecteditem.ImageKey) Then
                                        Continue For
                                    End If
                                    selecteditem.ImageKey = selecteditem.Name
                                    Continue For
                                End If
                                If IsImageFile(selecteditem.Name) Then
                                    Dim FilePath As String = selecteditem.Name
                                    ' The local copy keeps only the file name part, so two device
                                    ' files with the same name in different folders share one
                                    ' local file.
                                    Dim strLocalFile As String = LocalPath & Path.GetFileName(RemoveDevicePrefix(FilePath))
                                    Dim bitmap As Image = Nothing
                                    If iPhone.DownFromPhone(lhandle, FilePath, strLocalFile) Then
                                        bitmap = Nothing
                                        ' PNG files go through the dedicated iPhonePNG decoder,
                                        ' and any other format uses the generic loader.
                                        If strLocalFile.ToUpper.EndsWith(".PNG") Then
                                            bitmap = iPhonePNG.ImageFromFile(strLocalFile)
                                        Else
                                            bitmap = Welmero.CoreFoundation.Common.ImageFromFile(strLocalFile)
                                        End If
                                        If bitmap IsNot Nothing Then
                                            Dim thum As Size = qlistView.LargeImageList.ImageSize
                                            ' The thumbnail is sized to the large image list,
                                            ' because that is the only list it is added to.
                                            Dim thumbnail As Image = Welmero.CoreFoundation.Utility.GetThumbnail(bitmap, thum, False, False)
                                            ' When the list is in Details view, the new images are
                                            ' released and the whole pass ends.
                                            If qlistView.View = View.Details Then
                                                thumbnail.Dispose()
                                                bitmap.Dispose()
                                                Return
                                            End If
                                            ' Storing the thumbnail under the item name is what
                                            ' lets later ContainsKey checks here and in
                                            ' SwitchThumbnail find it.
                                            qlistView.LargeImageList.Images.Add(selecteditem.Name, thumbnail)
                                            selecteditem.ImageKey = selecteditem.Name
                                            bitmap.Dispose()
                                            bitmap = Nothing
                                        End If
                                    End If
                                End If
                                ' This runs on the UI thread, so DoEvents lets scrolling and new
                                ' calls be handled between items, and those can change
                                ' ResponseIndex or ScrollBar while the loop runs.
                                Application.DoEvents()
                            End If
                        Next
                        ' imgError is still true only after a pass with no restart, and then the
                        ' loop ends; otherwise it is reset and the list is walked again.
                        If imgError Then
                            Exit While
                        End If
                        imgError = True
                    End While
                Catch ex As Exception
                    ' Any exception ends the pass and is only logged, so remaining items keep
                    ' their current icons.
                    Welmero.CoreFoundation.Common.Log("" & ex.ToString)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Uses the same generation and restart scheme as LoadListViewIcon, but downloads without a
        ''' device handle, keeps the full item name for the local file and checks the large image
        ''' list in every view.
        ''' </summary>
        Private Sub LoadListViewIconAbandon(ByVal e As Object)
            If Me.InvokeRequired Then
                Me.Invoke(New dlShowDelegate(AddressOf LoadListViewIconAbandon), e)
            Else
                Try
                    Dim qlistView As tbListView = e
                    qlistView.ScrollBar = True
                    qlistView.ResponseIndex = qlistView.ResponseIndex + 1
                    Dim nLocalIndex As Int32 = qlistView.ResponseIndex
                    Dim scrollbar As Boolean = False
                    Dim imgError As Boolean = True
                    While True
                        For Each qitem As ListViewItem In qlistView.Items
                            If nLocalIndex <> qlistView.ResponseIndex Then
                                Return
                            Else
                                If qlistView.ScrollBar Then
                                    qlistView.ScrollBar = False
                                    scrollbar = True
                                    imgError = False
                                    Continue While
                                ElseIf scrollbar Then
                                    If Not qlistView.ClientRectangle.IntersectsWith(qitem.Bounds) Then
                                        Continue For
                                    Else
                                        scrollbar = False
                                    End If

                                End If

                                ' An item whose thumbnail is already cached gets its key reapplied
                                ' only if it differs, then the next item is taken.
                                If qlistView.LargeImageList.Images.ContainsKey(qitem.Name) Then
                                    If qitem.ImageKey <> qitem.Name Then
                                        qitem.ImageKey = qitem.Name
                                    End If
                                    Continue For
                                End If
                                If IsImageFile(qitem.Name) Then
                                    Dim FilePath As String = qitem.Name
                                    Dim strLocalFile As String = LocalPath & Path.GetFileName(FilePath)
                                    Dim bitmap As Image = Nothing
                                    If iPhone.DownFromPhone(FilePath, strLocalFile) Then
                                    bitmap = Nothing
                                    If strLocalFile.ToUpper.EndsWith(".PNG") Then
                                        bitmap = iPhonePNG.ImageFromFile(strLocalFile)
                                    Else
                                        bitmap = Welmero.CoreFoundation.Common.ImageFromFile(strLocalFile)
                                    End If
                                    If bitmap IsNot Nothing Then
                                        Dim thum As Size = qlistView.LargeImageList.ImageSize
                                        Dim thumbnail As Image = Welmero.CoreFoundation.Utility.GetThumbnail(bitmap, thum, False, False)
                                        ' The source bitmap is released right after scaling,
                                        ' before the view check, so only the thumbnail remains.
                                        bitmap.Dispose()
                                        If qlistView.View = View.Details Then
                                            Return
                                        End If
                                        qlistView.LargeImageList.Images.Add(qitem.Name, thumbnail)
                                        qitem.ImageKey = qitem.Name
                                        thumbnail = Nothing
                                    End If
                                    End If
                                End If
                                Application.DoEvents()
                            End If
                        Next
                        If imgError Then
                            Exit While
                        End If
                        imgError = True
                    End While

                Catch ex As Exception
                    Welmero.CoreFoundation.Common.Log("" & ex.ToString)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Reads the node kind from Tag and returns Other for a null node or for a Tag that is not
        ''' a TreeNodeType.
        ''' </summary>
        Private Function GetNodeType(ByVal node As TreeNode) As TreeNodeType
            Dim result As TreeNodeType = TreeNodeType.Other
            If node IsNot Nothing Then
                If node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is TreeNodeType Then
                    result = CType(node.Tag, TreeNodeType)
                End If
            End If
            Return result
        End Function

        ''' <summary>
        ''' Builds a node whose Name holds the path, Text the display name and Tag the kind that
        ''' GetNodeType reads back; both image keys start empty.
        ''' </summary>
        Public Function CreateTreeNode(ByVal strPath As String, ByVal strName As String, ByVal nodeType As TreeNodeType) As Object
            Dim node As New TreeNode()
            node.Name = strPath
            node.Text = strName
            node.ImageKey = ""
            node.SelectedImageKey = ""
            node.Tag = nodeType
            Return node
        End Function

        ''' <summary>
        ''' Opens a node: the label text depends on the form's nodeType field, not on the node's own
        ''' Tag, so that field must be set before this is called.
        ''' </summary>
        Private Sub ShowNodeFiles(ByVal node As TreeNode, ByVal blnRefresh As Boolean, ByVal blnSelect As Boolean)
            Dim strText As String = ""
            If nodeType = TreeNodeType.Device Then
                strText = iPhone.DeviceName
            ElseIf nodeType = TreeNodeType.MyFavorite Then
                strText = Language.GetString("")
            ElseIf nodeType = TreeNodeType.FileSearch Then
                strText = Language.GetString("")
            ElseIf nodeType = TreeNodeType.iTunesFileSharing Then
                strText = GetAppName(node.Name)
            ElseIf nodeType = TreeNodeType.DocumentFileSharing Then
                strText = Language.GetString("")
            Else
                strText = node.Name
            End If

            ' For file sharing nodes the directory is resolved from the node name through
            ' GetSharingPath, and the label shows the node text.
            If nodeType = TreeNodeType.iTunesFileSharing OrElse nodeType = TreeNodeType.DocumentFileSharing Then
                currentDirectory = GetSharingPath(node.Name)
                lblFilePath.Text = node.Text
                currentDirectoryName = node.Text
            Else
                lblFilePath.Text = strText
                currentDirectoryName = strText
                ' For other kinds the node's Name is used directly as the directory path.
                currentDirectory = node.Name
            End If
            SelectTreeNode(node, blnRefresh, blnSelect)
            ' The history stores the node name, not the resolved currentDirectory, and this
            ' happens after the node has been selected.
            AddPathHistory(node.Name)
        End Sub

    End Class
End Namespace
