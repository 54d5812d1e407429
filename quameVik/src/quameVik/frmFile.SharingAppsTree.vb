Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.LoadAppTree (the tree of the apps that share files, and of one app's files) calls.</summary>
Partial Public Class frmFile

    Private Delegate Sub FillAppTreeHandler(ByVal lstInfos As List(Of FileSharingPackageInfo))
    Private Delegate Sub SetAppIconsHandler(ByVal dictInfo As Dictionary(Of String, FileSharingPackageInfo))
    Private Delegate Sub SetNodeIconHandler(ByVal node As TreeNode, ByVal info As FileSharingPackageInfo, ByVal img As Image)

    ''' <summary>The app the screen was made for (FileSharingApp: its files only).</summary>
    Private Sub OnPackageGiven(ByVal package As FileSharingPackageInfo)
        mFileSharingApp = package
    End Sub

    ''' <summary>The image list of the tree of one app's files (its small icons).</summary>
    Private Function GetAppFileImageList() As ImageList
        Return imlSmall
    End Function

    ''' <summary>The key of the phone's node (as the other trees key it).</summary>
    Private ReadOnly Property DeviceNodeKey As String
        Get
            Return FileSharingType.FS_DEVICE.ToString()
        End Get
    End Property

    ''' <summary>The image key of the phone's node.</summary>
    Private ReadOnly Property DeviceImageKey As String
        Get
            Return "Device"
        End Get
    End Property

    ''' <summary>The key (path in the app's shared area) of the app's node: its Documents folder.</summary>
    Private ReadOnly Property AppDocumentsKey As String
        Get
            Return LocalDirectory.FileSharing_Document
        End Get
    End Property

    ''' <summary>
    ''' Adds the folders of the node's folder (read through the connection given) under it; with
    ''' blnSubFolders each that holds folders gets the expand glyph (an empty child).
    ''' </summary>
    Private Sub LoadPhoto(ByVal node As TreeNode, ByVal blnSubFolders As Boolean, ByVal hAfc As IntPtr)
        If node Is Nothing OrElse mDevice Is Nothing OrElse hAfc = IntPtr.Zero Then Return
        node.Nodes.Clear()
        Dim names As String() = mDevice.GetDirectories(hAfc, node.Name)
        If names Is Nothing Then Return
        Array.Sort(names, StringComparer.OrdinalIgnoreCase)
        For Each name As String In names
            Dim child As TreeNode = node.Nodes.Add(CombineDevicePath(node.Name, name), name, "Fold")
            child.SelectedImageKey = "Foldo"
            child.Tag = TreeNodeType.FileSharingApp
            If blnSubFolders Then
                Dim subNames As String() = mDevice.GetDirectories(hAfc, child.Name)
                If subNames IsNot Nothing AndAlso subNames.Length > 0 Then child.Nodes.Add("")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the panels over the file list: the ground panel and on it the documents, helper app,
    ''' loading, phone-too-old and connection-failed panels (all False: the file list alone).
    ''' </summary>
    Private Sub ShowPanels(ByVal showGround As Boolean, ByVal showDocument As Boolean, ByVal showTui As Boolean, ByVal showLoading As Boolean, ByVal showVersionTooLow As Boolean, ByVal showAfcFailure As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean, Boolean, Boolean, Boolean, Boolean, Boolean)(AddressOf ShowPanels), showGround, showDocument, showTui, showLoading, showVersionTooLow, showAfcFailure)
            Return
        End If
        pnlDocument.Visible = showDocument
        pnltbTui.Visible = showTui
        pnlLoading.Visible = showLoading
        pnlDeviceVersionIsTooLow.Visible = showVersionTooLow
        pnlLoadAfcFailure.Visible = showAfcFailure
        pnltbTuiBackground.Visible = showGround
        If showGround Then pnltbTuiBackground.BringToFront()
        For Each pnl As Control In New Control() {pnlDocument, pnlDeviceVersionIsTooLow, pnlLoadAfcFailure, pnlLoading}
            If pnl.Visible Then pnl.BringToFront()
        Next
    End Sub

    ''' <summary>No app shares files: the no-app notice shows (else it goes).</summary>
    Private Sub ShowNoApp(ByVal blnNoApp As Boolean)
        ShowNoAppPanel(blnNoApp)
    End Sub

    ''' <summary>The apps are listed: the first is selected (its files show) when none is.</summary>
    Private Sub SelectFirstApp()
        If Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SelectFirstApp))
            Return
        End If
        If tvwLeft.SelectedNode Is Nothing AndAlso tvwLeft.Nodes.Count > 0 Then
            tvwLeft.SelectedNode = tvwLeft.Nodes(0)
        End If
        UpdateListViewItemCount(tvwLeft.Nodes.Count)
    End Sub

    ''' <summary>Adds the image under the key to the tree's images.</summary>
    Private Sub ImageAdd(ByVal tvw As tbTreeViewEx, ByVal key As String, ByVal img As Image)
        If tvw Is Nothing OrElse img Is Nothing Then Return
        tvw.ImageAdd(key, img)
    End Sub

End Class

End Namespace
