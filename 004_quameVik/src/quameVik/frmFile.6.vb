Imports Welmero.Device
Imports quameVik.components
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

	Private U0mRBWuynD As FileSharingPackageInfo
	Private amf As Thread

#Region "应用程序"

	Private Sub amh()
		With tvwLeft
			Dim mNode As TreeNode = Nothing
			Dim mAppNode As TreeNode = Nothing

            .BeginUpdate()
            .Nodes.Clear()
            .ImageList = GBYC08mXj6GfwZH95vZO()
            .ShowLines = True
            .ShowPlusMinus = True
            .FullRowSelect = True
            .ItemHeight = 32
            .Indent = 20

            ' When no device is connected, the tree is left empty.
            If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
                mAppNode = .Nodes.Add(LNGLnHk59XtiCL1JnEp, mDevice.DeviceName, NQ0N6qGIk)
                mAppNode.SelectedImageKey = "FileSharing"
                mAppNode.Tag = TreeNodeType.Device
                mNode = mAppNode.Nodes.Add(nkNKHy5U9MPg7VrDY0a, U0mRBWuynD.Name, 2)
                mNode.Tag = TreeNodeType.FileSharingApp
                U0mRBWuynD.HAfc = mDevice.GetAfcByFileSharing(U0mRBWuynD.Identifier, HouseArrestType.VendDocuments, True)
                LoadPhoto(mNode, True, U0mRBWuynD.HAfc)
                .EndUpdate()
                .SelectedNode = mNode
                mAppNode.Expand()
            Else
                .EndUpdate()
            End If
		End With
	End Sub

	Private Sub FFDtGMw9b(Optional ByVal c As Boolean = False)
		' Only one loader thread runs at a time. A call made while it is still running is dropped,
		' along with its cache-clearing flag.
		If amf IsNot Nothing AndAlso amf.ThreadState <> System.Threading.ThreadState.Stopped Then Exit Sub

		amf = New Thread(AddressOf ami)
		amf.IsBackground = True
		' The flag is boxed for the thread start and unboxed with CBool in ami.
		amf.Start(c)
	End Sub

	Private Sub ami(ByVal c As Object)
		Dim isClearAllCache As Boolean = CBool(c)
		UDWa0xPDZ1(True, False, False, True, False, False)

        Dim mFileSharingPackage = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, isClearAllCache, True)
        AQ6Zi2qfI(mFileSharingPackage Is Nothing OrElse mFileSharingPackage.Count = 0)
        Ms1r9XbZI(mFileSharingPackage)
        jvIy2SE3A()

		UDWa0xPDZ1(False, False, False, False, False, False)
		cYtEWQtqqD()
	End Sub

	Private Sub Ms1r9XbZI(ByVal lstInfos As List(Of FileSharingPackageInfo))
		' This is called from the loader thread, so the tree is rebuilt on the UI thread.
		If InvokeRequired Then
			Invoke(New k(AddressOf Ms1r9XbZI), lstInfos)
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
				.ImageList = crt1gNdTxO
				.DrawMode = TreeViewDrawMode.OwnerDrawAll

				tvwLeft.SuspendLayout()
				Dim mNode As TreeNode = Nothing
				For Each mInfo In lstInfos
					' If an identifier appears twice, the first package info is kept.
					If Not q0p1vB2IRw.ContainsKey(mInfo.Identifier) Then
						q0p1vB2IRw.Add(mInfo.Identifier, mInfo)
					End If

					Application.DoEvents()
					Dim iconKey As String = String.Empty
					If mInfo.AppIcon IsNot Nothing Then
						tvwLeft.ImageList.Images.Add(mInfo.Identifier, mInfo.AppIcon)
						tvwLeft.ImageAdd(mInfo.Identifier, mInfo.AppIcon)
						iconKey = mInfo.Identifier
					Else
						' Apps without an icon get the shared "Applications" image until jvIy2SE3A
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

			' This empties the caller's list, not just the local reference.
			lstInfos.Clear()
			lstInfos = Nothing
		End If
	End Sub

	Private Sub jvIy2SE3A()
		Dim temp As New Dictionary(Of String, FileSharingPackageInfo)
		For Each node As TreeNode In tvwLeft.Nodes
			Dim info As FileSharingPackageInfo = Nothing
			Dim tmpImg As Image = Nothing
			Application.DoEvents()
			' Icons are sent to the UI in batches of 15 so the tree fills in gradually. The last
			' partial batch is flushed after the loop.
			If temp.Count = 15 Then
				amj(temp)
				temp.Clear()
			End If

			' Nodes with no package info, or with an icon already loaded, fall back to using their
			' own name as the image key.
			If Not q0p1vB2IRw.ContainsKey(node.Name) Then
				BNHCu2jc2(node, Nothing, Nothing)
				Continue For
			End If
			If tvwLeft.ImageList.Images.ContainsKey(node.Name) Then
				BNHCu2jc2(node, Nothing, Nothing)
				Continue For
			End If
			info = q0p1vB2IRw(node.Name)
			tmpImg = mDevice.GetAppIconByIdentifier(info.Identifier, info.Version)
			Application.DoEvents()
			If Not temp.ContainsKey(node.Name) Then
				temp.Add(node.Name, info)
			End If
			If tmpImg IsNot Nothing Then
				info.AppIconOriginal = tmpImg
				BNHCu2jc2(node, info, tmpImg)
			End If
		Next
		amj(temp)
		temp.Clear()
		temp = Nothing
	End Sub

	Private Sub amj(ByVal dictInfo As Dictionary(Of String, FileSharingPackageInfo))
		If InvokeRequired Then
            Invoke(New Rr0wHJPaMxrFMtJCPt(AddressOf amj), dictInfo)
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

    Private Sub BNHCu2jc2(ByVal c As TreeNode, ByVal e As FileSharingPackageInfo, ByVal g As Image)
        If Me.InvokeRequired Then
            Me.Invoke(New mJ7bQfrQprTYVPpBv7(AddressOf BNHCu2jc2), c, e, g)
        Else
            If e Is Nothing Then
                c.ImageKey = c.Name
                Return
            End If
            If g Is Nothing Then
                c.ImageKey = c.Name
                Return
            End If
			' The thumbnail is sized to the tree's ImageList so it matches the 40-pixel rows.
			Dim bigImage = Utility.GetThumbnail(g, tvwLeft.ImageList.ImageSize, isEnableBgColor:=False, adjustSize:=True, isCircle:=False, bgColor:=Color.Transparent)
            If bigImage Is Nothing OrElse tvwLeft.TreeViewImage.ContainsKey(e.AppIdentifier) Then Return
            tvwLeft.ImageAdd(e.Identifier, bigImage)
        End If
    End Sub

#End Region

    Private Sub ic1KGtAhN()
        tvwLeft.ImageAdd("Device", My.Resources.deviceStatusBarIcon)
        tvwLeft.ImageAdd("FileSharing", My.Resources.文档.ToBitmap)
        crt1gNdTxO.Images.Add("Device", My.Resources.deviceStatusBarIcon)
        crt1gNdTxO.Images.Add("FileSharing", My.Resources.文档.ToBitmap)
        ImageAdd(tvwRight, "FileSharing", My.Resources.文档.ToBitmap)
    End Sub

    Private Sub bMrff68iF()
        ' Only the file system and USB-disk views show the left panel. In those views the
        ' new-folder button takes the go-up button's place.
        If mFormType = FileFormType.FileSystem OrElse mFormType = FileFormType.UDisk Then
            SplitContainer1.Panel1Collapsed = False

            btnNewFolder.Left = btnGoUpControl.Left
        End If
        ' Order matters here. btnUpload takes btnNewFolder.Top before btnNewFolder moves.
        ' btnNewFolder then uses btnUpload.Right, and the detail panel uses btnNewFolder.Right.
        btnUpload.Location = New Point(Me.tlbStrip.Right + 10, btnNewFolder.Top)
        btnNewFolder.Location = New Point(btnUpload.Right + 10, Me.tlbStrip.Top)
        Me.PackageInfoDetail.Location = New Point(btnNewFolder.Right + 10, btnNewFolder.Top)
    End Sub

End Class
End Namespace
