' Fills the form's left tree view in two ways. One way shows a connected device with a single
' file-sharing app beneath it. The other way shows a flat list of file-sharing apps, loaded off
' the UI thread. StartLoadApps runs LoadAppsThreadRun in the background: it fetches the packages
' without icons, FillAppTree builds the nodes on the UI thread, and LoadAppIcons then fetches
' icons node by node and pushes them to the tree in batches through SetAppIcons. Nodes,
' mSharingPackages entries and image keys are all keyed by the package Identifier, which ties
' these steps together.
Imports Welmero.Device
Imports quameVik.components
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

	''' <summary>
	''' Must be set before LoadFileSharingAppTree runs, which reads its Name and Identifier and
	''' stores the opened AFC handle in HAfc.
	''' </summary>
	Private mFileSharingApp As FileSharingPackageInfo
	''' <summary>
	''' Held so StartLoadApps can tell whether a load is still running.
	''' </summary>
	Private mAppLoadThread As Thread

#Region "应用程序"

	''' <summary>
	''' When the device is missing or disconnected, the tree is only cleared, and EndUpdate is still
	''' called so BeginUpdate stays balanced.
	''' </summary>
	Private Sub LoadFileSharingAppTree()
		With tvwLeft
			Dim mNode As TreeNode = Nothing
			Dim mAppNode As TreeNode = Nothing

            .BeginUpdate()
            .Nodes.Clear()
            .ImageList = GetAppFileImageList()
            .ShowLines = True
            .ShowPlusMinus = True
            .FullRowSelect = True
            .ItemHeight = 32
            .Indent = 20

            If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
                mAppNode = .Nodes.Add(DeviceNodeKey, mDevice.DeviceName, DeviceImageKey)
                mAppNode.SelectedImageKey = "FileSharing"
                mAppNode.Tag = TreeNodeType.Device
                mNode = mAppNode.Nodes.Add(AppDocumentsKey, mFileSharingApp.Name, 2)
                mNode.Tag = TreeNodeType.FileSharingApp
                ' The documents AFC handle has to be opened here because LoadPhoto receives it to
                ' read the app's contents.
                mFileSharingApp.HAfc = mDevice.GetAfcByFileSharing(mFileSharingApp.Identifier, HouseArrestType.VendDocuments, True)
                LoadPhoto(mNode, True, mFileSharingApp.HAfc)
                .EndUpdate()
                .SelectedNode = mNode
                mAppNode.Expand()
            Else
                .EndUpdate()
            End If
		End With
	End Sub

	Private Sub StartLoadApps(Optional ByVal isClearAllCache As Boolean = False)
		' A call made while a load is running is dropped along with its isClearAllCache value; it
		' is not queued.
		If mAppLoadThread IsNot Nothing AndAlso mAppLoadThread.IsAlive Then Exit Sub

		mAppLoadThread = New Thread(AddressOf LoadAppsThreadRun)
		' As a background thread it does not keep the process alive if the form closes mid-load.
		mAppLoadThread.IsBackground = True
		' The flag is boxed for the thread start and unboxed with CBool in LoadAppsThreadRun.
		mAppLoadThread.Start(isClearAllCache)
	End Sub

	Private Sub LoadAppsThreadRun(ByVal c As Object)
		Dim isClearAllCache As Boolean = CBool(c)
		ShowPanels(True, False, False, True, False, False)

        ' Icons are not fetched here; LoadAppIcons fetches them per node once the tree is filled.
        Dim mFileSharingPackage = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, isClearAllCache, True)
        ShowNoApp(mFileSharingPackage Is Nothing OrElse mFileSharingPackage.Count = 0)
        FillAppTree(mFileSharingPackage)
        LoadAppIcons()

		ShowPanels(False, False, False, False, False, False)
		SelectFirstApp()
	End Sub

	''' <summary>
	''' Called from the worker thread, it re-invokes itself on the UI thread with the same list.
	''' </summary>
	Private Sub FillAppTree(ByVal lstInfos As List(Of FileSharingPackageInfo))
		If lstInfos Is Nothing Then lstInfos = New List(Of FileSharingPackageInfo)
		If InvokeRequired Then
			Invoke(New FillAppTreeHandler(AddressOf FillAppTree), lstInfos)
		Else
			With tvwLeft
				.BeginUpdate()
				.Nodes.Clear()
				.ShowLines = False
				.ShowPlusMinus = False
				.ShowRootLines = False
				.FullRowSelect = True
				.ItemHeight = 40
				.Indent = 10
				.HotTracking = False
				.ImageList = mAppTreeImageList
				.DrawMode = TreeViewDrawMode.OwnerDrawAll

				tvwLeft.SuspendLayout()
				Dim mNode As TreeNode = Nothing
				For Each mInfo In lstInfos
					' For a duplicate identifier the first package info is kept, but a node is
					' still added for each entry.
					If Not mSharingPackages.ContainsKey(mInfo.Identifier) Then
						mSharingPackages.Add(mInfo.Identifier, mInfo)
					End If

					Application.DoEvents()
					Dim iconKey As String = String.Empty
					If mInfo.AppIcon IsNot Nothing Then
						tvwLeft.ImageList.Images.Add(mInfo.Identifier, mInfo.AppIcon)
						tvwLeft.ImageAdd(mInfo.Identifier, mInfo.AppIcon)
						iconKey = mInfo.Identifier
					Else
						' Apps without an icon get the shared "Applications" image until LoadAppIcons
						' loads their own.
						iconKey = "Applications"
					End If
					mNode = tvwLeft.Nodes.Add(mInfo.Identifier, mInfo.Name, iconKey)
					mNode.SelectedImageKey = iconKey
					mNode.Tag = TreeNodeType.FileSharing
				Next
				tvwLeft.ResumeLayout()
				.EndUpdate()
			End With

			' This empties the caller's list too, because Invoke passes the same list object.
			lstInfos.Clear()
			lstInfos = Nothing
		End If
	End Sub

	''' <summary>
	''' For each node it skips apps it does not know or that already have an image key, and gives
	''' those nodes their own name as ImageKey. For the rest it reads the icon from the device and
	''' queues the package for a batched update.
	''' </summary>
	Private Sub LoadAppIcons()
		Dim temp As New Dictionary(Of String, FileSharingPackageInfo)
		For Each node As TreeNode In tvwLeft.Nodes
			Dim info As FileSharingPackageInfo = Nothing
			Dim tmpImg As Image = Nothing
			Application.DoEvents()
			' The check runs before each node, so with 32 apps that have icons, 15 are flushed at
			' the 16th node, 15 at the 31st, and the last 2 after the loop.
			If temp.Count = 15 Then
				SetAppIcons(temp)
				temp.Clear()
			End If

			If Not mSharingPackages.ContainsKey(node.Name) Then
				SetNodeIcon(node, Nothing, Nothing)
				Continue For
			End If
			If tvwLeft.ImageList.Images.ContainsKey(node.Name) Then
				SetNodeIcon(node, Nothing, Nothing)
				Continue For
			End If
			info = mSharingPackages(node.Name)
			tmpImg = mDevice.GetAppIconByIdentifier(info.Identifier, info.Version)
			Application.DoEvents()
			If tmpImg IsNot Nothing AndAlso Not temp.ContainsKey(node.Name) Then
				temp.Add(node.Name, info)
			End If
			If tmpImg IsNot Nothing Then
				info.AppIconOriginal = tmpImg
				SetNodeIcon(node, info, tmpImg)
			End If
		Next
		SetAppIcons(temp)
		temp.Clear()
		temp = Nothing
	End Sub

	''' <summary>
	''' Nodes(key) finds nodes by Name, which FillAppTree set to the identifier, so each cloned icon
	''' lands on its own app's node.
	''' </summary>
	Private Sub SetAppIcons(ByVal dictInfo As Dictionary(Of String, FileSharingPackageInfo))
		If InvokeRequired Then
            Invoke(New SetAppIconsHandler(AddressOf SetAppIcons), dictInfo)
		Else
			With tvwLeft
				.SuspendLayout()
				For Each key In dictInfo.Keys
                    .ImageList.Images.Add(key, dictInfo(key).AppIconOriginal.Clone())
                    Dim node = tvwLeft.Nodes(key)
                    If node IsNot Nothing AndAlso tvwLeft.ImageList.Images.ContainsKey(key) Then
                        node.ImageKey = key
                        node.SelectedImageKey = key
                    End If
                Next
				.ResumeLayout()
			End With
		End If
	End Sub

    ''' <summary>
    ''' With no package or no image it only sets the node's ImageKey to its name. Otherwise it
    ''' stores a thumbnail sized to the ImageList under the identifier.
    ''' </summary>
    Private Sub SetNodeIcon(ByVal c As TreeNode, ByVal e As FileSharingPackageInfo, ByVal g As Image)
        If Me.InvokeRequired Then
            Me.Invoke(New SetNodeIconHandler(AddressOf SetNodeIcon), c, e, g)
        Else
            If e Is Nothing Then
                c.ImageKey = c.Name
                Return
            End If
            If g Is Nothing Then
                c.ImageKey = c.Name
                Return
            End If
			Dim bigImage = Utility.GetThumbnail(g, tvwLeft.ImageList.ImageSize, isEnableBgColor:=False, adjustSize:=True, isCircle:=False, bgColor:=Color.Transparent)
            If bigImage Is Nothing OrElse tvwLeft.TreeViewImage.ContainsKey(e.AppIdentifier) Then Return
            tvwLeft.ImageAdd(e.Identifier, bigImage)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Registers the "Device" and "FileSharing" keys that LoadFileSharingAppTree's device node
    ''' uses, in both the left tree and mAppTreeImageList.
    ''' </summary>
    Private Sub AddDeviceImages()
        tvwLeft.ImageAdd("Device", My.Resources.deviceStatusBarIcon)
        tvwLeft.ImageAdd("FileSharing", My.Resources.文档.ToBitmap)
        mAppTreeImageList.Images.Add("Device", My.Resources.deviceStatusBarIcon)
        mAppTreeImageList.Images.Add("FileSharing", My.Resources.文档.ToBitmap)
        ImageAdd(tvwRight, "FileSharing", My.Resources.文档.ToBitmap)
    End Sub

    Private Sub ArrangeButtons()
        If mFormType = FileFormType.FileSystem OrElse mFormType = FileFormType.UDisk Then
            SplitContainer1.Panel1Collapsed = False

            btnNewFolder.Left = btnGoUpControl.Left
        End If
        ' btnUpload takes btnNewFolder's Top before btnNewFolder moves, so this order sets the
        ' upload button's vertical position.
        btnUpload.Location = New Point(Me.tlbStrip.Right + 10, btnNewFolder.Top)
        btnNewFolder.Location = New Point(btnUpload.Right + 10, Me.tlbStrip.Top)
        Me.PackageInfoDetail.Location = New Point(btnNewFolder.Right + 10, btnNewFolder.Top)
    End Sub

End Class
End Namespace
