' Fills the large-icon image lists of the form's list views with thumbnails and switches those
' views between display modes. Each loader runs itself on the UI thread and increments the list
' view's ResponseIndex. It stops as soon as that counter changes or the selected section changes,
' so a newer call replaces an older one. While it walks the items, a set ScrollBar flag restarts
' the pass from the first visible item, and Application.DoEvents keeps the window responsive.
' LoadContent applies the current view, sets the toolbar state and then starts camera-roll binding
' on a shared BackgroundWorker.
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork
Imports System.ComponentModel
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Device that thumbnails are read from; its VersionNumber decides which thumbnail source
    ''' GetLargeThumb uses.
    ''' </summary>
    Private CurrentDevice As iPhoneDevice
    ''' <summary>
    ''' Local folder prefix; the device file name is appended with no separator added, so this value
    ''' must already end with one.
    ''' </summary>
    Private FilePath As String
    ''' <summary>
    ''' Created once by CameraRoll and reused for every later run.
    ''' </summary>
    Private bw As BackgroundWorker

#Region "获取缩略图"
    ''' <summary>
    ''' Loads wallpaper thumbnails: each item without a cached image has its thumbnail file copied
    ''' from the device into FilePath, decoded, scaled to the image list size and added under the
    ''' item's Name.
    ''' </summary>
    Private Sub GetLargeImg(ByVal listViewArg As Object)
        If InvokeRequired Then
            ' Re-runs on the UI thread with the same argument; Invoke waits until that run
            ' finishes.
            Invoke(New WriteDelegate(AddressOf GetLargeImg), New Object() {listViewArg})
        Else
            Dim item As ListViewItem
            Dim XmlFilePath As String
            Dim LocalFilePath As String
            Dim ResultImgae As Image
            Try
                Dim lview As tbListView = DirectCast(listViewArg, tbListView)
                lview.ScrollBar = True
                ' The saved copy lets any later increment of ResponseIndex, such as a newer call
                ' to this method, make this loop return at its next item.
                lview.ResponseIndex += 1
                Dim ResponseIndexCopy As Integer = lview.ResponseIndex
                Dim bPicVcInquired As Boolean = False
                Dim bltLoadPic As Boolean = True

                ' The outer loop repeats the pass after a scroll interrupted it; bltLoadPic stays
                ' True only when a whole pass ran with no scroll, and that ends the loop.
                Do
                    For Each item In lview.Items
                        '退出时中断线程,需要标记选中的按钮
                        If mCurrentSelect <> ButtonSelect.Wallpaper OrElse ResponseIndexCopy <> lview.ResponseIndex Then Return

                        ' ScrollBar was set True above, so the first item always takes this
                        ' branch: the flag is cleared and the pass restarts in visible-area mode.
                        If lview.ScrollBar Then
                            '屏幕滚动中
                            lview.ScrollBar = False
                            bPicVcInquired = True
                            bltLoadPic = False
                            Continue Do
                        End If

                        ' Items before the first one that intersects the visible rectangle are
                        ' skipped. From there the rest of the pass is loaded, including items
                        ' after it that are off-screen. The next pass then starts at the top and
                        ' picks up the skipped items.
                        If bPicVcInquired Then
                            '可见区域
                            Dim ViewRec As System.Drawing.Rectangle
                            ViewRec = lview.ViewRectangle
                            If Not ViewRec.IntersectsWith(item.Bounds) Then Continue For
                            bPicVcInquired = False
                        End If

                        ' Already cached and shown as large icons: only the key is rebound, with
                        ' no device transfer.
                        If lview.LargeImageList.Images.ContainsKey(item.Name) AndAlso lview.View = View.LargeIcon Then
                            If item.ImageKey <> item.Name Then item.ImageKey = item.Name
                            Continue For
                        End If

                        XmlFilePath = getthumbSavePath(item.Name)
                        LocalFilePath = FilePath & System.IO.Path.GetFileName(XmlFilePath)
                        ' The item is skipped when the file is absent or the copy to the PC fails.
                        If CurrentDevice.Exists(XmlFilePath) AndAlso CurrentDevice.DeviceTo(XmlFilePath, LocalFilePath) Then
                            ResultImgae = Nothing
                            If LocalFilePath.ToLower().EndsWith("") Then
                                ResultImgae = Welmero.CoreFoundation.iPhonePNG.ImageFromFile(LocalFilePath)
                            Else
                                ResultImgae = Welmero.CoreFoundation.Common.ImageFromFile(LocalFilePath)
                            End If

                            If ResultImgae IsNot Nothing Then
                                Dim mysize As Size = lview.LargeImageList.ImageSize
                                Dim myimage As Image = Welmero.CoreFoundation.Utility.GetThumbnail(ResultImgae, mysize, False, False)

                                ' A switch to Details during loading ends the whole method and
                                ' throws away the images just made.
                                If lview.View = View.Details Then
                                    ResultImgae.Dispose()
                                    myimage.Dispose()
                                    Exit Sub
                                End If
                                lview.LargeImageList.Images.Add(item.Name, myimage)
                                item.ImageKey = item.Name
                                ResultImgae.Dispose()
                                ResultImgae = Nothing
                                myimage.Dispose()
                                myimage = Nothing
                            End If
                        End If

                        ' Pumps messages so that scroll events can set ScrollBar, and other calls
                        ' can change ResponseIndex, between items.
                        Application.DoEvents()
                    Next

                    If bltLoadPic Then Exit Do
                    bltLoadPic = True
                Loop
            Catch ex As Exception
                ' Any error ends the whole load after logging; items not yet reached keep their
                ' current image.
                Welmero.CoreFoundation.Common.Log("GetLargeImg Failed:" & ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' 获取缩略图，加载本地库文件
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GetLargeThumb(ByVal listViewArg As Object)
        ' Photo-library version of the same loop. Devices with VersionNumber 500 or higher read
        ' from mSqlitePhotoDB. If that gives nothing, the code falls back to the PhotoItem in
        ' SubItems(2).Tag: its Thumbnail, or else a thumbnail built from its local file. Older
        ' devices use the IPodImageFormat in SubItems(0).Tag.
        If InvokeRequired Then
            Invoke(New WriteDelegate(AddressOf GetLargeThumb), New Object() {listViewArg})
            Return
        End If
        Dim lview As tbListView = DirectCast(listViewArg, tbListView)

        lview.ScrollBar = True

        Dim LvwImg As Image
        Dim item As ListViewItem
        Dim ResultImgae As Image
        Dim Photoitem As PhotoItem
        Dim pic As IPodImageFormat
        Dim myresize As Size
        Dim bltLoadPic As Boolean = True
        Dim bPicVcInquired As Boolean = False
        Dim PicVc As Rectangle

        lview.ResponseIndex += 1
        Dim ResponseIndexCopy As Integer = lview.ResponseIndex
        Do
            For Each item In lview.Items
                ' Leaving the PhotoLib section or a newer ResponseIndex stops loading at once.
                If mCurrentSelect <> ButtonSelect.PhotoLib OrElse ResponseIndexCopy <> lview.ResponseIndex Then Return

                If lview.ScrollBar Then
                    '屏幕滚动中
                    lview.ScrollBar = False
                    bPicVcInquired = True
                    bltLoadPic = False
                    Continue Do
                End If

                If bPicVcInquired Then
                    '可见区域
                    PicVc = lview.ViewRectangle
                    If Not PicVc.IntersectsWith(item.Bounds) Then Continue For
                    bPicVcInquired = False
                End If

                If lview.LargeImageList.Images.ContainsKey(item.Name) AndAlso lview.View = View.LargeIcon Then
                    If item.ImageKey <> item.Name Then item.ImageKey = item.Name
                    Continue For
                End If

                ResultImgae = Nothing
                ' A failure here is logged and leaves only this item without an image; the loop
                ' goes on to the next item.
                Try
                If CurrentDevice.VersionNumber >= 500 Then
                    ResultImgae = mSqlitePhotoDB.GetThumbnail(item.Name)
                    '获取不到缩略图，下载缩略图
                    If ResultImgae Is Nothing Then
                        Photoitem = item.SubItems(2).Tag
                        If Photoitem.Thumbnail IsNot Nothing Then
                            ResultImgae = Photoitem.Thumbnail
                        ElseIf IO.File.Exists(Photoitem.FilePathOnPC) Then
                            If Photoitem.Type = 1 OrElse Photoitem.Type = 2 OrElse Photoitem.Type = 3 Then
                                ResultImgae = Welmero.CoreFoundation.Utility.GetThumbnail(Welmero.CoreFoundation.Utility.AdjustImage(Image.FromFile(Photoitem.FilePathOnPC)), lview.LargeImageList.ImageSize, True)
                            ElseIf IO.File.Exists(Photoitem.FilePathOnPC) Then
                                ResultImgae = Welmero.CoreFoundation.Utility.GetThumbnail(Welmero.CoreFoundation.Utility.AdjustImage(Image.FromFile(Photoitem.FilePathOnPC)), lview.LargeImageList.ImageSize, True)
                            End If
                        End If
                    End If
                Else
                    pic = item.SubItems(0).Tag
                    ResultImgae = pic.Thumbnail
                End If
                Catch ex As Exception
                    Welmero.CoreFoundation.Common.Log("GetLargeThumb Failed:" & ex.ToString)
                    ResultImgae = Nothing
                End Try

                ' Only the local-file path scales the image here; a thumbnail from the database or
                ' a tag is added at its own size.
                If ResultImgae IsNot Nothing Then
                    myresize = lview.LargeImageList.ImageSize
                    LvwImg = ResultImgae

                    If lview.View = View.Details Then Exit Sub
                    lview.LargeImageList.Images.Add(item.Name, LvwImg)
                    item.ImageKey = item.Name
                End If

                Application.DoEvents()
            Next

            If bltLoadPic Then Exit Do
            bltLoadPic = True
        Loop

        '取缩略图完成
    End Sub

#End Region

    ''' <summary>
    ''' 绑定显示数据
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DisplayPic(ByVal listViewArg As Object)
        ' Sets the view to mCurrentView and resets every item's ImageKey. In large-icon mode a
        ' cached thumbnail is used; otherwise the key comes from GetImgPath, based on the view
        ' mode and on whether the Tag marks a folder. Returns early when the view already matches,
        ' so repeat calls do nothing.
        If InvokeRequired Then
            Invoke(New WriteDelegate(AddressOf DisplayPic), New Object() {listViewArg})
            Return
        End If

        If listViewArg.View = mCurrentView Then Return

        Dim LvwItem As ListViewItem
        listViewArg.View = mCurrentView
        ' Suppresses a repaint for each key change; EndUpdate below must always follow.
        listViewArg.BeginUpdate()

        For Each LvwItem In listViewArg.Items
            If listViewArg.View = View.LargeIcon AndAlso listViewArg.LargeImageList.Images.ContainsKey(LvwItem.Name) Then
                LvwItem.ImageKey = LvwItem.Name
            Else
                LvwItem.ImageKey = GetImgPath(LvwItem.Name, listViewArg.View = View.LargeIcon, IIf(LvwItem.Tag = ListViewItemType.Folder, True, False))
            End If
        Next

        listViewArg.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the active list view in the current mode, then sets the toolbar by section. PhotoLib
    ''' allows adding and sharing. Other sections disable adding; the video section hides show and
    ''' share, and the remaining sections enable New Category.
    ''' </summary>
    Private Sub LoadContent()
        Dim lvw As tbListView = GetListView()
        DisplayPic(lvw)
        UpdateButtonStatus()

        If mCurrentSelect = ButtonSelect.PhotoLib Then
            btnAdd.Visible = True
            btnNewCategory.Enabled = False
            btnShowPic.Enabled = True
            btnUpload.Enabled = False
            btnAdd.Enabled = True
            btnShareToWeiBo.Enabled = True
            tsmiShareToWeiBo.Enabled = True
        Else
            btnAdd.Enabled = False
            btnShowPic.Enabled = True
            btnShowPic.Enabled = False
            btnAdd.Visible = True
            btnNewCategory.Enabled = False
            If mCurrentSelect = ButtonSelect.Vedio Then
                btnShowPic.Visible = False
                btnShareToWeiBo.Visible = False
                tsmiShareToWeiBo.Visible = False
            Else
                btnNewCategory.Enabled = True
                btnShareToWeiBo.Visible = True
                tsmiShareToWeiBo.Visible = True
            End If
        End If

        lvw.BringToFront()
        lvw.Focus()
        Application.DoEvents()
        SetItemCount(lblTotalCount, lvw.Items.Count)
        ' Starts camera-roll binding in the background without a dialog.
        CameraRoll(False)
    End Sub

#Region "相机胶卷"
    ''' <summary>
    ''' Runs BindCameraRollFolder on the worker with ShowDiag as its argument, and ResetButton runs
    ''' on completion. A call made while a run is still busy is ignored, not queued.
    ''' </summary>
    Private Sub CameraRoll(Optional ByVal ShowDiag As Boolean = False)
        If bw Is Nothing Then
            bw = New BackgroundWorker
            With bw
                .WorkerSupportsCancellation = True
                AddHandler .DoWork, AddressOf BindCameraRollFolder
                AddHandler .RunWorkerCompleted, AddressOf ResetButton
            End With
        End If
        If bw.IsBusy Then Exit Sub
        bw.RunWorkerAsync(ShowDiag)
    End Sub
#End Region

End Class
End Namespace
