Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.DeviceEvents (apps installed or removed while the screen is open) calls.</summary>
Partial Public Class frmFile

    ''' <summary>The apps that share files, by identifier (empty until read).</summary>
    Private Sub InitLookupFields()
        Me.mSharingPackages = New Dictionary(Of String, FileSharingPackageInfo)
    End Sub

    ''' <summary>Reloads the nodes under the node (see LoadTreeNodes).</summary>
    Private Sub LoadTreeNode(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        LoadTreeNodes(nodeType, node)
    End Sub

    ''' <summary>
    ''' Fills the node again: for FileSharing with the phone's apps that share files (read from
    ''' the phone when the screen holds none yet), else with the folders of the node's folder.
    ''' </summary>
    Private Sub LoadTreeNodes(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        If node Is Nothing OrElse mDevice Is Nothing Then Return
        If Me.mSharingPackages Is Nothing Then Me.mSharingPackages = New Dictionary(Of String, FileSharingPackageInfo)
        tvwLeft.BeginUpdate()
        node.Nodes.Clear()
        If nodeType = TreeNodeType.FileSharing Then
            If Me.mSharingPackages.Count = 0 Then
                Dim packages As List(Of FileSharingPackageInfo) = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, False, True)
                If packages IsNot Nothing Then
                    For Each info As FileSharingPackageInfo In packages
                        If Not Me.mSharingPackages.ContainsKey(info.Identifier) Then Me.mSharingPackages.Add(info.Identifier, info)
                    Next
                End If
            End If
            For Each info As FileSharingPackageInfo In Me.mSharingPackages.Values
                Dim child As TreeNode = node.Nodes.Add(info.Identifier, info.Name, "FileSharing")
                child.SelectedImageKey = child.ImageKey
                child.Tag = TreeNodeType.FileSharing
            Next
        Else
            AddFolderNodes(node)
            For Each child As TreeNode In node.Nodes
                child.Tag = nodeType
            Next
        End If
        tvwLeft.EndUpdate()
        Me.mAppsChanged = False
    End Sub

    ''' <summary>The package reader has read this screen's apps again (ReloadPackageReader): the folder shown is listed again.</summary>
    Private Sub OnPackageReloadCompleted(ByVal packages As List(Of PackageInfo), ByVal tg As String)
        If Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of List(Of PackageInfo), String)(AddressOf OnPackageReloadCompleted), packages, tg)
            Return
        End If
        If mDevice Is Nothing OrElse Not String.Equals(tg, (Me.Name & mDevice.Identifier).ToLower(), StringComparison.Ordinal) Then Return
        RefreshFileList()
    End Sub

End Class

''' <summary>The app list's defaults as the file screens ask for them.</summary>
Public NotInheritable Class AppManager

    Private Sub New()
    End Sub

    ''' <summary>The defaults of the apps' list.</summary>
    Public Shared ReadOnly mApplication As New AppManagerDefaults()

End Class

''' <summary>The defaults AppManager.mApplication gives.</summary>
Public NotInheritable Class AppManagerDefaults

    ''' <summary>The image key of an app that has no icon of its own (the tree's shared "Applications" image).</summary>
    Public ReadOnly Property DefaultAppID As String
        Get
            Return "Applications"
        End Get
    End Property

End Class

End Namespace
