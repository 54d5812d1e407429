' Handles selection in the file manager's left tree and the helpers that depend on it.
' OnAfterSelect records the node type and, for document-sharing nodes, the selected app type, then
' either starts the background app-list load or shows the version-too-low panel.
' setDescriptionFromFileSharingAppType and showPanels fill in and switch the stacked info panels
' from that app type. GetAfcHandle picks the device connection handle for the recorded node type.
' GetPackageIdFromNode walks up the tree to find the owning package. m_documentListView holds a
' pending list view mode, with View.Tile meaning nothing is pending.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    '================================================
    Private m_iPhone As iPhoneDevice
    Private m_iPhoneListView As View
    Private m_CurrentTreeNodeType As TreeNodeType
    Private m_FileListView As tbListView

    Private m_PackageInRoot As String
    Private m_CurrentAfcHandle As IntPtr

    Private m_DocumentSharingPackageInfos As Dictionary(Of String, FileSharingPackageInfo)
    Private m_documentListView As View
    Private m_documentSharingAppDisplayName As Dictionary(Of FileSharingType, String)

    Private m_CurrentFileSharingAppType As FileSharingType
    Private m_CurrentDocumentHandle As IntPtr
    '================================================

    Private Sub OnAfterSelect(ByVal nodeType As TreeNodeType, ByRef treenode As System.Windows.Forms.TreeNode)
        ' Switching to a different node type only resets the list view mode when no document mode
        ' is pending, so a pending mode is not overwritten before it is applied below.
        If nodeType <> m_CurrentTreeNodeType Then
            m_CurrentTreeNodeType = nodeType
            If m_FileListView.View <> m_iPhoneListView AndAlso m_documentListView = View.Tile Then
                m_FileListView.View = m_iPhoneListView
            End If
            m_FileListView.BringToFront()
        End If

        ' A pending document view mode is applied once and then cleared back to Tile, so later
        ' selections fall back to m_iPhoneListView.
        If m_documentListView <> View.Tile Then
            m_FileListView.View = m_documentListView
            m_documentListView = View.Tile
        End If

        If nodeType = TreeNodeType.DocumentFileSharing Then
            ' The node's Name is matched against each app type's enum name. If nothing matches,
            ' m_CurrentFileSharingAppType keeps its previous value.
            For Each selAppType As FileSharingType In m_documentSharingAppDisplayName.Keys
                If treenode.Name = selAppType.ToString() Then
                    m_CurrentFileSharingAppType = selAppType
                    Exit For
                End If
            Next

            If plnSelectOtherApp.Visible Then
                initSelectOtherAppPanel()
            End If
            ' Only devices at or above this version number get the background load; older ones get
            ' the background panel plus the version-too-low panel.
            If m_iPhone.VersionNumber >= 400 Then
                ' The tree node is passed to the worker as its argument. If a load is already
                ' running, no second one is queued; the loading form call is made and the method
                ' returns.
                If Not bgwGetiTunesSharingAppList.IsBusy Then
                    bgwGetiTunesSharingAppList.RunWorkerAsync(treenode)
                Else
                    showLoadingForm(False, Nothing)
                    Return
                End If
            Else
                showPanels(True, False, False, False, True)
            End If
        End If
    End Sub

    Private Function GetCurrentFileSharingAppName() As String
        Dim selFileSharingAppType As String = ""
        ' The dictionary indexer throws KeyNotFoundException if the current app type has no
        ' display name entry; the empty initial value is never returned.
        selFileSharingAppType = m_documentSharingAppDisplayName(m_CurrentFileSharingAppType)
        Return selFileSharingAppType
    End Function

    Private Sub setDescriptionFromFileSharingAppType()
        ' This generic icon is replaced by a specific thumbnail in every listed case except
        ' PdanetPlus. Any type not listed keeps it, and its panel visibility is left unchanged.
        pic_Review.Image = GetFileSharingAppIcon(m_CurrentFileSharingAppType)
        lblDownloadApp.Text = String.Format(Language.GetString("DOWNLOAD_AND_INSTALL_APP"), GetFileSharingAppName(m_CurrentFileSharingAppType))
        ' Places the download button 5 pixels past the label's right edge on the same row. It
        ' reads the label's width after the text assignment above.
        Me.btnDownloadApp.Location = New Point(Me.lblDownloadApp.Location.X + Me.lblDownloadApp.Width + 5, Me.lblDownloadApp.Location.Y)
        lblNoInstallDocumentApp.Text = String.Format(Language.GetString("NO_INSTALL_DOCUMENT_OPEN_APP"), GetFileSharingAppName(m_CurrentFileSharingAppType))

        Select Case m_CurrentFileSharingAppType
            Case FileSharingType.iADServer
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_DefaultApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), "", GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)

            Case FileSharingType.oPlayer
                If m_iPhone.ProductType.ToLower().Contains("") Then
                    pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_oPlayer_iPad, pic_Review.Size)
                Else
                    pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_oPlayer, pic_Review.Size)
                End If
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), Language.GetString(""), GetFileSharingAppName(m_CurrentFileSharingAppType) & String.Format("", Language.GetString("")))
                showPanels(True, False, True, False, False, False)

            Case FileSharingType.ipadoSpreadsheets
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_FileApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString("FILESHARING_DESCRIPTION"), Language.GetString("CAN_MANAGE_FILE"), GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)

            Case FileSharingType.Stanza
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_DefaultApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), "", GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)

            Case FileSharingType.Box
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_FileApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), "", GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)

            Case FileSharingType.Airmore
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_DefaultApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), "", GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)

            ' PdanetPlus shows the pnltbTui panel with a loading image instead of the document
            ' panel and leaves lblNoInstallAppDescription unchanged.
            Case FileSharingType.PdanetPlus
                showPanels(True, True, False, False, False, False)
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_Loading, pic_Review.Size)

            Case FileSharingType.Dropbox
                pic_Review.Image = Utility.GetThumbnail(My.Resources.FileManage_DefaultApp, pic_Review.Size)
                lblNoInstallAppDescription.Text = String.Format(Language.GetString(""), "", GetFileSharingAppName(m_CurrentFileSharingAppType))
                showPanels(True, False, True, False, False, False)
        End Select
    End Sub

    ''' <summary>
    ''' Each flag sets one panel's visibility. The last one is optional and defaults to False, so
    ''' five-argument calls also hide the AFC failure panel.
    ''' </summary>
    Private Sub showPanels(ByVal pnltbTuiBackgroundVisible As Boolean, _
                           ByVal pnltbTuiVisible As Boolean, _
                           ByVal pnlDocumentVisible As Boolean, _
                           ByVal pnlLoadingVisible As Boolean, _
                           ByVal pnlDeviceVersionIsTooLowVisible As Boolean, _
                           Optional ByVal pnlLoadAfcFailureVisible As Boolean = False)
        ' Visible is only written when it differs, which skips redundant visibility changes and
        ' their layout work.
        If Me.pnltbTuiBackground.Visible <> pnltbTuiBackgroundVisible Then
            Me.pnltbTuiBackground.Visible = pnltbTuiBackgroundVisible
        End If
        If Me.pnltbTui.Visible <> pnltbTuiVisible Then
            Me.pnltbTui.Visible = pnltbTuiVisible
        End If
        If Me.pnlDocument.Visible <> pnlDocumentVisible Then
            Me.pnlDocument.Visible = pnlDocumentVisible
        End If
        If Me.pnlLoading.Visible <> pnlLoadingVisible Then
            ' The loading label text is refreshed whenever the loading panel is shown or hidden,
            ' not only when it is shown.
            lblLoadingDocumentSharing.Text = Language.GetString("LOADING_DOCUMENT_SHARING")
            Me.pnlLoading.Visible = pnlLoadingVisible
        End If
        If Me.pnlDeviceVersionIsTooLow.Visible <> pnlDeviceVersionIsTooLowVisible Then
            Me.pnlDeviceVersionIsTooLow.Visible = pnlDeviceVersionIsTooLowVisible
        End If
        If Me.pnlLoadAfcFailure.Visible <> pnlLoadAfcFailureVisible Then
            Me.pnlLoadAfcFailure.Visible = pnlLoadAfcFailureVisible
        End If

        ' The background panel's z-order follows its visibility flag, so when it is visible it
        ' sits above the other panels.
        If pnltbTuiBackgroundVisible Then
            Me.pnltbTuiBackground.BringToFront()
        Else
            Me.pnltbTuiBackground.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Matches on item Name case-insensitively through ToLower and updates only the first match; if
    ''' nothing matches, nothing changes.
    ''' </summary>
    Private Sub UpdateItemDescription(ByVal sourceFilePath As String, ByVal descriptonFilePath As String)
        For Each item As ListViewItem In Me.m_FileListView.Items
            If item.Name.ToLower() = sourceFilePath.ToLower() Then
                SetItemDescription(item, descriptonFilePath)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the third subitem (index 2); items with fewer subitems raise
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetItemDescription(ByRef item As ListViewItem, ByVal sourceDescriptonFilePath As String)
        item.SubItems(2).Text = sourceDescriptonFilePath
    End Sub

    ''' <summary>
    ''' Same case-insensitive first-match lookup as UpdateItemDescription. It returns an empty
    ''' string when no item matches or the subitem text is empty.
    ''' </summary>
    Private Function GetItemDescription(ByVal sourceFilePath As String) As String
        Dim result As String = ""
        Dim descriptonFilePath As Object
        For Each item As ListViewItem In Me.m_FileListView.Items
            If item.Name.ToLower() = sourceFilePath.ToLower() Then
                descriptonFilePath = item.SubItems(2).Text
                If Not String.IsNullOrEmpty(CStr(descriptonFilePath)) Then
                    result = CStr(descriptonFilePath)
                End If
                Exit For
            End If
        Next
        Return result
    End Function

    Private Function CheckPathPrefix(ByVal sourceFilePath As String) As String
        If sourceFilePath.StartsWith("") Then
            Return sourceFilePath
        End If
        Return ""
    End Function

    Private Function GetCurrentAfcHandle() As IntPtr
        Return GetAfcHandle(Me.m_CurrentTreeNodeType)
    End Function

    ''' <summary>
    ''' Maps node type to handle: both file-sharing node types use m_CurrentAfcHandle, FileSearch
    ''' uses m_CurrentDocumentHandle, and every other type uses the device's default handle. For
    ''' example, FileSearch returns m_CurrentDocumentHandle.
    ''' </summary>
    Private Function GetAfcHandle(ByVal selTreeNodeType As TreeNodeType) As IntPtr
        Dim handle As IntPtr = IntPtr.Zero
        Select Case selTreeNodeType
            Case TreeNodeType.iTunesFileSharing, TreeNodeType.DocumentFileSharing
                handle = m_CurrentAfcHandle
            Case TreeNodeType.FileSearch
                handle = m_CurrentDocumentHandle
            Case Else
                handle = m_iPhone.DefaultAfcHandle
        End Select
        Return handle
    End Function

    Private Function UpdateAllowDrop() As Boolean
        Dim result As Boolean = True
        ' Assumes the tree has a selected node; a Nothing SelectedNode raises
        ' NullReferenceException here.
        Dim selNodeName As String = tvwLeftDocument.SelectedNode.Name
        ' Dropping is disabled, and False returned, only when the selected node is the package
        ' root node itself.
        If selNodeName <> m_PackageInRoot Then
            m_FileListView.AllowDrop = True
        Else
            m_FileListView.AllowDrop = False
            result = False
        End If
        Return result
    End Function

    Private Function ReplacePackagePrefix(ByVal sourceFilePath As String) As String
        Dim result As String = sourceFilePath
        Dim index As Integer = sourceFilePath.IndexOf("")
        ' The prefix is removed only when the text before the found separator is a known package
        ' key. The separator itself stays at the start of the result.
        If index > 0 Then
            Dim packageId As String = sourceFilePath.Substring(0, index)
            If m_DocumentSharingPackageInfos.ContainsKey(packageId) Then
                result = result.Substring(packageId.Length)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Walks from the given node toward the tree root and returns the first node name that is a
    ''' known package key. For example, a folder two levels below a package node checks the folder,
    ''' then its parent, then the package node, and returns that name.
    ''' </summary>
    Private Function GetPackageIdFromNode(ByVal treenode As System.Windows.Forms.TreeNode) As String
        Dim nodeName As String = treenode.Name
        Dim currentNode As System.Windows.Forms.TreeNode = treenode
        Do
            ' Document-sharing nodes are named after enum types, so their names are first
            ' translated to display names before the package lookup.
            If currentNode.Tag IsNot Nothing AndAlso TypeOf currentNode.Tag Is TreeNodeType AndAlso CType(currentNode.Tag, TreeNodeType) = TreeNodeType.DocumentFileSharing Then
                nodeName = GetAppNameFromTypeName(nodeName)
            End If
            If m_DocumentSharingPackageInfos.ContainsKey(nodeName) Then
                Return nodeName
            End If
            ' Reaching the package root node or the top of the tree ends the search with an empty
            ' result.
            If nodeName = m_PackageInRoot Then
                Return ""
            End If
            currentNode = currentNode.Parent
            If currentNode Is Nothing Then
                Return ""
            End If
            nodeName = currentNode.Name
        Loop
    End Function

    ''' <summary>
    ''' Linear search over the display-name keys by enum name; returns an empty string when no type
    ''' matches.
    ''' </summary>
    Private Function GetAppNameFromTypeName(ByVal typeName As String) As String
        Dim appName As String = ""
        For Each selAppType As FileSharingType In m_documentSharingAppDisplayName.Keys
            If typeName = selAppType.ToString() Then
                appName = m_documentSharingAppDisplayName(selAppType)
                Exit For
            End If
        Next
        Return appName
    End Function
End Class
End Namespace
