' Loads and switches file thumbnails for the device file list views in the frmFile form.
' SwitchThumbnail only swaps image keys between large and small variants. The two UpdateThumbnail
' routines download image files from the device into mThumbnailFolder, shrink them, and add them
' to the large image list under the item's name. Each update call increments the list's
' ResponseIndex and stops as soon as a newer call changes it. iTunesFileSharing switches the view
' to _small, opens the file-sharing AFC handle for the selected app and reloads that node's files.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' View to use for most tree node types in SwitchThumbnail; _small is used for user apps,
    ''' system apps and file sharing.
    ''' </summary>
    Dim _big As View
    Dim _small As View
    ''' <summary>
    ''' Local folder for downloaded images; it must already end with a path separator, because
    ''' String.Concat adds none before the file name.
    ''' </summary>
    Private mThumbnailFolder As String
    Private lvFile As tbListView
    Private mDeviceUniqueId As String
    ''' <summary>
    ''' Identifier of the app whose AFC handle is open in miTunesFileSharingAfc, so the handle is
    ''' only reopened when the selected app changes.
    ''' </summary>
    Private appBundleId As String
    ''' <summary>
    ''' Package info keyed by the tree node's Tag string.
    ''' </summary>
    Private dctPackageInfo As Dictionary(Of String, FileSharingPackageInfo)
    Private mFileSearchPath As String

    '设置缩略图
    Public Sub SwitchThumbnail(ByVal objListView As Object)
        Dim listView As tbListView
        Dim lvi As ListViewItem
        Dim vi As View
        Dim lv As ListViewItem
        ' The method may be called from a worker thread; if so, it re-invokes itself on the UI
        ' thread with the same list.
        If InvokeRequired Then
            Invoke(New ListViewCallback(AddressOf SwitchThumbnail), objListView)
        Else
            listView = DirectCast(objListView, tbListView)
            listView.SuspendLayout()
            Select Case mTreeNodeType
                Case TreeNodeType.Device, TreeNodeType.FileSystem, TreeNodeType.Common
                    For Each lvi In listView.Items
                        ' The view is read from mListView, not from the list passed in. In
                        ' large-icon view a key K becomes K_, and any other view strips the
                        ' trailing underscore again.
                        If mListView.View = View.LargeIcon Then
                            'iPhone照片/视频特殊处理
                            If Not lvi.ImageKey.EndsWith("Images\iTunes\iPhotoThumbnail.png") Then
                                lvi.ImageKey = String.Concat(lvi.ImageKey, "_")
                            End If
                        ElseIf lvi.ImageKey.EndsWith("_") Then
                            lvi.ImageKey = lvi.ImageKey.Substring(0, lvi.ImageKey.Length - 1)
                        End If
                    Next
                Case Else
                    vi = _big
                    ' For example, a FileSharing node gets _small, while any type not named here
                    ' keeps _big.
                    If mTreeNodeType = TreeNodeType.UserApp OrElse mTreeNodeType = TreeNodeType.SystemApp Then
                        vi = _small
                    ElseIf mTreeNodeType = TreeNodeType.FileSharing Then
                        vi = _small
                    End If
                    For Each lv In listView.Items
                        ' A thumbnail that was already loaded under the item's name takes priority
                        ' over the extension icon.
                        If vi = View.LargeIcon AndAlso listView.LargeImageList.Images.ContainsKey(lv.Name) Then
                            lv.ImageKey = lv.Name
                            Continue For
                        End If
                        If mTreeNodeType = TreeNodeType.FileSharing AndAlso vi = View.Details AndAlso listView.SmallImageList.Images.ContainsKey(lv.Name) Then
                            '缩略图是保存在iPhone中的App图标
                            lv.ImageKey = lv.Name
                            Continue For
                        End If
                        ' Items named "_" and PDF items keep their current key; every other item
                        ' gets an extension icon chosen by file name, view size and whether its
                        ' Tag marks it as a photo.
                        If lv.Name <> "_" AndAlso lv.ImageKey <> "PDF.ico" Then
                            lv.ImageKey = CStr(GetExtension(lv.Name, vi = View.LargeIcon, CBool(IIf(lv.Tag = ListViewItemType.Photo, True, False))))
                        End If
                    Next
            End Select
            listView.ResumeLayout()
        End If
    End Sub

    Protected Overrides Sub UpdateThumbnailOther(ByVal objListView As Object)
        Dim lvi As ListViewItem
        Dim localFile As String
        Dim img As Image
        Dim imageSize As Size
        Dim skipToVisible As Boolean
        Dim lastPass As Boolean
        Dim handle As IntPtr
        Dim i As Integer
        Dim listView As tbListView
        Dim txtPath As String
        Dim thumbnail As Image
        If InvokeRequired Then
            Invoke(New ListViewCallback(AddressOf UpdateThumbnailOther), objListView)
        Else
            Try
                listView = DirectCast(objListView, tbListView)
                listView.ThumbnailUpdate = True
                ' Acts as a cancellation ticket: a later call increments ResponseIndex again, and
                ' this loop then returns at its next item.
                listView.ResponseIndex += 1
                i = listView.ResponseIndex
                skipToVisible = False
                lastPass = True
                ' One AFC handle is fetched for the whole pass and reused for every download.
                handle = GetAfcHandle()
                Do
                    For Each lvi In listView.Items
                        If i <> listView.ResponseIndex Then
                            Return
                        End If
                        ' A scroll sets ScrollBar. Clearing it and restarting the Do makes the
                        ' pass skip ahead to the first visible item. lastPass = False then forces one
                        ' more full pass, so items above the visible area are still handled
                        ' afterwards.
                        If listView.ScrollBar Then
                            listView.ScrollBar = False
                            skipToVisible = True
                            lastPass = False
                            Continue Do
                        End If
                        '判断显示区域
                        If skipToVisible Then
                            If Not listView.ClientRectangle.IntersectsWith(lvi.Bounds) Then
                                Continue For
                            End If
                            skipToVisible = False
                        End If
                        ' Already loaded thumbnails are only re-linked, so each image is
                        ' downloaded at most once while it stays in LargeImageList.
                        If listView.View = View.LargeIcon AndAlso listView.LargeImageList.Images.ContainsKey(lvi.Name) Then
                            If lvi.Name <> lvi.ImageKey Then
                                lvi.ImageKey = lvi.Name
                            End If
                            Continue For
                        End If
                        If IsImageFile(lvi.Name) Then
                            txtPath = lvi.Name
                            localFile = String.Concat(mThumbnailFolder, Path.GetFileName(txtPath))
                            If mDevice.DownFromPhone(handle, txtPath, localFile) Then
                                img = Nothing
                                If localFile.ToUpper().EndsWith("") Then
                                    img = iPhonePNG.ImageFromFile(localFile)
                                Else
                                    img = Common.ImageFromFile(localFile)
                                End If
                                If img IsNot Nothing Then
                                    ' Thumbnails are scaled to the large image list's size, since
                                    ' they are only stored for large-icon view.
                                    imageSize = listView.LargeImageList.ImageSize
                                    thumbnail = Utility.GetThumbnail(img, imageSize, False, False)
                                    ' Switching to details view ends the whole update, not just
                                    ' this item.
                                    If listView.View = View.Details Then
                                        thumbnail.Dispose()
                                        img.Dispose()
                                        Return
                                    End If
                                    listView.LargeImageList.Images.Add(lvi.Name, thumbnail)
                                    lvi.ImageKey = lvi.Name
                                    img.Dispose()
                                    img = Nothing
                                End If
                            End If
                        End If
                        ' Lets scroll events and newer calls run between items; this is what sets
                        ' ScrollBar or ResponseIndex during the loop.
                        Application.DoEvents()
                    Next
                    ' lastPass is False only after a scroll restart, so in that case one more full
                    ' pass runs before the loop exits.
                    If lastPass Then
                        Exit Do
                    End If
                    lastPass = True
                Loop
            Catch ex As Exception
                Common.Log(String.Concat("更新缩略图发生异常：", ex.ToString))
            End Try
        End If
    End Sub

    Private Sub UpdateThumbnailiTunesFileSharing(ByVal objListView As Object)
        Dim lvi As ListViewItem
        Dim handle As IntPtr
        Dim img As Image
        Dim filePath As String
        Dim localFile As String
        Dim thumbnail As Image
        Dim clientRect As Rectangle
        Dim skipToVisible As Boolean
        Dim lastPass As Boolean
        Dim responseIndex As Integer
        Dim listView As tbListView
        Dim downloaded As Boolean
        Dim imageSize As Size
        If InvokeRequired Then
            Invoke(New ListViewCallback(AddressOf UpdateThumbnailiTunesFileSharing), objListView)
        Else
            Try
                listView = DirectCast(objListView, tbListView)
                ' Setting ScrollBar here makes the first item restart the Do with skipToVisible
                ' True and lastPass False. Visible items are therefore loaded first, and then a
                ' second full pass covers the rest.
                listView.ScrollBar = True
                listView.ResponseIndex += 1
                responseIndex = listView.ResponseIndex
                skipToVisible = False
                lastPass = True
                Do
                    For Each lvi In listView.Items
                        If responseIndex <> listView.ResponseIndex Then
                            Return
                        End If
                        If listView.ScrollBar Then
                            listView.ScrollBar = False
                            skipToVisible = True
                            lastPass = False
                            Continue Do
                        End If
                        If skipToVisible Then
                            clientRect = listView.ClientRectangle
                            If Not clientRect.IntersectsWith(lvi.Bounds) Then
                                Continue For
                            End If
                            skipToVisible = False
                        End If
                        ' Unlike UpdateThumbnailOther, a cached thumbnail is re-linked whatever
                        ' the current view is.
                        If listView.LargeImageList.Images.ContainsKey(lvi.Name) Then
                            If lvi.ImageKey <> lvi.Name Then
                                lvi.ImageKey = lvi.Name
                            End If
                            Continue For
                        End If
                        If IsImageFile(lvi.Name) Then
                            filePath = lvi.Name
                            localFile = String.Concat(mThumbnailFolder, Path.GetFileName(filePath))
                            ' The handle is fetched for each image; a file search with a search
                            ' path set uses the file-sharing AFC instead.
                            handle = mDevice.GetAfcHandle()
                            If mTreeNodeType = TreeNodeType.FileSearch AndAlso Not String.Equals(mFileSearchPath, "") Then
                                handle = miTunesFileSharingAfc
                            End If
                            ' The download first tries the overload without a handle and falls
                            ' back to the chosen handle; if both fail, the item is skipped without
                            ' a DoEvents call.
                            If Not mDevice.DownFromPhone(filePath, localFile) Then
                                downloaded = mDevice.DownFromPhone(handle, filePath, localFile)
                                If Not downloaded Then Continue For
                            End If
                            img = Nothing
                            If localFile.ToUpper().EndsWith("") Then
                                img = iPhonePNG.ImageFromFile(localFile)
                            Else
                                img = Common.ImageFromFile(localFile)
                            End If
                            If img IsNot Nothing Then
                                imageSize = listView.LargeImageList.ImageSize
                                thumbnail = Utility.GetThumbnail(img, imageSize, False, False)
                                img.Dispose()
                                ' In details view the pass returns after the source image is
                                ' released.
                                If listView.View = View.Details Then
                                    Return
                                End If
                                listView.LargeImageList.Images.Add(lvi.Name, thumbnail)
                                lvi.ImageKey = lvi.Name
                                thumbnail.Dispose()
                                thumbnail = Nothing
                            End If
                        End If
                        Application.DoEvents()
                    Next
                    If lastPass Then
                        Exit Do
                    End If
                    lastPass = True
                Loop
            Catch ex As Exception
                Common.Log(String.Concat("iTunes文件共享目录更新缩略图倍异常：", ex.ToString))
            End Try
        End If
    End Sub

    '重新显示iTunes文件共享目录下的文件
    Private Sub iTunesFileSharing(ByVal type As TreeNodeType, ByRef treenode As TreeNode)
        Dim firstup As Boolean
        Dim pi As FileSharingPackageInfo
        ' The view and type are reset only when the node type changes, so repeated clicks inside
        ' file sharing do not refresh the list.
        If type <> mTreeNodeType Then
            mTreeNodeType = type
            If lvFile.View <> _small Then
                lvFile.View = _small
            End If
            lvFile.Refresh()
        End If
        ' The device root node only refreshes its children and shows its text as the path; no AFC
        ' handle is involved.
        If treenode.Name = mDeviceUniqueId Then
            RefreshTreeNode(treenode, False, True)
            UpdateListViewItemCount(lvFile.Items.Count)
            txtFilePath.Text = treenode.Text
            Return
        End If
        ' Nodes without package info skip the lookup and reuse whatever handle is already in
        ' miTunesFileSharingAfc.
        If dctPackageInfo.ContainsKey(CStr(treenode.Tag)) Then
            pi = dctPackageInfo(CStr(treenode.Tag))
            If pi.Identifier <> appBundleId Then
                appBundleId = pi.Identifier
                miTunesFileSharingAfc = mDevice.GetAfcByFileSharing(CStr(treenode.Tag), mHouseArrestType, False)
            End If
            LoadFileSharingNode(treenode.Name, appBundleId)
        End If
        ' With no handle, the menu is enabled with only the first and last flags set, and nothing
        ' is loaded.
        If miTunesFileSharingAfc = IntPtr.Zero Then
            EnableMenuHasContentMenu(True, False, False, False, False, True)
            Return
        End If
        EnableMenuHasContentMenu(False, False, False, False, False, False)
        UpdateTreeNodeWorkPath(treenode)
        firstup = False
        ' firstup marks a node whose children were never loaded: either it has none, or it has a
        ' single child with empty text.
        If treenode.Nodes.Count = 0 Then
            firstup = True
        ElseIf treenode.Nodes.Count = 1 AndAlso treenode.Nodes.Item(0).Text = "" Then
            firstup = True
        End If
        ' Fills the list from the node, then shows the resulting item count.
        LoadTreeNodeFiles(treenode, True, firstup)
        UpdateListViewItemCount(lvFile.Items.Count)
    End Sub

End Class
End Namespace
