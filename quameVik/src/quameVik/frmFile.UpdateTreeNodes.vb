' Lists the device's file-sharing apps in a list view and, once, as child tree nodes, then
' switches the detail area and download prompt according to the selected file-sharing type.
' UpdateTreeNodes queries the device on first use and caches every package in mPackageDic by
' identifier. RefreshImageForListView then makes a second pass that fills the large image list
' with icons, taken from the cache or fetched from the device. UpdateFileShareTypes sets
' mCurrentFSTypes from the selected node's text, and GetInstallApp and UpdateDownloadAP read it.
' AdjustListViewView and UpdateIsEmpty re-invoke themselves on the UI thread when called from
' another thread.
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    Private mViewMode As System.Windows.Forms.View
    Private mImageList As ImageList
    Private mImageListLarge As ImageList
    Private lvFiles As tbListView
    Private mInitializedList As Boolean
    Private mInitListView As Boolean 'listview是否已经初始化过右侧的内容
    ''' <summary>
    ''' Package cache keyed by identifier, which is also each list item's Name and image key.
    ''' Entries are only added, never replaced, so the first package seen for an identifier stays.
    ''' </summary>
    Private mPackageDic As Dictionary(Of String, FileSharingPackageInfo)
    Private mFSTypesDic As Dictionary(Of FileSharingType, String) 'module名和显示的label
    ''' <summary>
    ''' Set by UpdateFileShareTypes when a node's text equals an enum name. It keeps its previous
    ''' value when nothing matches.
    ''' </summary>
    Private mCurrentFSTypes As FileSharingType
    ''' <summary>
    ''' Chosen at the end of UpdateTreeNodes from the device's jailbreak flag.
    ''' </summary>
    Private mEmptyDescription As String

    ''' <summary>
    ''' The device is queried only while the cache is empty and no list has been built yet; later
    ''' calls rebuild the items from mPackageDic. The node's caption is swapped for a wait text
    ''' during the query and restored at the end.
    ''' </summary>
    Private Sub UpdateTreeNodes(ByVal node As TreeNode, Optional ByVal showWait As Boolean = False, Optional ByVal firstFast As Boolean = False)
        Dim FSPackages As List(Of FileSharingPackageInfo) = New List(Of FileSharingPackageInfo)
        ' Saves the caption so the wait text set below can be replaced by this value before
        ' returning.
        mCurrentSelectPath = node.Text
        If Not mInitializedList AndAlso mPackageDic.Count = 0 Then
            node.Text = Language.GetString("")
            ' Lets the new caption paint before the blocking device call.
            Application.DoEvents()
            node.Nodes.Clear()
            ' Icons are not requested here; RefreshImageForListView loads them afterwards.
            FSPackages = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, firstFast, False)
        Else
            For Each item As FileSharingPackageInfo In mPackageDic.Values
                FSPackages.Add(item)
            Next
        End If

        ' Set even when the query returned nothing, so a later call with an empty cache rebuilds
        ' from the cache and shows the empty state without querying again.
        mInitializedList = True

        ' A Nothing result and an empty list are both treated as empty.
        Dim result As Boolean = FSPackages Is Nothing OrElse FSPackages.Count = 0
        SetEmptyState(result)
        If Not result Then
            Me.lvFiles.Items.Clear()
            Me.lvFiles.View = mViewMode
            Me.lvFiles.SuspendLayout()

            For Each fsPackage As FileSharingPackageInfo In FSPackages
                Dim lvi As ListViewItem = New ListViewItem()
                With lvi
                    .Name = fsPackage.Identifier
                    .Text = fsPackage.Name
                    .Tag = ListViewItemType.FileSharing

                    ' Three blank sub-items fill the detail-view columns so every row has the same
                    ' column count.
                    .SubItems.Add("")
                    .SubItems.Add("")
                    .SubItems.Add("")

                    ' Exceptions from the image lists are swallowed; the item still gets an image
                    ' key below.
                    Try
                        If Not Me.mImageList.Images.ContainsKey(fsPackage.Identifier) Then
                            If fsPackage.AppIconOriginal IsNot Nothing Then
                                Me.mImageList.Images.Add(fsPackage.Identifier, fsPackage.AppIconOriginal)
                            End If
                        End If

                        If Not Me.mImageListLarge.Images.ContainsKey(fsPackage.Identifier) Then
                            If fsPackage.AppIconOriginal IsNot Nothing Then
                                Me.mImageListLarge.Images.Add(fsPackage.Identifier, fsPackage.AppIconOriginal)
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Only large-icon view uses the per-app key. For example, in that view an
                    ' identifier present in mImageListLarge becomes the key, and any other view
                    ' gets the shared None key.
                    If Me.mViewMode = Windows.Forms.View.LargeIcon Then
                        If Me.mImageListLarge.Images.ContainsKey(fsPackage.Identifier) Then
                            .ImageKey = fsPackage.Identifier
                        Else
                            .ImageKey = FileSharingType.None.ToString()
                        End If
                    Else
                        .ImageKey = FileSharingType.None.ToString()
                    End If

                    ' A duplicate identifier keeps the first package in the cache, although a list
                    ' item is still added for it.
                    If Not mPackageDic.ContainsKey(.Name) Then
                        Me.mPackageDic.Add(.Name, fsPackage)
                    End If
                End With
                Me.lvFiles.Items.Add(lvi)

                ' Child nodes are added only when not waiting and only on the first build, so
                ' repeated calls don't duplicate them.
                If Not showWait Then
                    If Not mInitListView Then
                        Dim sn As TreeNode = NodeWithNameForFileSharing(fsPackage.Identifier, FSName(fsPackage), TreeNodeType.FileSharing)
                        If Not sn Is Nothing Then
                            node.Nodes.Add(sn)
                        End If
                    End If
                End If
            Next
            UpdateNodesText()
            Me.mInitListView = True
            Me.lvFiles.ResumeLayout()
        End If

        UpdateShowButtonStatus("")
        UpdateButtonStatus()
        If mDevice.Jailbreaked Then
            mEmptyDescription = Language.GetString(LanguageKey.FileNoFileSharingApp)
        Else
            mEmptyDescription = Language.GetString(LanguageKey.FileJailbreakFirst)
        End If

        ' Requires tvwFile to have a selected node.
        Me.UpdateTitle(Me.tvwFile.SelectedNode.Text)
        node.Text = mCurrentSelectPath
        ' Runs after the list is shown, so rows appear first and icons fill in afterwards.
        RefreshImageForListView(Me.lvFiles)
    End Sub

    ''' <summary>
    ''' Ensures every cached item has a large icon. An icon already in the list is copied back into
    ''' the package, a cached package icon is added, and otherwise the icon is fetched from the
    ''' device and scaled. DoEvents per item keeps the form responsive during slow fetches.
    ''' </summary>
    Private Sub RefreshImageForListView(ByVal listview As tbListView)
        For Each lvi As ListViewItem In listview.Items
            Application.DoEvents()

            If mPackageDic.ContainsKey(lvi.Name) = False Then
                Continue For
            End If

            Dim mPackageInfo As FileSharingPackageInfo = mPackageDic(lvi.Name)

            If mImageListLarge.Images.ContainsKey(lvi.Name) Then
                If mPackageInfo.AppIconOriginal Is Nothing Then
                    mPackageInfo.AppIconOriginal = mImageListLarge.Images.Item(lvi.Name)
                End If

                ' Skips Add, because the key is already present in the list.
                Continue For
            End If

            Try
                If mPackageInfo.AppIconOriginal IsNot Nothing Then
                    Me.mImageListLarge.Images.Add(lvi.Name, mPackageInfo.AppIconOriginal)
                    ' This path adds the image but leaves the item's ImageKey unchanged.
                    Continue For
                End If

                Dim img As Image = iPhoneDeviceHelper.GetAppIconEx(mDevice, mPackageInfo.Identifier, mPackageInfo.Type)

                Dim thumbnail As Image
                If Not img Is Nothing Then
                    ' Scaled to the large list's ImageSize so the cached icon and the list entry
                    ' have the same dimensions.
                    thumbnail = Welmero.CoreFoundation.Utility.GetThumbnail(img, Me.mImageListLarge.ImageSize, False, False, False, Color.Transparent, Imaging.PixelFormat.Format32bppArgb)
                    mPackageInfo.AppIconOriginal = thumbnail

                    Me.mImageListLarge.Images.Add(lvi.Name, thumbnail)

                    ' Matches UpdateTreeNodes: only large-icon view shows per-app keys.
                    If listview.View = Windows.Forms.View.LargeIcon Then
                        lvi.ImageKey = lvi.Name
                    End If
                End If
            Catch ex As Exception
                ' A failure is logged and the loop moves on to the next item.
                LogHelper.Log(ex.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Re-enters itself through Invoke with the same arguments when called off the UI thread. It
    ''' skips the assignment when the view already matches.
    ''' </summary>
    Private Sub AdjustListViewView(ByVal listview As ListView, ByVal view As System.Windows.Forms.View)
        If Me.InvokeRequired Then
            Me.Invoke(New AdjustListViewViewCallback(AddressOf AdjustListViewView), New Object() {listview, view})
            Return
        End If

        If listview.View = view Then
            Return
        End If
        listview.View = view
    End Sub

    ''' <summary>
    ''' Items are cleared only when the node type changes. mSelectedNode is read here but never
    ''' reassigned.
    ''' </summary>
    Private Sub UpdateFileShareTypes(ByVal filesharingType As TreeNodeType, ByRef mSelectedNode As TreeNode)
        If filesharingType <> Me.mTreeNodeType Then
            Me.mTreeNodeType = filesharingType

            Me.lvFiles.ClearViewItem()
        End If

        AdjustListViewView(Me.lvFiles, Me.mViewMode)

        Select Case filesharingType
            Case TreeNodeType.Document, TreeNodeType.Video, TreeNodeType.iBooks
                If Not mFSTypesDic Is Nothing Then
                    For Each item As FileSharingType In mFSTypesDic.Keys
                        ' Compares the node text with the enum name, so the node text must be
                        ' exactly an enum member's name.
                        If mSelectedNode.Text = item.ToString Then
                            mCurrentFSTypes = item
                            Exit For
                        End If
                    Next
                End If

                ' Below this version number the background load is skipped and a fixed detail
                ' layout is shown.
                If mDevice.VersionNumber < 400 Then
                    SetDetailDataVisible(True, False, False, False, True, False)
                Else
                    ' A busy worker gets no second run; the non-empty layout is shown instead.
                    If Not Me.BackgroundWorker.IsBusy Then
                        Me.BackgroundWorker.RunWorkerAsync(mSelectedNode)
                    Else
                        UpdateIsEmpty(False, Nothing)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Both branches pass the same layout flags. Only the non-empty branch clears the given node's
    ''' children, and only when a node was passed.
    ''' </summary>
    Private Sub UpdateIsEmpty(ByVal IsEmpty As Boolean, Optional ByVal node As TreeNode = Nothing)
        If Me.InvokeRequired Then
            Me.Invoke(New IsEmptyDelegate(AddressOf UpdateIsEmpty), New Object() {IsEmpty, node})
        Else
            If IsEmpty Then
                SetDetailDataVisible(True, False, False, True, False, False)
            Else
                SetDetailDataVisible(True, False, False, True, False, False)
                If Not node Is Nothing Then
                    node.Nodes.Clear()
                End If
            End If
        End If
    End Sub

    Private Function GetInstallApp() As String
        Dim InstallApp As String = ""

        ' The dictionary indexer throws KeyNotFoundException if mCurrentFSTypes has no entry.
        InstallApp = mFSTypesDic(mCurrentFSTypes)

        Return InstallApp

    End Function

    ''' <summary>
    ''' Builds the prompt shown when the app for mCurrentFSTypes is missing, then picks a preview
    ''' image, description and layout per type. Types not listed, such as None, leave the preview
    ''' and description unchanged.
    ''' </summary>
    Private Sub UpdateDownloadAP()
        picAppIcon.Image = GetAPIcon(mCurrentFSTypes)
        SetLinkLabel(lblDownloadApp, _
                     String.Format(Language.GetString(LanguageKey.FileDownloadInstallApp), _
                     GetInstallAppName(mCurrentFSTypes)))

        ' Repositioned after the label text is set, because the label's width, and so its Right
        ' edge, depends on that text.
        btnDownloadApp.Location = New Point(lblDownloadApp.Right + 5, btnDownloadApp.Top)

        SetLinkLabel(Me.lblNoInstallAppDownloadCydia, Language.GetString(LanguageKey.FileNoFileSharingDownloadCydia) & GetDownloadAppName(mCurrentFSTypes))

        Select Case mCurrentFSTypes
            Case FileSharingType.Document
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_fileapp_47, pic_Review.Size)
                Me.lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), _
                                                               "", _
                                                               GetDownloadAppName(mCurrentFSTypes))
                SetDetailDataVisible(True, False, True, False, False, False)

            Case FileSharingType.Music
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_default_47, pic_Review.Size)
                Me.lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), _
                                                               "", _
                                                               GetInstallAppName(mCurrentFSTypes))
                SetDetailDataVisible(True, False, True, False, False, False)

            Case FileSharingType.Photo
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_default_47, pic_Review.Size)
                Me.lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), _
                                                               "", _
                                                               GetInstallAppName(mCurrentFSTypes))
                SetDetailDataVisible(True, False, True, False, False, False)

            Case FileSharingType.LocalData
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_fileapp_47, pic_Review.Size)
                Me.lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), _
                                                               "", _
                                                               GetDownloadAppName(mCurrentFSTypes))
                SetDetailDataVisible(True, False, True, False, False, False)

            Case FileSharingType.Ringtone
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_default_47, pic_Review.Size)
                SetLinkLabel(Me.lblNoInstallAppDescription, _
                             String.Format(Language.GetString(""), _
                                           "", _
                                           GetDownloadAppName(mCurrentFSTypes)))
                SetDetailDataVisible(True, False, True, False, False, False)

            Case FileSharingType.Video
                If mDevice.ProductType.ToLower().StartsWith("") Then
                    pic_Review.Image = Utility.GetThumbnail(My.Resources.file_qqvideo_47, pic_Review.Size)
                Else
                    pic_Review.Image = Utility.GetThumbnail(My.Resources.file_oplayer_47, pic_Review.Size)
                End If
                Me.lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), _
                                                               Language.GetString(""), _
                                                               GetInstallAppName(mCurrentFSTypes) & ("" & Language.GetString("")))
                SetDetailDataVisible(True, False, True, False, False, False)

            ' Other is the only case that uses this flag set, and it sets no description text.
            Case FileSharingType.Other
                SetDetailDataVisible(True, True, False, False, False, False)
                pic_Review.Image = Utility.GetThumbnail(My.Resources.file_other_47, pic_Review.Size)
        End Select
    End Sub
End Class

End Namespace
