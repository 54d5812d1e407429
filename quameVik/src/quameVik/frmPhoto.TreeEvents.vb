' Handles import requests, viewer closing, tree selection and album edits for the device photo
' form. It takes a newer photo-library path when the device version number is 500 or higher, and
' an older photo-database path otherwise. While an import runs, new requests are queued in a
' shared list, and the running loop picks them up; mblnImportFiles guards against starting a
' second import. After deletions, closing the viewer reloads photos on a background thread that
' hands the work back to the UI thread.
Imports Welmero.Device
Imports System.Threading
Imports SharePodLib.Parsers
Imports SharePodLib
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhoto

    Inherits frmPhotoBase

    ''' <summary>
    ''' True only while OnReceiveImportFiles is importing. The Finally block resets it, so a failed
    ''' import does not block later ones.
    ''' </summary>
    Private mblnImportFiles As Boolean
    Private mblnIgnoreID3Data As Boolean

    ''' <summary>
    ''' Every path already passed to ImportPhotoFile. Later batches drop these paths so the same
    ''' file is not imported twice.
    ''' </summary>
    Private mlistExportPhoto As List(Of String)
    ''' <summary>
    ''' Files that arrive while an import is running. The import loop merges them into its next
    ''' pass.
    ''' </summary>
    Private listTempFile As List(Of String)
    Private frmWallpaper As frmWallpaper
    Private pnlCover As Panel
    Private frmWallpaperLoacl As frmWallpaperLocal
    Private threadBkpReg As Thread

    Private Sub OnReceiveImportFiles(ByVal sender As Object, ByVal e As FuncFilesEventArgs)
        Dim files As List(Of String)
        Me.mButtonSelect = ButtonSelect.PhotoLib
        If Me.Visible = False Then Me.Show()
        ' A second call can arrive during an import because Application.DoEvents lets queued
        ' events run.
        If mblnImportFiles = True Then    '已在导入,将文件加入到队列
            Me.listTempFile.AddRange(e.Files)     '文件列表添加到队列
            Return
        End If

        ' If this check fails, the method leaves before the flag is set, so later imports are not
        ' blocked.
        If QueryForPhotoFull(PhotoKind.缩略图) = False Then Return
        mblnImportFiles = True
        Try
        Me.mblnIgnoreID3Data = True

        If mDevice.VersionNumber >= 500 Then
            Me.tvwDevice.SelectedNode = Me.lvlitemPhotoLibrary
            Me.SelectCurrentImageAlbum(Nothing)
            Me.UpdateButtonState(False, True)
        Else
            Me.SetTreeViewSelectedNode(Me.tvwDevice, Me.GetCameraRollNode())
            Me.SelectCurrentImageAlbum(Nothing)
            Me.SwitchButtonState(False, True)
        End If

        files = New List(Of String)
        files.AddRange(e.Files)
        ' Example: a first batch of a.jpg and b.jpg is being imported when another event queues
        ' b.jpg and c.jpg. The next pass removes b.jpg, which is already recorded, and imports
        ' only c.jpg.
        Do
            If Me.listTempFile.Count > 0 Then
                files.AddRange(Me.listTempFile)    '增加临时列表
                Me.listTempFile.Clear()
            End If
            ' This Return still runs the Finally block, which clears the import flag.
            If files.Count = 0 Then Return
            Application.DoEvents()

            If mlistExportPhoto Is Nothing Then mlistExportPhoto = New List(Of String)
            ' List.Remove drops only the first match, so a path listed twice in one batch keeps
            ' one copy.
            For Each photofile As String In mlistExportPhoto
                If files.Contains(photofile) Then
                    files.Remove(photofile)
                End If
            Next
            If files.Count > 0 Then
                For Each newfile As String In files
                    mlistExportPhoto.Add(newfile)
                Next
            End If

            Me.ImportPhotoFile(files.ToArray(), Nothing, True)
            files.Clear()
        Loop While Me.listTempFile.Count > 0
        Finally
            mblnImportFiles = False
        End Try
    End Sub

    Protected Overrides Sub OnImageViewClosing()
        If mblnImageDelete = True Then
            ' The reload runs on a background thread only when a deletion happened in the viewer.
            ' ReloadPhotos moves the real work back onto the UI thread.
            Dim thd As New Thread(New ThreadStart(AddressOf ReloadPhotos))
            With thd
                .IsBackground = True
                .Start()
            End With
        End If
        Call MyBase.OnImageViewClosing()
    End Sub

    Private Sub ReloadPhotos()
        ' After Invoke, the UI-thread call takes the version branches. At 500 or higher the
        ' library always reloads. From 400 to 499 the result depends on mButtonSelect. Below 400
        ' nothing is reloaded.
        If Me.InvokeRequired Then
            Me.Invoke(New InvokeHandler(AddressOf ReloadPhotos))
        ElseIf mDevice.VersionNumber >= 500 Then
            Me.ReloadPhotoLibrary()
        ElseIf mDevice.VersionNumber >= 400 AndAlso mButtonSelect = ButtonSelect.PhotoLib Then
            Me.ReloadPhotoLibrary()
        ElseIf mDevice.VersionNumber >= 400 Then
            If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                Me.ReloadCameraRoll()
            End If
        End If
    End Sub

    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()
        Try
            ' A background thread that is still running is aborted before the form shows. Any
            ' exception from this is ignored.
            If Me.threadBkpReg IsNot Nothing Then
                If Me.threadBkpReg.ThreadState <> ThreadState.Stopped Then
                    Me.threadBkpReg.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnTreeViewSelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        Dim mediaItem As AlbumItem = Nothing
        ' Nodes that are not checked cause no change.
        If Not e.Node.Checked Then Return

        If e.Node.Name = "wallpaperWallpaper" Then
            If Me.frmWallpaper Is Nothing Then Me.frmWallpaper = New frmWallpaper(Me.mApplication, Me.mDevice)
            Me.frmWallpaper.Show()
            Me.frmWallpaper.BringToFront()
            Me.pnlCover.Visible = True        '拦截按钮事件
            Me.pnlTop.Visible = False
            '显示壁纸信息
            Application.DoEvents()
            Me.SetLabelText(Me.lblFileCount, Me.frmWallpaper.lblFileCount.Text)
            Me.lblFileCount.TextAlign = Me.frmWallpaper.lblFileCount.TextAlign

        ElseIf e.Node.Name = Constant.BTN_PHOTO_DELETE_LOCAL Then
            frmWallpaperLoacl.DeleteWallpaper(e.Node)

        ElseIf e.Node.Name = Constant.BTN_PHOTO_SELECT_IPHONEIMAGE Then
            Me.frmWallpaperLoacl.Show()
            Me.frmWallpaperLoacl.BringToFront()
            Me.pnlCover.Visible = True
            Me.pnlTop.Visible = False
            Application.DoEvents()
            Me.frmWallpaperLoacl.SwitchWallpaperType(WallpaperLoaclType.iPhone, e.Node)

        ElseIf e.Node.Name = Constant.BTN_PHOTO_SELECT_IPADIMAGE Then
            Me.frmWallpaperLoacl.Show()
            Me.frmWallpaperLoacl.BringToFront()
            Me.pnlCover.Visible = True
            Me.pnlTop.Visible = False
            Application.DoEvents()
            Me.frmWallpaperLoacl.SwitchWallpaperType(WallpaperLoaclType.iPad, e.Node)

        Else
            Me.pnlTop.Visible = True
            ' The last button selection is restored before the album node is switched.
            mButtonSelect = Me.LastButtonSelect           '记录按钮选择
            Me.SwitchPhotoNode(e.Node.Name)
            Me.pnlCover.Visible = False

            '显示相册信息
            Me.pnlContainer.BringToFront()
            Me.Label13.Visible = False

            ' Label13 shows only on version 600 or higher, when the selected node is under the
            ' photo library and its tag is a Normal album.
            If mDevice.VersionNumber >= 600 AndAlso Me.tvwDevice.SelectedNode.Name.StartsWith(Constant.BTN_PHOTO_PHOTOLIB) Then
                mediaItem = CType(Me.tvwDevice.SelectedNode.Tag, AlbumItem)
                If mediaItem IsNot Nothing AndAlso mediaItem.Kind = pAlbumKind.Normal Then
                    Me.Label13.Visible = True
                End If
            End If
        End If
    End Sub

    Private Sub OnTreeViewDischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        Me.DeleteAlbum(e.Node)
    End Sub

    Private Sub OnAddPhotoToAlbum(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is typed as Object, so Tag, ID and Title are read by late binding. The parent
        ' is an AlbumItem on version 500 or higher and an ImageAlbum otherwise.
        Dim parent As Object = sender.Tag
        Dim iPodImage As Object = Nothing

        For Each item As ListViewItem In Me.GetCurrentListView().SelectedItems
            ' The third subitem's Tag holds the photo object for each selected row.
            iPodImage = item.SubItems(2).Tag
            If mDevice.VersionNumber >= 500 Then
                ' A photo whose asset the album already holds is skipped, so it is not added
                ' twice.
                If Not CType(parent, AlbumItem).Assets.Contains(CType(iPodImage, PhotoItem).Asset) Then
                    Me.AddPhotoToThumb(mPhotoThumb, CType(parent, AlbumItem), CType(iPodImage, PhotoItem))
                End If
            Else
                ' On older devices the photo is added to the album and also to the library.
                Me.mPhotoDB.AddPhotoToAlbum(CType(parent, ImageAlbum), CType(iPodImage, IPodImage))
                Me.mPhotoDB.AddPhotoToLib(CType(parent, ImageAlbum), CType(iPodImage, IPodImage))
            End If
        Next

        If mDevice.VersionNumber < 500 Then
            ' The album's tree node is found by its key, the photo-library prefix joined with the
            ' album ID. Its text is then refreshed from the title.
            Me.tvwDevice.Nodes(Constant.BTN_PHOTO_PHOTOLIB & parent.ID).Text = parent.Title
        Else
            Me.tvwDevice.Nodes(Constant.BTN_PHOTO_PHOTOLIB & parent.ID).Text = parent.Title
        End If
        Me.ReloadPhotoLibrary()
    End Sub

End Class
End Namespace
