' Maps each file-sharing category to a default key, display name and icon, and handles the
' tree-view events that pick which app opens files of the selected category. The shared lookup
' functions switch on a FileSharingType, and the instance wrappers pass the connected device's
' product type as the second argument. SetFileSharingType resolves a tree node into
' mSelectedSharingType, which the open-with dialog and SetOpenWithApp then read. A confirmed
' choice is stored in mOpenWithApps, saved per device and followed by a rebuild of the node's
' children, while document nodes fill mSharingPackages once before listing sharing apps.
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmFile

    Inherits frmFileBase

    'documents节点文件数据
    Private mOpenWithApps As Dictionary(Of FileSharingType, String)

    ''' <summary>
    ''' Returns a fixed key string for each category, and the empty string for any category not
    ''' listed. For UsbDev and iPod, strType is lowercased before the substring test, so the result
    ''' depends on the text the caller passes.
    ''' </summary>
    Public Shared Function GetDefaultIdentify(ByVal nodeType As FileSharingType, ByVal strType As String) As String
        Dim strIconKey As String = ""

        Select Case nodeType
            Case FileSharingType.iPhone, FileSharingType.iPad
                strIconKey = "5B4BE044-AE9A-4b82-B12C-E21B4D985EE3"
            Case FileSharingType.Video
                strIconKey = "F800C79C-E17D-49ee-BB7B-077416889392"
            Case FileSharingType.Photo
                strIconKey = "6547D367-2DED-49f2-8568-8CF92E32B1EC"
            Case FileSharingType.Audio
                strIconKey = "2F1A7F4F-8607-4458-88DB-49B1AB3DC4D0"
            Case FileSharingType.UsbDev, FileSharingType.iPod
                If strType.ToLower().Contains("0FB1A4E1-92D7-4889-B59F-DA7BAADE8B1B") Then '手机文件
                    strIconKey = ""
                Else
                    strIconKey = "8FB32DAD-F97B-42ad-A539-D67B54B7A345"
                End If
            Case FileSharingType.Certificate
                strIconKey = "3BC085B7-8829-4B1F-976E-5972AF65A8B3"
            Case FileSharingType.Document
                strIconKey = "96CE73CD-8310-4884-B79D-E487AE6C8B66"
        End Select
        Return strIconKey
    End Function

    ''' <summary>
    ''' Lowercases mDevice.ProductType before passing it on, while GetDeviceIcon passes it unchanged
    ''' and leaves GetDefaultIcon to lowercase it.
    ''' </summary>
    Private Function GetDeviceIdentify(ByVal nodeType As FileSharingType) As String
        Return GetDefaultIdentify(nodeType, mDevice.ProductType.ToLower())
    End Function

    ''' <summary>
    ''' Uses the same category switch as GetDefaultIdentify but returns name keys. Only Document is
    ''' resolved through LanguageInterface into a localized string, and the other cases return the
    ''' key text itself. Unlisted categories yield the empty string. For UsbDev and iPod the test is
    ''' StringExtension.Equals on the raw strType rather than a lowercased substring check.
    ''' </summary>
    Public Shared Function GetDefaultName(ByVal nodeType As FileSharingType, ByVal strType As String) As String
        Dim strName = ""

        Select Case nodeType
            Case FileSharingType.iPhone
                strName = "E6A02498-B22B-4455-B793-27BE62416D2D"
            Case FileSharingType.iPad
                strName = "333E1E03-2133-487d-A770-529B65DBC813"
            Case FileSharingType.Video
                strName = "F800C79C-E17D-49ee-BB7B-077416889392"
            Case FileSharingType.Photo
                strName = "403FFD5D-9DD6-46fc-BADC-83B17D17ED0D"
            Case FileSharingType.Audio
                strName = "6FA957F1-AA62-4ef7-A10B-AD3690D14E16"
            Case FileSharingType.UsbDev, FileSharingType.iPod
                If StringExtension.Equals(strType, "269E62C4-72C1-48e2-BACB-412B7F245E73") Then
                    strName = "22EDC7AF-5B7B-4105-B5F3-793C0899C028"
                Else
                    strName = "6A7E2370-B877-4b8c-9E74-93467DBA29E5"
                End If
            Case FileSharingType.Certificate
                strName = "F1AC9CA4-0006-45ee-B1FA-244CFBD3798B"
            Case FileSharingType.Document
                strName = LanguageInterface.Instance().GetString("7D040315-1BCE-42b9-963E-BCF4AD87BFED")
        End Select
        Return strName
    End Function

    Private Function GetDeviceIcon(ByVal nodeType As FileSharingType) As Image
        Return GetDefaultIcon(nodeType, mDevice.ProductType)
    End Function

    ''' <summary>
    ''' Returns Nothing for categories not listed, so callers must cope with a missing image. Most
    ''' categories share file_fileapp_113. UsbDev and iPod choose between two resources by a
    ''' substring test on the lowercased type, and Document uses file_tbtui_large.
    ''' </summary>
    Public Shared Function GetDefaultIcon(ByVal nodeType As FileSharingType, ByVal strType As String) As System.Drawing.Image
        Dim imgIcon As Image = Nothing
        Select Case nodeType
            Case FileSharingType.iPhone
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.iPad
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.Video
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.Photo
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.Audio
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.UsbDev, FileSharingType.iPod
                If strType.ToLower().Contains("269E62C4-72C1-48e2-BACB-412B7F245E73") Then
                    imgIcon = My.Resources.file_qqvideo_113
                Else
                    imgIcon = My.Resources.file_udisk_113
                End If
            Case FileSharingType.Certificate
                imgIcon = My.Resources.file_fileapp_113
            Case FileSharingType.Document
                imgIcon = My.Resources.file_tbtui_large
        End Select
        Return imgIcon
    End Function

    ''' <summary>
    ''' With no selection, the first root node is selected so SetOpenWithApp has a node to work on
    ''' after the dialog. With an empty tree the selection stays Nothing and SetOpenWithApp returns
    ''' early.
    ''' </summary>
    Private Sub pic_Review_Click(ByVal sender As Object, e As EventArgs) Handles pic_Review.Click
        If tvwLeft.SelectedNode Is Nothing Then
            If tvwLeft.Nodes.Count > 0 Then
                tvwLeft.SelectedNode = tvwLeft.Nodes(0)
            End If
        End If

        ' The dialog is opened for the category currently held in mSelectedSharingType.
        Dim dlgApps = New frmFileAppList(mApplication, mDevice, mSelectedSharingType)
        ' Only an OK result applies the chosen app; any other result leaves mOpenWithApps and the
        ' stored setting untouched.
        If dlgApps.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            SetOpenWithApp(dlgApps.AppItem)
        End If
    End Sub

    ''' <summary>
    ''' The steps run in order: the selected node's children are cleared, and the map is updated
    ''' through its indexer, which adds or overwrites so a repeat pick replaces the earlier app. The
    ''' choice is then saved against the device identifier, and finally the node is reloaded as a
    ''' file-type node so its children reflect the new app.
    ''' </summary>
    Private Sub SetOpenWithApp(ByVal appItem As AppItemRecom)
        If tvwLeft.SelectedNode Is Nothing Then
            Return
        End If

        Dim strAppKey As String = appItem.Identifier
        Dim node = tvwLeft.SelectedNode
        node.Nodes.Clear()
        mOpenWithApps(mSelectedSharingType) = strAppKey
        Welmero.CoreFoundation.MusicDB.Instance().Insert_OpenWith_Soft(mDevice.Identifier, mSelectedSharingType, strAppKey)
        If node IsNot Nothing Then
            ReloadNodes(TreeNodeType.FileTypeNode, tvwLeft.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Clears the cancel flag before showing the loading state, so an earlier cancellation does not
    ''' stop the new load. The reader key is the form name plus the device identifier, lowercased;
    ''' for example, name "frmFile" with identifier "ABC123" gives "frmfileabc123".
    ''' </summary>
    Private Sub ReloadPackageReader(ByVal sender As Object, e As EventArgs)
        mCancel = False
        ShowAppsLoading()
        Dim strKey As String
        strKey = Me.Name & mDevice.Identifier
        mAppPackageReader.Load(strKey.ToLower(), False)
    End Sub

    ''' <summary>
    ''' For non-document forms, an existing selection is passed again through OnNodeSelected so the
    ''' right pane is filled. Without a selection, it searches all levels for a node keyed by the
    ''' device's Documents folder path. Document forms fall back to the first root node instead, and
    ''' in both cases timerSelectDocumentNode is started last.
    ''' </summary>
    Private Sub OnFormLoaded(ByVal sender As Object, e As EventArgs)
        If mFormType <> FileFormType.Document Then
            tvwLeft.BringToFront()

            If tvwLeft.SelectedNode IsNot Nothing Then
                tvwLeft.SelectedNode = tvwLeft.SelectedNode
                Dim args As New TreeViewEventArgs(tvwLeft.SelectedNode)
                OnNodeSelected(tvwLeft, args)
            Else
                Dim nodes As TreeNode() = tvwLeft.Nodes.Find(mDevice.iPath.DocumentsFolder, True)
                If nodes IsNot Nothing AndAlso nodes.Length > 0 Then
                    tvwLeft.SelectedNode = nodes(0)
                End If
            End If
        End If

        If mFormType = FileFormType.Document Then
            If tvwLeft.SelectedNode Is Nothing Then
                If tvwLeft.Nodes IsNot Nothing AndAlso tvwLeft.Nodes.Count > 0 Then
                    Dim oNode = tvwLeft.Nodes(0)
                    If oNode IsNot Nothing Then
                        tvwLeft.SelectedNode = oNode
                    End If
                End If
            End If
        End If

        timerSelectDocumentNode.Start()
    End Sub

    ''' <summary>
    ''' The current path comes from the node itself when it is the document root, otherwise from the
    ''' tree's selection. Packages are fetched from the device only while none are loaded, and
    ''' entries with duplicate Identifier values are skipped. The loaded flag is set only when at
    ''' least one package comes back, so a Nothing or empty result lets a later call try again.
    ''' </summary>
    Private Sub LoadDocumentNode(ByVal node As TreeNode)
        If StringExtension.Equals(node.Name, "96CE73CD-8310-4884-B79D-E487AE6C8B66") Then
            mCurrentSelectPath = GetFullPath(node)
        Else
            mCurrentSelectPath = GetFullPath(tvwLeft.SelectedNode())
        End If

        If Not mSharingPackagesLoaded AndAlso mSharingPackages.Count = 0 Then
            ShowNodeLoading(False, node)

            '获取本地通过文档共享的软件列表
            Dim lists As List(Of FileSharingPackageInfo) = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, True, False)
            If lists IsNot Nothing Then
                If lists.Count > 0 Then
                    For Each info In lists
                        If mSharingPackages.ContainsKey(info.Identifier) Then
                            Continue For
                        End If
                        mSharingPackages.Add(CType(info, PackageInfo).Identifier, info)
                    Next
                    mSharingPackagesLoaded = True
                End If
            End If

            ' Paired with the earlier ShowNodeLoading(False) call, it brackets the device query on
            ' the same node.
            ShowNodeLoading(True, node)
        End If

        ' Runs even when the fetch returned nothing, working from whatever mSharingPackages
        ' already holds.
        ListSharingApps()
        RecordNodeLoad(node)
    End Sub

    ''' <summary>
    ''' Climbs to the parent while GetParentNode returns a node and the current name starts with the
    ''' given prefix. It stops at the first node without that prefix or at a node with no parent,
    ''' and that node is then matched against the categories.
    ''' </summary>
    Private Sub SetFileSharingType(ByVal node As TreeNode)
        Do While GetParentNode(node) IsNot Nothing AndAlso node.Name.StartsWith("0FB1A4E1-92D7-4889-B59F-DA7BAADE8B1B")
            node = node.Parent
        Loop

        ' iPad and UsbDev are matched on the full path, the others on the node name. If nothing
        ' matches, mSelectedSharingType keeps the category it had before.
        If node.Name = FileSharingType.Audio.ToString() Then
            mSelectedSharingType = FileSharingType.Audio
        ElseIf GetFullPath(node) = FileSharingType.iPad.ToString() Then
            mSelectedSharingType = FileSharingType.iPad
        ElseIf node.Name = FileSharingType.Photo.ToString() Then
            mSelectedSharingType = FileSharingType.Photo
        ElseIf node.Name = FileSharingType.Video.ToString() Then
            mSelectedSharingType = FileSharingType.Video
        ElseIf GetFullPath(node) = FileSharingType.UsbDev.ToString() Then
            mSelectedSharingType = FileSharingType.UsbDev
        ElseIf node.Name = FileSharingType.iPhone.ToString() Then
            mSelectedSharingType = FileSharingType.iPhone
        ElseIf node.Name = FileSharingType.Document.ToString() Then
            mSelectedSharingType = FileSharingType.Document
        End If
    End Sub

End Class
End Namespace
