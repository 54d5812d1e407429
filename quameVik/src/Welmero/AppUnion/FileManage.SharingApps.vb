' Lists the file-sharing apps on a connected device, both as large-icon items in the file list
' view and, on the first load, as child nodes under a tree node. The _fileInfo dictionary, keyed
' by app identifier, is the shared cache: once it is non-empty or mAppsLoaded is set, both loaders
' reuse it instead of querying the device again. LoadAppsInBackground fills that cache between two
' SetLoadingState calls, then passes the node to LoadSharingApps to render it. SetLoadingState and
' ShowSelectedNode re-invoke themselves on the form's thread when called from another thread.
Imports Welmero.Utils
Imports Localization
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Work.Device

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' Device whose file-sharing packages are queried when the cache is empty.
    ''' </summary>
    Private dev As iPhoneDevice
    Private _listViewView As System.Windows.Forms.View
    Dim __resSmallIcon As ImageList
    Dim __resLargeIcon As ImageList
    ''' <summary>
    ''' Name of the tree node that the latest load was run for.
    ''' </summary>
    Dim curtn As String
    Dim _lvFiles As Components.tbListView
    Dim mAppsLoaded As Boolean
    Dim mNodesLoaded As Boolean
    Dim _fileInfo As Dictionary(Of String, FileSharingPackageInfo)
    ''' <summary>
    ''' Receives the view mode held in _listViewView just before the list switches to large icons.
    ''' </summary>
    Dim _detailView As View
    Dim _titleText As String

    Private Sub LoadSharingApps(ByVal e As TreeNode, Optional ByVal genFiles As Boolean = False, Optional ByVal noIcon As Boolean = False)
        Dim app As New List(Of FileSharingPackageInfo)()
        Me.curtn = e.Name

        ' A cached run copies the stored apps: with three apps cached, the three are copied and
        ' the device is not contacted.
        If mAppsLoaded OrElse _fileInfo.Count <> 0 Then
            For Each a As FileSharingPackageInfo In _fileInfo.Values
                app.Add(a)
            Next
        Else
            e.Text = Me.Language.GetString("")
            ' Lets the node text change repaint before the blocking device query.
            Application.DoEvents()
            e.Nodes.Clear()
            app = quameVik.iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(dev, noIcon)
        End If

        ' A null or empty result leaves the list and both flags untouched, but the status and path
        ' updates at the end still run.
        If Not app Is Nothing AndAlso app.Count > 0 Then
            mAppsLoaded = True
            _lvFiles.Items.Clear()
            _detailView = Me._listViewView
            _lvFiles.View = View.LargeIcon
            _lvFiles.SuspendLayout()

            For Each i As FileSharingPackageInfo In app
                Dim item As New ListViewItem()
                With item
                    .Name = i.Identifier
                    .Text = i.Name
                    .Tag = Welmero.Components.ListViewItemType.FileDir

                    ' Three blank subitems fill the detail columns for each app row.
                    .SubItems.Add("")
                    .SubItems.Add("")
                    .SubItems.Add("")

                    ' Icon errors are swallowed so one bad icon does not stop the rest of the
                    ' list.
                    Try
                        If Not __resSmallIcon.Images.ContainsKey(i.Identifier) AndAlso Not i.AppIcon Is Nothing Then
                            __resSmallIcon.Images.Add(i.Identifier, i.AppIcon)
                        End If
                        If Not __resLargeIcon.Images.ContainsKey(i.Identifier) AndAlso Not i.AppIconOriginal Is Nothing Then
                            __resLargeIcon.Images.Add(i.Identifier, i.AppIconOriginal)
                        End If
                    Catch ex As Exception
                    End Try

                    ' The key is chosen by the large list only, so an app with just a small icon
                    ' gets an empty key.
                    If __resLargeIcon.Images.ContainsKey(i.Identifier) Then
                        .ImageKey = i.Identifier
                    Else
                        .ImageKey = ""
                    End If
                    ' The item name is the app identifier, so the cache stays keyed by identifier
                    ' and a repeat is ignored.
                    If Not _fileInfo.ContainsKey(.Name) Then _fileInfo.Add(.Name, i)
                End With

                Me._lvFiles.Items.Add(item)

                ' Child nodes are built only on the first non-empty pass and never when genFiles
                ' is set, because mNodesLoaded is set once the loop ends.
                If Not genFiles AndAlso Not mNodesLoaded Then
                    Dim tn As TreeNode = Me.CreateTreeNode(i.Identifier, i.Name, TreeNodeType.iTunesFileSharing)
                    If Not tn Is Nothing Then
                        e.Nodes.Add(tn)
                    End If
                End If
            Next
            UpdateViewState()

            mNodesLoaded = True
            _lvFiles.ResumeLayout()
        End If

        UpdateShowButtonStatus("")
        UpdateButtonStatus()
        Me.lblFilePath.Text = Me.Language.GetString("")
        _titleText = Me.Language.GetString("")
        ' The path follows the tree view's selected node, which need not be e.
        ShowNodePath(GetCurrentTreeView().SelectedNode.Name)
        e.Text = Me.Language.GetString("")
        SwitchThumbnail(_lvFiles)
    End Sub

    Private Sub LoadAppsInBackground(ByVal e As TreeNode)
        Dim fi As New List(Of FileSharingPackageInfo)()

        If e.Name.StartsWith("") Then
            Me.curtn = e.Name
        Else
            Me.curtn = GetCurrentTreeView().SelectedNode.Name
        End If

        If mAppsLoaded OrElse _fileInfo.Count <> 0 Then
            For Each a As FileSharingPackageInfo In _fileInfo.Values
                fi.Add(a)
            Next
        Else
            ' Disables the app button and clears the node's children for the duration of the
            ' query.
            SetLoadingState(False, e)
            fi = quameVik.iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(dev, False)
            SetLoadingState(True, e)
        End If

        If Not fi Is Nothing AndAlso fi.Count > 0 Then
            For Each i As FileSharingPackageInfo In fi
                If Not _fileInfo.ContainsKey(i.Identifier) Then
                    _fileInfo.Add(i.Identifier, i)
                End If
            Next
            mAppsLoaded = True
        End If

        UpdateViewState()
        ' When the cache was filled, the render reuses it; if the query returned nothing,
        ' LoadSharingApps queries the device again.
        LoadSharingApps(e)
    End Sub

    Private Sub SetLoadingState(ByVal loaded As Boolean, Optional ByVal node As TreeNode = Nothing)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLoadingStateCallback(AddressOf SetLoadingState), New Object() {loaded, node})
        ElseIf loaded Then
            ' Both branches set the same tool buttons; only btnUseOtherApp differs between loaded
            ' and busy.
            SetToolButtonsState(True, False, False, True, False, False)
            btnUseOtherApp.Enabled = True
        Else
            btnUseOtherApp.Enabled = False
            SetToolButtonsState(True, False, False, True, False, False)
            If Not node Is Nothing Then
                node.Nodes.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the form's thread, loads the node's children, then shows the selected node's path.
    ''' </summary>
    Private Sub ShowSelectedNode(ByVal e As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New ShowSelectedNodeCallback(AddressOf ShowSelectedNode), New Object() {e})
        Else
            LoadChildNodes(e, True, True)
            ShowNodePath(GetCurrentTreeView().SelectedNode.Name)
        End If
    End Sub

End Class
End Namespace
