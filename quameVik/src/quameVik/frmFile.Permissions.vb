' Decides which file-browser actions are enabled and supports the tree and list views of a
' connected device. Most permission checks read the shared mTreeNodeType to pick or qualify a list
' view, then look at its items or selection. CanSync and CanPaste also compare the current path
' against fixed device folders or the sharing node. Background work is tracked in two thread
' dictionaries, which the Stop methods abort and clear. Tree nodes get a blank child only when
' they should be expandable, so the tree shows an expand marker before their contents are loaded.
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' One thumbnail thread per view type; StopThumbnailThreads aborts every entry and then empties
    ''' the dictionary.
    ''' </summary>
    Private mThumbnailThreads As Dictionary(Of TreeNodeType, System.Threading.Thread)
    ''' <summary>
    ''' Load threads keyed by path; StopLoadThread only touches the entry for mCurrentSelectPath.
    ''' </summary>
    Private mLoadThreads As Dictionary(Of String, System.Threading.Thread)

#Region "Event Enable"
    ''' <summary>
    ''' Rebuilds both copy lists under the same keys as imlSmall and imlLarge, so an image looked up
    ''' by key in a copy matches its source. Re-invokes itself on the UI thread when called from
    ''' another thread.
    ''' </summary>
    Private Sub CopyImageLists()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CopyImageLists))
        Else
            Me.mSmallImageListCopy.Images.Clear()
            Me.mLargeImageListCopy.Images.Clear()
            For Each key As String In Me.imlSmall.Images.Keys
                Me.mSmallImageListCopy.Images.Add(key, Me.imlSmall.Images.Item(key))
            Next

            For Each v As String In Me.imlLarge.Images.Keys
                Dim img As System.Drawing.Image
                ' Large images are not copied as-is but passed through Utility.GetThumbnail with
                ' the large list's ImageSize; small images go across unchanged.
                img = Welmero.CoreFoundation.Utility.GetThumbnail(Me.imlLarge.Images.Item(v), Me.imlLarge.ImageSize, False)
                Me.mLargeImageListCopy.Images.Add(v, img)
            Next
            Application.DoEvents()
        End If
    End Sub

#End Region

#Region "Tree View"

    ''' <summary>
    ''' Entry point of a three-step chain: it passes hasChildren False, so the device is asked about
    ''' subdirectories under the default handle.
    ''' </summary>
    Private Sub AddPlaceholder(ByVal node As System.Windows.Forms.TreeNode)
        Me.AddPlaceholderChild(node, False)
    End Sub
    Private Sub AddPlaceholderChild(ByVal node As System.Windows.Forms.TreeNode, ByVal hasChildren As Boolean)
        Me.AddPlaceholderByAfc(node, hasChildren, Me.mDevice.DefaultAfcHandle)
    End Sub
    ''' <summary>
    ''' node.Name is used as the device path. With hasChildren True the blank child is added without
    ''' asking the device; otherwise it is added only if HasDirectories reports subfolders.
    ''' </summary>
    Private Sub AddPlaceholderByAfc(ByVal node As System.Windows.Forms.TreeNode, ByVal hasChildren As Boolean, ByVal afcHandle As IntPtr)
        If Not hasChildren Then
            If Not Me.mDevice.HasDirectories(afcHandle, node.Name) Then
                Exit Sub
            End If
        End If
        node.Nodes.Add("")
    End Sub
#End Region

#Region "Load Folder icon"

    Private Sub AddFolderIcon()
        Dim pType As String = ""
        pType = Me.mDevice.ProductType
        ' The product type is compared case-insensitively by prefix, so a value starting with
        ' "iPad" takes the first branch whatever its case.
        If pType.ToLower.StartsWith("ipad") Then
            Utility.AddImageFromResource(Me.imlSmall.Images, "Folder", My.Resources.file_icon_ipad)
        ElseIf pType.ToLower().StartsWith("iphone") Then
            Utility.AddImageFromResource(Me.imlSmall.Images, "Folder", My.Resources.file_icon_iphone)
        Else
            Utility.AddImageFromResource(Me.imlSmall.Images, "Folder", My.Resources.file_icon_iphone)
        End If
    End Sub
#End Region

#Region "Get Go"

    ''' <summary>
    ''' Only product types starting with "iphone" put a product word into the {0} slot of the
    ''' localized mnuGo text; iPad and all other types share the same argument.
    ''' </summary>
    Private Function GetGoMenuTitle() As String
        Dim tpy As String = Me.mDevice.ProductType
        Dim goTitle As String = Language("mnuGo")
        If tpy.ToLower().StartsWith("ipad") Then
            goTitle = String.Format(goTitle, "")
        ElseIf tpy.ToLower().StartsWith("iphone") Then
            goTitle = String.Format(goTitle, "iPhone")
        Else
            goTitle = String.Format(goTitle, "")
        End If
        Return goTitle
    End Function

#End Region

#Region "File Write Permission"

    ''' <summary>
    ''' Requires at least one item in lvwRight; in the FileSharing view the device connection must
    ''' also be complete.
    ''' </summary>
    Private Function CanWrite() As Boolean
        Dim enable As Boolean = False

        enable = Me.lvwRight.Items.Count > 0
        If enable Then
            If Me.mTreeNodeType = TreeNodeType.FileSharing Then
                enable = Me.IsDeviceConnectComplete
            End If
        End If
        Return enable
    End Function

#End Region

#Region "Delete Permission"

    ''' <summary>
    ''' Builds on CanWrite and additionally needs a selection in lvwRight, so an empty or unselected
    ''' list always gives False.
    ''' </summary>
    Private Function CanDelete() As Boolean
        Dim enable As Boolean = False
        enable = Me.CanWrite()
        If Me.lvwRight.SelectedItems.Count = 0 Then
            enable = False
        End If
        Return enable

    End Function

#End Region

#Region "Sync Permission"
    ''' <summary>
    ''' Returns False for the application folders, the user directory, the device root and an unset
    ''' path, whatever the list holds; otherwise it reflects whether the current list view has
    ''' items.
    ''' </summary>
    Private Function CanSync() As Boolean
        Dim enable As Boolean = False

        enable = Me.GetCurrentListView().Items.Count > 0
        If Me.mCurrentSelectPath = CType(Me.mDevice, iPhonePath).UserApplictionFolder Then Return False
        If Me.mCurrentSelectPath = "" & CType(Me.mDevice, iPhonePath).UserDirectory Then Return False
        If Me.mCurrentSelectPath = "" Then Return False
        If Me.mCurrentSelectPath = Me.mDevice.iPath Then Return False
        If Me.mCurrentSelectPath = "" & CType(Me.mDevice, iPhonePath).SystemApplictionFolder Then Return False

        Return enable
    End Function
#End Region

#Region "Delete Select Items Permission"
    Private Function CanDeleteSelectedItems() As Boolean
        Dim enable As Boolean = False
        Dim mListViewTemp As ListView = Nothing
        ' Only the search view and the Root, Other, Media and UDisk views resolve a list;
        ' FileSharing, Document and MyFavorite leave it Nothing, so the result is False there.
        Select Case Me.mTreeNodeType
            Case TreeNodeType.FileSearch
                mListViewTemp = Me.mSearchResultListView
            Case TreeNodeType.Root, TreeNodeType.Other, TreeNodeType.Media, TreeNodeType.UDisk
                mListViewTemp = Me.mListView
        End Select
        If Not mListViewTemp Is Nothing AndAlso mListViewTemp.SelectedItems.Count > 0 Then

            enable = True
        End If
        Return enable

    End Function
#End Region

#Region "Paste Permission"

    ''' <summary>
    ''' Paste needs a selected tree node, a view other than favorites or search, a path other than
    ''' mSharingNodeName, and files on the clipboard.
    ''' </summary>
    Private Function CanPaste() As Boolean
        Dim enable As Boolean = False
        Dim mSelectPath As String = ""
        If Me.tvwLeft.SelectedNode Is Nothing Then
            Return enable
        Else
            mSelectPath = Welmero.Components.tbTreeViewEx.GetNodePath(Me.tvwLeft.SelectedNode)
        End If

        Select Case Me.mTreeNodeType
            ' Pasting is never offered in favorites or search; this empty case leaves enable
            ' False.
            Case TreeNodeType.MyFavorite, TreeNodeType.FileSearch
            Case Else
                If mSelectPath = Me.mSharingNodeName Then
                    enable = False
                Else
                    If System.Windows.Forms.Clipboard.GetFileDropList.Count > 0 Then
                        enable = True
                    End If
                End If
        End Select

        Return enable
    End Function

#End Region

#Region "Select Items Enable"
    Private Function IsFolderSelected() As Boolean
        Dim enable As Boolean = False
        Dim listView As ListView

        listView = Me.GetCurrentListView()
        If listView IsNot Nothing Then
            If listView.SelectedItems.Count > 0 Then
                ' Only the first selected item is checked, by a case-insensitive "folder" prefix
                ' on its Tag; with a mixed selection the result depends on which item is first.
                If listView.SelectedItems(0).Tag IsNot Nothing AndAlso listView.SelectedItems(0).Tag.ToString.ToLower.StartsWith("folder") Then
                    enable = True
                End If
            End If
        End If
        Return enable

    End Function
#End Region

#Region "Stop Thumbnail Thread"
    Private Sub StopThumbnailThreads()
        Dim thread As System.Threading.Thread
        Try
            For Each thread In Me.mThumbnailThreads.Values
                ' Threads not yet Stopped are aborted one by one, and errors per thread are
                ' ignored so the rest are still stopped. An exception outside that inner block
                ' skips the Clear.
                If thread.ThreadState <> Threading.ThreadState.Stopped Then
                    Try
                        thread.Abort()
                        Application.DoEvents()
                    Catch ex As Exception
                    End Try
                End If
            Next
            Me.mThumbnailThreads.Clear()
        Catch
        End Try
    End Sub
    Private Sub StopLoadThread()
        Try
            ' The entry for the current path is removed whether or not its thread was still
            ' running, so a later load for that path starts from a fresh entry.
            If Me.mLoadThreads.ContainsKey(Me.mCurrentSelectPath) Then
                If Me.mLoadThreads.Item(Me.mCurrentSelectPath).ThreadState <> Threading.ThreadState.Stopped Then
                    Me.mLoadThreads.Item(Me.mCurrentSelectPath).Abort()
                    Me.mLoadThreads.Remove(Me.mCurrentSelectPath)
                    Application.DoEvents()
                End If
                Me.mLoadThreads.Remove(Me.mCurrentSelectPath)
            End If
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' FileSharing and Document share the sharing list view, and any type not listed falls back to
    ''' the main list view.
    ''' </summary>
    Protected Overrides Function GetCurrentListView() As Welmero.Components.tbListView
        Dim mListViewTemp As ListView = Nothing
        Select Case Me.mTreeNodeType
            Case TreeNodeType.FileSearch
                mListViewTemp = Me.mSearchResultListView
            Case TreeNodeType.MyFavorite
                mListViewTemp = Me.mMyFavoriteListView
            Case TreeNodeType.FileSharing, TreeNodeType.Document
                mListViewTemp = Me.mSharingListView
            Case Else
                mListViewTemp = Me.mListView
        End Select
        Return CType(mListViewTemp, Welmero.Components.tbListView)
    End Function

#Region "Helpers"
    ''' <summary>
    ''' Tries the bare name first, then appends 1, 2, 3 and so on; for "New", with "New" and "New1"
    ''' already on the device, it returns "New2". Existence is checked through the current handle
    ''' inside the given folder.
    ''' </summary>
    Private Function GetUniqueName(ByVal folder As String, ByVal name As String) As String
        Dim oPath As String = ""
        Dim i As Integer = 0
        Dim afcHandle As IntPtr = Me.GetCurrentAfcHandle
        Do
            oPath = name & IIf(i = 0, "", i.ToString)
            If Not Me.mDevice.Exists(afcHandle, folder & "" & oPath) Then
                Exit Do
            End If
            i += 1
        Loop
        Return oPath
    End Function
    ''' <summary>
    ''' Calls ReadAppPlist up to five times with the same arguments and returns True at the first success;
    ''' False means all five returned False.
    ''' </summary>
    Private Function ReadAppPlistRetry(ByVal path As String, ByRef first As String, ByRef second As String, Optional ByVal blnReadName As Boolean = False) As Boolean
        If Me.ReadAppPlist(path & "", first, second, blnReadName) Then Return True
        If Me.ReadAppPlist(path & "", first, second, blnReadName) Then Return True
        If Me.ReadAppPlist(path & "", first, second, blnReadName) Then Return True
        If Me.ReadAppPlist(path & "", first, second, blnReadName) Then Return True
        If Me.ReadAppPlist(path & "", first, second, blnReadName) Then Return True
        Return False
    End Function
#End Region

End Class
End Namespace
