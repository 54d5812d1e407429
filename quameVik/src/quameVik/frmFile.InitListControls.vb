' Builds the left-hand tree view of a device file browser in one of three layouts: a full tree
' with applications and file-system branches, a single documents branch, or a flat owner-drawn
' list of sharing categories. Each builder clears tvwLeft inside a BeginUpdate/EndUpdate pair,
' adds nodes keyed by enum names or device folder paths, tags each node with a TreeNodeType, and
' then selects a starting node. The full tree also loads the node-label fields from the language
' table. When TuiApp is found, it subscribes to the device's uninstall event so the handler can
' blank that app's entry in dicTuiAppList.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Key of the single user-application node built when the device is not jailbroken.
    ''' </summary>
    Private strFileSharingNodeKey As String
    ''' <summary>
    ''' Maps a string key to package info; the uninstall handler blanks the entry whose key equals
    ''' the device's TuiApp SKU.
    ''' </summary>
    Private dicTuiAppList As Dictionary(Of String, FileSharingPackageInfo)
    ''' <summary>
    ''' Node label fields are read from the language table each time InitListControls runs;
    ''' InitUDiskListControls also sets strDocumentsNode.
    ''' </summary>
    Private strDocumentsNode As String
    Private strApplicationNodeKey As String
    Private strInstallousNode As String
    Private strCydiaNode As String
    Private strUserApplicationNode As String
    Private strSystemApplicationNode As String
    Private strTuiAppNode As String
    ''' <summary>
    ''' Decides both whether the TuiApp node is added and whether the uninstall event is subscribed.
    ''' </summary>
    Private blnExistsTuiApp As Boolean

#Region "InitListControls"

    ''' <summary>
    ''' Rebuilds the full tree: a device root with favourite, documents, applications and
    ''' file-system children. The jailbreak flag picks which application and file-system children
    ''' appear, and with no connected device the tree is left empty.
    ''' </summary>
    Private Sub InitListControls()
        Dim tnDevice As TreeNode = Nothing
        Dim tnChildNode As TreeNode = Nothing
        Dim tnApplication As TreeNode = Nothing
        Dim strDeviceName As String = Nothing
        Dim tnFileSystem As TreeNode = Nothing
        Dim tvwMain As tbTreeViewEx = Nothing

        Dim dtmStart As DateTime = Now
        ' Labels are loaded before any node is built because the nodes below use them as text.
        strDocumentsNode = Language.GetString("42066")
        strApplicationNodeKey = Language.GetString("41844")
        strInstallousNode = Language.GetString("41984")
        strCydiaNode = Language.GetString("41955")
        strUserApplicationNode = Language.GetString("41909")
        strSystemApplicationNode = Language.GetString("41998")
        strTuiAppNode = Language.GetString("41876")

        tvwMain = tvwLeft
        ' Redrawing is suspended while nodes are cleared and added; both branches below call
        ' EndUpdate so the pair is always closed.
        tvwMain.BeginUpdate()
        tvwMain.Nodes.Clear()
        tvwMain.ShowRootLines = True
        tvwMain.ImageList = imlSmall
        tnDevice = Nothing
        tnChildNode = Nothing

        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            strDeviceName = mDevice.DeviceName
            ' An empty or missing device name falls back to the fixed label iPhone so the root
            ' node always has text.
            If String.IsNullOrEmpty(strDeviceName) Then
                strDeviceName = "iPhone"
            End If

            ' The root is keyed by the enum name, which the later selection looks up.
            tnDevice = tvwMain.Nodes.Add(FileSharingType.FS_DEVICE.ToString(), strDeviceName, TreeIconIndex.Device)
            tnDevice.SelectedImageKey = TreeIconIndex.Device
            tnDevice.Tag = TreeNodeType.Device

            tnChildNode = tnDevice.Nodes.Add(FileSharingType.FS_DEVICE_FRIENDLY_NAME.ToString(), Language.GetString("42038"), TreeIconIndex.MyFaviourite)
            tnChildNode.SelectedImageKey = TreeIconIndex.MyFaviourite
            tnChildNode.Tag = TreeNodeType.MyFavorite

            ' Keyed by the documents folder path, so the path itself identifies the node; iPath is
            ' cast to iPhonePath to reach that folder.
            tnChildNode = tnDevice.Nodes.Add(CType(mDevice.iPath, iPhonePath).DocumentsFolder, strDocumentsNode, TreeIconIndex.MyDocument)
            tnChildNode.SelectedImageKey = TreeIconIndex.MyDocument
            tnChildNode.Tag = TreeNodeType.UDisk

            tnApplication = Nothing
            tnApplication = tnDevice.Nodes.Add(FileSharingType.FS_APPLICATIONS.ToString(), Language.GetString("41558"), TreeIconIndex.Application)
            tnApplication.SelectedImageKey = TreeIconIndex.Application
            tnApplication.Tag = TreeNodeType.Common

            tnFileSystem = Nothing
            tnFileSystem = tnDevice.Nodes.Add("FileSystem", Language.GetString("42034"), TreeIconIndex.List)
            tnFileSystem.SelectedImageKey = TreeIconIndex.List
            tnFileSystem.Tag = TreeNodeType.FileSystem

            If mDevice.Jailbreaked Then
                ' The TuiApp check runs only when VersionNumber is 400 or more. At 399 it is
                ' skipped and blnExistsTuiApp keeps whatever value it held before this call.
                If mDevice.VersionNumber >= 400 Then
                    blnExistsTuiApp = mDevice.CheckTuiApp()
                    If blnExistsTuiApp Then
                        tnChildNode = tnFileSystem.Nodes.Add("TuiApp", strTuiAppNode, TreeIconIndex.TuiApp)
                        tnChildNode.SelectedImageKey = TreeIconIndex.TuiApp
                        tnChildNode.Tag = TreeNodeType.Document
                        ' The blank child makes the tree draw the node as expandable before any
                        ' real children exist.
                        tnChildNode.Nodes.Add("")
                    End If
                End If

                ' The Installous node is added only when CheckFolder reports that folder on the
                ' device.
                If mDevice.CheckFolder(mDevice.iPath.InstallousFolder) Then
                    tnChildNode = tnApplication.Nodes.Add(mDevice.iPath.InstallousFolder, strInstallousNode, TreeIconIndex.List)
                    tnChildNode.SelectedImageKey = TreeIconIndex.List
                    tnChildNode.Tag = TreeNodeType.Installous
                    SetNodeExpandable(tnChildNode, True)
                End If

                mDevice.CheckFolder(mDevice.iPath.CydiaFolder)
                ' The Cydia node is added whatever CheckFolder returned.
                tnChildNode = tnApplication.Nodes.Add(mDevice.iPath.CydiaFolder, strCydiaNode, TreeIconIndex.List)
                tnChildNode.SelectedImageKey = TreeIconIndex.List
                tnChildNode.Tag = TreeNodeType.Cydia
                SetNodeExpandable(tnChildNode, True)

                ' User and system application nodes are keyed by their folder paths and get blank
                ' children so they show as expandable.
                tnChildNode = tnApplication.Nodes.Add(CType(mDevice.iPath, iPhonePath).UserApplictionFolder, strUserApplicationNode, TreeIconIndex.Application)
                tnChildNode.SelectedImageKey = TreeIconIndex.Application
                tnChildNode.Tag = TreeNodeType.UserApp
                tnChildNode.Nodes.Add("")

                tnChildNode = tnApplication.Nodes.Add(CType(mDevice.iPath, iPhonePath).SystemApplictionFolder, strSystemApplicationNode, TreeIconIndex.Application)
                tnChildNode.SelectedImageKey = TreeIconIndex.Application
                tnChildNode.Tag = TreeNodeType.SystemApp
                tnChildNode.Nodes.Add("")

                tnChildNode = tnFileSystem.Nodes.Add(mDevice.iPath.MediaFolder, "Media", TreeIconIndex.MediaFolder)
                tnChildNode.SelectedImageKey = TreeIconIndex.MediaFolder
                tnChildNode.Tag = TreeNodeType.Media
                tnChildNode.Nodes.Add("")
            Else
                ' Without jailbreak the applications branch holds one file-sharing node, labelled
                ' with the user-application text.
                tnChildNode = tnApplication.Nodes.Add(strFileSharingNodeKey, strUserApplicationNode, TreeIconIndex.FileSharing)
                tnChildNode.SelectedImageKey = TreeIconIndex.FileSharing
                tnChildNode.Tag = TreeNodeType.FileSharing
                SetNodeExpandable(tnChildNode, True)
            End If

            ' The Root node is added in both cases, as the last child of the file-system branch.
            tnChildNode = tnFileSystem.Nodes.Add("Root", GetRootFolderName(), TreeIconIndex.Document)
            tnChildNode.SelectedImageKey = TreeIconIndex.Document
            tnChildNode.Tag = TreeNodeType.Root
            tnChildNode.Nodes.Add("")

            ' Selection and expansion happen after EndUpdate; expanding the device, file-system
            ' and applications nodes shows their first level of children.
            tvwMain.EndUpdate()
            tvwMain.SelectedNode = tvwMain.Nodes(FileSharingType.FS_DEVICE.ToString())
            tnDevice.Expand()
            tnFileSystem.Expand()
            tnApplication.Expand()
        Else
            tvwMain.EndUpdate()
        End If

        tvwMain = Nothing
        ' Removing before adding keeps a single subscription when this method runs more than once;
        ' RemoveHandler on a handler that is not attached does nothing.
        If blnExistsTuiApp Then
            RemoveHandler mDevice.UninstallApplicationSucceed, AddressOf UninstallApplicationSucceedMethod
            AddHandler mDevice.UninstallApplicationSucceed, AddressOf UninstallApplicationSucceedMethod
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handles the device's uninstall-success event. When the uninstalled identifier equals the
    ''' TuiApp SKU and dicTuiAppList holds that key, the entry's value is set to Nothing, so the key
    ''' stays while its package info is dropped.
    ''' </summary>
    Private Sub UninstallApplicationSucceedMethod(ByVal sender As Object, ByVal e As UninstallApplicationCompletedEventArgs)
        If Me.mDevice IsNot Nothing AndAlso Me.mDevice.GetTuiAppSKU() = e.Identifier _
                AndAlso dicTuiAppList IsNot Nothing AndAlso dicTuiAppList.Count > 0 _
                AndAlso dicTuiAppList.ContainsKey(Me.mDevice.GetTuiAppSKU()) Then
            dicTuiAppList(Me.mDevice.GetTuiAppSKU()) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Simpler layout with the device root and one documents node, which is handed to InitUDiskNode
    ''' and then selected. Unlike the full tree, it sets no label field other than strDocumentsNode
    ''' and does not touch the TuiApp subscription.
    ''' </summary>
    Private Sub InitUDiskListControls()
        Dim tnUDisk As TreeNode = Nothing
        Dim tnDevice As TreeNode = Nothing
        Dim strDeviceName As String = Nothing
        Dim tvwMain As tbTreeViewEx = Nothing

        strDocumentsNode = Language.GetString("42066")
        tvwMain = tvwLeft
        tvwMain.BeginUpdate()
        tvwMain.Nodes.Clear()
        tvwMain.ImageList = imlSmall
        tvwMain.ShowRootLines = True
        tnDevice = Nothing
        tnUDisk = Nothing

        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            strDeviceName = mDevice.DeviceName
            If String.IsNullOrEmpty(strDeviceName) Then
                strDeviceName = "iPhone"
            End If

            tnDevice = tvwMain.Nodes.Add(FileSharingType.FS_DEVICE.ToString(), strDeviceName, TreeIconIndex.Device)
            tnDevice.SelectedImageKey = TreeIconIndex.Device
            tnDevice.Tag = TreeNodeType.Device

            tnUDisk = tnDevice.Nodes.Add(CType(mDevice.iPath, iPhonePath).DocumentsFolder, strDocumentsNode, TreeIconIndex.UDisk)
            tnUDisk.SelectedImageKey = TreeIconIndex.UDisk
            tnUDisk.Tag = TreeNodeType.UDisk
            InitUDiskNode(tnUDisk)
            tvwMain.EndUpdate()

            ' The lookup uses the same DocumentsFolder path that served as the key when the node
            ' was added.
            tvwMain.SelectedNode = tnDevice.Nodes(CType(mDevice.iPath, iPhonePath).DocumentsFolder)
            tnDevice.Expand()
        Else
            tvwMain.EndUpdate()
        End If

        tvwMain = Nothing
    End Sub

    ''' <summary>
    ''' Builds a flat list of five top-level category nodes with no lines, plus/minus glyphs or root
    ''' lines, fixed 35-pixel rows and OwnerDrawAll, so all node drawing is left to DrawNode
    ''' handling. Each node is keyed by its FileSharingType name and tagged Document.
    ''' </summary>
    Private Sub InitFileSharingList()
        Dim tnItem As TreeNode = Nothing
        Dim tvwMain As tbTreeViewEx = Nothing

        tvwMain = tvwLeft
        tvwMain.BeginUpdate()
        tvwMain.Nodes.Clear()
        tvwMain.ShowLines = False
        tvwMain.ShowPlusMinus = False
        tvwMain.ShowRootLines = False
        tvwMain.FullRowSelect = True
        tvwMain.ItemHeight = 35
        tvwMain.Indent = 10
        tvwMain.HotTracking = False
        tvwMain.ImageList = imlSmall
        tvwMain.DrawMode = TreeViewDrawMode.OwnerDrawAll

        tnItem = Nothing
        ' Nodes are added through tvwLeft, the same control that tvwMain holds.
        tnItem = tvwLeft.Nodes.Add(FileSharingType.FS_FILESHARING_SHARED.ToString(), Language.GetString("41942"), TreeIconIndex.FileSharing)
        tnItem.SelectedImageKey = TreeIconIndex.FileSharing
        tnItem.Tag = TreeNodeType.Document

        tnItem = tvwLeft.Nodes.Add(FileSharingType.FS_IMAGE_LIBRARY.ToString(), Language.GetString("42024"), TreeIconIndex.MobileImage)
        tnItem.SelectedImageKey = TreeIconIndex.MobileImage
        tnItem.Tag = TreeNodeType.Document

        tnItem = tvwLeft.Nodes.Add(FileSharingType.FS_MUSIC_LIBRARY.ToString(), Language.GetString("41833"), TreeIconIndex.Music)
        tnItem.SelectedImageKey = TreeIconIndex.Music
        tnItem.Tag = TreeNodeType.Document

        tnItem = tvwLeft.Nodes.Add(FileSharingType.FS_MOVIE_LIBRARY.ToString(), Language.GetString("42044"), TreeIconIndex.Movie)
        tnItem.SelectedImageKey = TreeIconIndex.Movie
        tnItem.Tag = TreeNodeType.Document

        tnItem = tvwLeft.Nodes.Add(FileSharingType.FS_FILESHARING_SHARED_ERROR.ToString(), Language.GetString("42120"), TreeIconIndex.FileSharingError)
        tnItem.SelectedImageKey = TreeIconIndex.FileSharingError
        tnItem.Tag = TreeNodeType.Document

        ' The shared-files category is selected first, before EndUpdate closes the update block.
        tvwMain.SelectedNode = tvwLeft.Nodes(FileSharingType.FS_FILESHARING_SHARED.ToString())
        tvwMain.EndUpdate()
        tvwMain = Nothing
    End Sub

End Class
End Namespace
