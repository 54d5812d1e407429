' Keeps a device-bound file form in step with app installs and uninstalls on the connected device.
' OnConnect attaches install and uninstall handlers for Document, FileSharing, Video and EBook
' forms, and OnDisconnect detaches them before tearing the form down. Both handlers hop to the UI
' thread and update mSharingPackages. Document forms then reload the selected FileSharing node,
' while the other three types add or remove a single tree node. Closing the form unhooks the
' package reader and stops any running upload thread.
Imports System.Threading
Imports quameVik.Core
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase

#Region "Member"
    ''' <summary>
    ''' Small lists hold 16x16 images. Large lists hold 75x75 images, or 65x65 for FileSharing,
    ''' Video and EBook forms, and each Copy list matches its original's settings.
    ''' </summary>
    Private mSmallImageList As ImageList
    Private mLargeImageList As ImageList
    Private mSmallImageListCopy As ImageList
    Private mLargeImageListCopy As ImageList
    Private mAppTreeImageList As ImageList
    Private mCurrentAppIdentifier As String
    ''' <summary>
    ''' Keyed by app identifier and holding only file-sharing-enabled apps. Install adds entries and
    ''' uninstall removes them, so it mirrors the FileSharing nodes in tvwLeft.
    ''' </summary>
    Private mSharingPackages As Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    ''' <summary>
    ''' Set to True just before a Document form reloads its FileSharing node after an install or
    ''' uninstall.
    ''' </summary>
    Private mAppsChanged As Boolean
    Private mParentForm As Form
    Private mAppPackageReader As ApplePackageReader
    ''' <summary>
    ''' Aborted from FormClosing whenever its state is anything but Stopped.
    ''' </summary>
    Private mUploadThread As Thread
#End Region

#Region "Initialize"
    Private Sub InitImageList()
        mSmallImageList = New ImageList()
        mLargeImageList = New ImageList()
        mSmallImageListCopy = New ImageList()
        mLargeImageListCopy = New ImageList()
        mAppTreeImageList = New ImageList()

        mSmallImageList.ColorDepth = ColorDepth.Depth32Bit
        mLargeImageList.ColorDepth = ColorDepth.Depth32Bit
        mSmallImageList.ImageSize = New Size(16, 16)
        mLargeImageList.ImageSize = New Size(75, 75)
        mSmallImageListCopy.ColorDepth = ColorDepth.Depth32Bit
        mLargeImageListCopy.ColorDepth = ColorDepth.Depth32Bit
        mSmallImageListCopy.ImageSize = New Size(16, 16)
        mLargeImageListCopy.ImageSize = New Size(75, 75)
        mAppTreeImageList.ImageSize = New Size(30, 30)
        mAppTreeImageList.ColorDepth = ColorDepth.Depth32Bit
        ' Only the large sizes change here. A Video form, for example, ends with 65x65 large,
        ' 16x16 small and 30x30 app-tree images.
        Select Case Me.mFormType
            Case FileFormType.FileSharing, FileFormType.Video, FileFormType.EBook
                mLargeImageList.ImageSize = New Size(65, 65)
                mLargeImageListCopy.ImageSize = New Size(65, 65)
        End Select
        ' The tree and list views are set up only after every image list is sized.
        Me.InitTreeView()
        Me.InitListView()
    End Sub
#End Region

#Region "Property"
    Public Property tbParent() As Form
        Get
            Return Me.mParentForm
        End Get
        Set(ByVal value As Form)
            Me.mParentForm = value
        End Set
    End Property
#End Region

#Region "Funciton"
    ''' <summary>
    ''' Does nothing when mDevice is Nothing or the form type is not one of the four listed.
    ''' AddHandler is not idempotent, so attaching twice without a detach would run each handler
    ''' twice per event.
    ''' </summary>
    Private Sub SetDeviceEventHandlers(ByVal attach As Boolean)
        If Not Me.mDevice Is Nothing Then
            Select Case Me.mFormType
                Case FileFormType.Document, FileFormType.FileSharing, FileFormType.Video, FileFormType.EBook
                    If attach Then
                        AddHandler mDevice.UninstallApplicationSucceed, AddressOf OnUninstallApplicationSucceed
                        AddHandler mDevice.InstallApplicationSucceed, AddressOf OnInstallApplicationSucceed
                    Else
                        RemoveHandler mDevice.UninstallApplicationSucceed, AddressOf OnUninstallApplicationSucceed
                        RemoveHandler mDevice.InstallApplicationSucceed, AddressOf OnInstallApplicationSucceed
                    End If
            End Select
        End If
    End Sub
#End Region

#Region "Event"
    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
        SetDeviceEventHandlers(True)
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        ' Detaching first means no install or uninstall event can reach the form while it is being
        ' closed or reshown.
        Me.SetDeviceEventHandlers(False)
        If Me.mSharingPackages IsNot Nothing AndAlso Me.mSharingPackages.Count > 0 Then
            Dim info As Welmero.CoreFoundation.FileSharingPackageInfo
            ' Drops each full-size icon fetched from the device in AddFileSharingNode, but the
            ' dictionary entries themselves are kept.
            For Each info In Me.mSharingPackages.Values
                info.AppIconOriginal = Nothing
            Next
        End If
        If Me.mFormType <> FileFormType.Video Then
            Me.Close()
        End If
        ' Only Video forms, which stay open, are shown again after disconnect.
        If Me.mFormType = FileFormType.Video Then
            mApplication.ShowChildForm(Me)
        End If
        ' The base disconnect runs last, after the form has either closed or been reshown.
        MyBase.OnDisconnect(device)
    End Sub

    Private Sub OnInstallApplicationSucceed(ByVal sender As Object, ByVal e As Welmero.Device.InstallApplicationCompletedEventArgs)
        ' When called off the UI thread, re-enters itself through Invoke with the same arguments
        ' and exits, so the body runs once on the UI thread.
        If Me.InvokeRequired Then Me.Invoke(New EventHandler(Of Welmero.Device.InstallApplicationCompletedEventArgs)(AddressOf OnInstallApplicationSucceed), New Object() {sender, e}) : Exit Sub
        If Not e.Info.UIFileSharingEnabled Then Exit Sub
        ' An app already tracked is ignored completely, so its AFC connection is not reopened
        ' either.
        If Me.mSharingPackages.ContainsKey(e.Identifier) Then Exit Sub
        ' If the installed app's identifier matches mCurrentAppIdentifier (case-sensitive), the file-sharing
        ' AFC connection for its documents is opened again.
        If Me.mCurrentAppIdentifier IsNot Nothing AndAlso Me.mCurrentAppIdentifier.Length > 0 AndAlso String.Compare(Me.mCurrentAppIdentifier, e.Info.Identifier, False) = 0 Then
            Me.miTunesFileSharingAfc = mDevice.GetAfcByFileSharing(e.Info.Identifier, HouseArrestType.VendDocuments, False)
        End If
        ' Dictionary.Add throws on an existing key, so this guard on e.Info.Identifier must
        ' precede it.
        If Me.mSharingPackages.ContainsKey(e.Info.Identifier) Then Exit Sub
        Me.mSharingPackages.Add(e.Info.Identifier, e.Info)
        ' Exceptions from the tree update are swallowed, so the dictionary keeps the new entry
        ' even if the node fails to appear.
        Try
            Select Case Me.mFormType
                Case quameVik.FileFormType.Document
                    If Not Me.tvwLeft.SelectedNode Is Nothing Then
                        Me.mAppsChanged = True
                        Me.LoadTreeNode(TreeNodeType.FileSharing, Me.tvwLeft.SelectedNode)
                    End If
                Case quameVik.FileFormType.FileSharing, quameVik.FileFormType.Video, quameVik.FileFormType.EBook
                    Me.AddFileSharingNode(e.Info)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnUninstallApplicationSucceed(ByVal sender As Object, ByVal e As Welmero.Device.UninstallApplicationCompletedEventArgs)
        If Me.InvokeRequired Then Me.Invoke(New EventHandler(Of Welmero.Device.UninstallApplicationCompletedEventArgs)(AddressOf OnUninstallApplicationSucceed), New Object() {sender, e}) : Exit Sub
        ' Identifiers not in the dictionary, such as apps without file sharing, are ignored.
        If Not Me.mSharingPackages.ContainsKey(e.Identifier) Then Exit Sub
        Me.mSharingPackages.Remove(e.Identifier)
        ' If the removed app is the selected node and a download or upload is running, the
        ' transfer is aborted through the abort button handler before its node is removed.
        If Not Me.tvwLeft.SelectedNode Is Nothing AndAlso _
            Me.tvwLeft.SelectedNode.Name = e.Identifier Then
            If Me.mIsDownload OrElse Me.mIsUpload Then
                Me.btnAbrot_Click(btnAbrot, EventArgs.Empty)
            End If
        End If
        Try
            Select Case Me.mFormType
                Case quameVik.FileFormType.Document
                    If Not Me.tvwLeft.SelectedNode Is Nothing Then
                        Me.mAppsChanged = True
                        Me.LoadTreeNode(TreeNodeType.FileSharing, Me.tvwLeft.SelectedNode)
                    End If
                Case quameVik.FileFormType.FileSharing, quameVik.FileFormType.Video, quameVik.FileFormType.EBook
                    ' The dictionary entry is already gone at this point, so RemoveFileSharingNode
                    ' only updates the tree and list.
                    Me.RemoveFileSharingNode(e.Identifier)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' mSharingPackages must already contain info.Identifier, because the fallback branch indexes
    ''' it and would throw otherwise. With an AppIcon, the icon is registered under the identifier
    ''' and the device is not queried. Without one, the node starts on the default app image and a
    ''' PNG is fetched from the device.
    ''' </summary>
    Private Sub AddFileSharingNode(ByVal info As Welmero.CoreFoundation.FileSharingPackageInfo)
        Dim node As TreeNode
        Dim imageKey As String = String.Empty
        If Not info.AppIcon Is Nothing Then
            Me.tvwLeft.ImageList.Images.Add(info.Identifier, info.AppIcon)
            Me.tvwLeft.ImageAdd(info.Identifier, info.AppIcon)
            imageKey = info.Identifier
        Else
            imageKey = AppManager.mApplication.DefaultAppID
        End If
        ' The node key is the app identifier, which is what RemoveByKey and the SelectedNode.Name
        ' comparison in the uninstall handler rely on.
        node = Me.tvwLeft.Nodes.Add(info.Identifier, info.Name, imageKey)
        node.SelectedImageKey = imageKey
        node.Tag = TreeNodeType.FileSharing
        If Me.tvwLeft.ImageList.Images.ContainsKey(node.Name) Then
            node.ImageKey = node.Name
        Else
            Dim package As Welmero.CoreFoundation.FileSharingPackageInfo = Me.mSharingPackages(node.Name)
            Dim icon As Image = iPhoneDeviceHelper.GetDevicePNGData(Me.mDevice, package.Identifier, package.Version)
            If icon IsNot Nothing Then
                package.AppIconOriginal = icon
                ' A clone goes into the list, so the list keeps its own image when OnDisconnect
                ' later sets AppIconOriginal to Nothing.
                Me.tvwLeft.ImageList.Images.Add(node.Name, package.AppIconOriginal.Clone())
                If Me.tvwLeft.ImageList.Images.ContainsKey(node.Name) Then
                    node.ImageKey = node.Name
                    node.SelectedImageKey = node.Name
                    ' The thumbnail is scaled to the tree list's ImageSize and registered through
                    ' ImageAdd, matching the pairing used when AppIcon exists.
                    Dim thumbnail As Image = Welmero.CoreFoundation.Utility.GetThumbnail(icon, Me.tvwLeft.ImageList.ImageSize, False, True, False, Color.Transparent, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    If thumbnail IsNot Nothing Then
                        Me.tvwLeft.ImageAdd(package.Identifier, thumbnail)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub RemoveFileSharingNode(ByVal key As String)
        If Me.mSharingPackages.ContainsKey(key) Then
            Me.mSharingPackages.Remove(key)
        End If
        Dim listView As Welmero.Components.tbListView = Me.GetCurrentListView()
        ' If the removed node was selected, or nothing was selected, there is no selection
        ' afterwards, so the list view is cleared and the buttons are refreshed.
        Me.tvwLeft.Nodes.RemoveByKey(key)
        If Me.tvwLeft.SelectedNode Is Nothing Then
            If Not listView Is Nothing Then
                listView.Clear()
            End If
            Me.UpdateButtonStatus()
        End If
    End Sub

    Private Sub frmFile_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            ' The package reader is unhooked only for a close that is not cancelled, but the
            ' upload thread is aborted either way. Separate Try blocks keep a failure in one step
            ' from skipping the other.
            If Not e.Cancel Then
                If Me.mAppPackageReader IsNot Nothing Then
                    RemoveHandler Me.mAppPackageReader.PackageReloadCompleted, AddressOf OnPackageReloadCompleted
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            If Me.mUploadThread IsNot Nothing AndAlso Me.mUploadThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                Me.mUploadThread.Abort()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshFileList()
    End Sub

#End Region

#Region "Abstract Function"
    Private Sub ShowNoAppPanel(ByVal show As Boolean)
        ' Marshals to the UI thread the same way the install handler does.
        If Me.InvokeRequired Then Me.Invoke(New frmFile.ShowNoAppPanelHandler(AddressOf ShowNoAppPanel), New Object() {show}) : Exit Sub
        ' The no-app panel appears only on FileSharing forms. Asking to show it on any other type
        ' hides it and sends the file panel to the back instead.
        If show AndAlso Me.mFormType = FileFormType.FileSharing Then
            Me.pnlNoApp.BringToFront()
            Me.pnlNoApp.Visible = True
        Else
            Me.mPanelFile.SendToBack()
            Me.pnlNoApp.Visible = False
        End If
    End Sub
#End Region

End Class
End Namespace
