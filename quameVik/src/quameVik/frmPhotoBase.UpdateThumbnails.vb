' Fills in the large-icon thumbnails of the camera, video and wallpaper list views from a
' connected device, and updates the file-count label under the list. Each thumbnail handler runs
' on the UI thread and bumps the list's ResponseIndex, so any earlier pass on the same list
' notices the change and returns. It then walks the items from GetItems, pumping messages between
' items. An item whose name is already a key in LargeImageList is only re-linked; otherwise its
' image comes from mPhotoThumb or is downloaded from mDevice into mTempFolder, scaled to the
' ImageList size and stored under the item's name.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    ''' <summary>
    ''' Format string for the count label, chosen by category in UpdateListViewItemCount and used
    ''' only there.
    ''' </summary>
    Private mRes As String

#Region "handler for update thumbnails of items in the listview"
    ''' <summary>
    ''' Handler for the camera list; it takes Object so it can be re-posted through the
    ''' UpdateThumbnailHandler delegate when called from a worker thread.
    ''' </summary>
    Protected Sub UpdateThumbnailCamera(ByVal objListView As Object)
        ' Every control touch below needs the UI thread, so a call from another thread re-enters
        ' itself via Invoke and that outer call does nothing more.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailCamera), objListView)
            Return
        End If

        Try
            Dim iList As tbListView = DirectCast(objListView, tbListView)
            ' The camera tree node shows the item count before any thumbnail work starts, so the
            ' count is right even if the pass is cut short.
            tvwDevice.Nodes("Camera").NodeNumber = iList.Items.Count

            SetIsUpdating(iList, True)
            ' Incrementing the shared counter and keeping a local copy acts as a cancel token: a
            ' newer call for this list raises ResponseIndex, and the older loop sees the mismatch
            ' at its next item and returns.
            iList.ResponseIndex += 1

            Dim item As ListViewItem
            Dim items As List(Of ListViewItem) = Nothing
            Dim ResponseIndex As Integer = iList.ResponseIndex
            ' This loop runs only once unless the scroll flag restarts it, which re-reads GetItems
            ' so the pass works on the items it returns after scrolling.
            While True
                If items IsNot Nothing Then
                    items.Clear()
                End If
                items = GetItems(iList)
                For Each item In items
                    ' Stop once the user has switched to another category, since the list no
                    ' longer belongs to the camera view.
                    If mButtonSelect <> ButtonSelect.Camera Then
                        Return
                    End If
                    If ResponseIndex <> iList.ResponseIndex Then
                        Return
                    End If
                    ' DoEvents lets clicks, scrolling and a newer call for this list run mid-pass,
                    ' which is why the two checks above repeat for every item.
                    Application.DoEvents()

                    ' The flag is cleared before restarting, so one scroll causes one restart
                    ' rather than an endless loop.
                    If iList.ScrollBar Then
                        iList.ScrollBar = False
                        Continue While
                    End If
                    ' In LargeIcon view a cached image is reused by key; in other views the item
                    ' is processed again.
                    If iList.LargeImageList.Images.ContainsKey(item.Name) AndAlso iList.View = View.LargeIcon Then
                        If item.ImageKey <> item.Name Then
                            item.ImageKey = item.Name
                        End If
                        Continue For
                    End If

                    Dim sImgFile As String = ""
                    Dim imgThumb As Image = Nothing
                    If mPhotoThumb IsNot Nothing Then
                        imgThumb = mPhotoThumb.GetThumbnail(item.Name)
                    End If
                    Application.DoEvents()
                    If imgThumb Is Nothing Then
                        ' Falls back from the device's thumbnail path to the full file when the
                        ' thumbnail is missing or its download fails.
                        Dim sImgFromPath As String = GetCameraThumnailPath(item.Name, mCurDeviceVersion)
                        Dim folder As String = Path.GetFileName(Path.GetDirectoryName(item.Name))
                        ' The parent folder name prefixes the temp file so that equal file names
                        ' in different device folders do not overwrite each other, e.g. item
                        ' "/DCIM/100APPLE/IMG_0001.JPG" gives mTempFolder & "100APPLE.$_" & the
                        ' thumbnail's file name.
                        sImgFile = mTempFolder & folder & ".$_" & Path.GetFileName(sImgFromPath)
                        If Not (mDevice.[Exists](sImgFromPath) AndAlso mDevice.DownFromPhone(sImgFromPath, sImgFile)) Then
                            sImgFromPath = item.Name
                            If mDevice.[Exists](sImgFromPath) Then
                                mDevice.DownFromPhone(sImgFromPath, sImgFile)
                            End If
                        End If

                        If File.Exists(sImgFile) Then
                            ' The loader is picked by the downloaded file's extension: ".plist"
                            ' files use the Utility loader, anything else the Common one.
                            If Welmero.CoreFoundation.Common.GetFileExtensionName(sImgFile).Equals(".plist") Then
                                imgThumb = Welmero.CoreFoundation.Utility.ImageFromFile(sImgFile)
                            Else
                                imgThumb = Welmero.CoreFoundation.Common.ImageFromFile(sImgFile)
                            End If
                        End If
                    End If

                    ' An item with no image keeps its current ImageKey and the pass moves on.
                    If imgThumb Is Nothing Then
                        Continue For
                    End If
                    Dim s As Size = iList.LargeImageList.ImageSize
                    Dim b As Boolean = False
                    ' Non-square source images pass True as the third GetThumbnail argument;
                    ' square ones pass False.
                    If imgThumb.Width <> imgThumb.Height Then
                        b = True
                    End If
                    Dim newThumb As Image = Welmero.CoreFoundation.Utility.GetThumbnail(imgThumb, s, b, False)

                    ' If the user switched to Details view while the image was being loaded, the
                    ' whole pass ends here instead of adding to the icon list.
                    If iList.View = View.Details Then
                        Return
                    End If
                    iList.LargeImageList.Images.Add(item.Name, newThumb)
                    item.ImageKey = item.Name

                    imgThumb.Dispose()
                    imgThumb = Nothing
                    newThumb.Dispose()
                    newThumb = Nothing
                Next
                Exit While
            End While
            If items IsNot Nothing Then
                items.Clear()
            End If
        Catch ex As Exception
            ' Any exception ends the pass and is written to the log with the handler name.
            Welmero.CoreFoundation.Common.Log("UpdateThumbnailCamera" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Video counterpart of the camera handler, with the same cancel, scroll-restart and cache-skip
    ''' rules, but a different download fallback.
    ''' </summary>
    Protected Sub UpdateThumbnailVedio(ByVal objListView As Object)
        Dim iList As tbListView
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailVedio), objListView)
            Return
        End If
        Try
            iList = DirectCast(objListView, tbListView)
            tvwDevice.Nodes("Vedio").NodeNumber = iList.Items.Count

            SetIsUpdating(iList, True)
            iList.ResponseIndex += 1

            Dim item As ListViewItem
            Dim items As List(Of ListViewItem) = Nothing
            Dim ResponseIndex As Integer = iList.ResponseIndex
            Dim sImgFromPath As String = Nothing
            While True
                If items IsNot Nothing Then
                    items.Clear()
                End If
                items = GetItems(iList)
                For Each item In items
                    If mButtonSelect <> ButtonSelect.Vedio Then
                        Return
                    End If
                    If ResponseIndex <> iList.ResponseIndex Then
                        Return
                    End If
                    Application.DoEvents()

                    If iList.ScrollBar Then
                        iList.ScrollBar = False
                        Continue While
                    End If
                    If iList.LargeImageList.Images.ContainsKey(item.Name) AndAlso iList.View = View.LargeIcon Then
                        If item.ImageKey <> item.Name Then
                            item.ImageKey = item.Name
                        End If
                        Continue For
                    End If

                    Dim sImgFile As String = ""
                    Dim imgThumb As Image = Nothing
                    If mPhotoThumb IsNot Nothing Then
                        imgThumb = mPhotoThumb.GetThumbnail(item.Name)
                    End If
                    If imgThumb Is Nothing Then
                        sImgFromPath = GetCameraThumnailPath(item.Name, mCurDeviceVersion)
                        Dim folder As String = Path.GetFileName(Path.GetDirectoryName(item.Name))
                        sImgFile = mTempFolder & folder & ".$_" & Path.GetFileName(sImgFromPath)
                        ' When the thumbnail path fails, the same path is retried with
                        ' COM_CAMERA_PATH swapped for COM_CAMERA_PATH_OLD rather than downloading
                        ' the full video file.
                        If Not (mDevice.[Exists](sImgFromPath) AndAlso mDevice.DownFromPhone(sImgFromPath, sImgFile)) Then
                            sImgFromPath = sImgFromPath.Replace(CommonObject.COM_CAMERA_PATH, CommonObject.COM_CAMERA_PATH_OLD)
                            If Not mDevice.[Exists](sImgFromPath) Then
                                ' A missing or failed download shows the "LOADFAILED" image key so
                                ' the item does not stay blank.
                                item.ImageKey = "LOADFAILED"
                                Continue For
                            End If
                            If Not mDevice.DownFromPhone(sImgFromPath, sImgFile) Then
                                item.ImageKey = "LOADFAILED"
                                Continue For
                            End If
                        End If

                        If File.Exists(sImgFile) Then
                            ' Files ending in ".jpg" go through the iPhonePNG loader; any other
                            ' extension uses the Utility loader.
                            If Welmero.CoreFoundation.Common.GetFileExtensionName(sImgFile).EndsWith(".jpg") Then
                                imgThumb = Welmero.CoreFoundation.iPhonePNG.ImageFromFile(sImgFile)
                            Else
                                imgThumb = Welmero.CoreFoundation.Utility.ImageFromFile(sImgFile)
                            End If
                        End If
                    End If

                    If imgThumb IsNot Nothing Then
                        Dim s As Size = iList.LargeImageList.ImageSize
                        ' Unlike camera photos, video thumbnails always pass False for the third
                        ' argument, whatever the aspect ratio.
                        Dim newThumb As Image = Welmero.CoreFoundation.Utility.GetThumbnail(imgThumb, s, False, False)

                        If iList.View = View.Details Then
                            Return
                        End If
                        iList.LargeImageList.Images.Add(item.Name, newThumb)
                        item.ImageKey = item.Name

                        imgThumb.Dispose()
                        imgThumb = Nothing
                        newThumb.Dispose()
                        newThumb = Nothing
                    End If
                    Application.DoEvents()
                Next
                Exit While
            End While
            If items IsNot Nothing Then
                items.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wallpaper counterpart, with the same cancel, scroll-restart and cache-skip rules as the
    ''' camera handler.
    ''' </summary>
    Protected Sub UpdateThumbnailWallpaper(ByVal objListView As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailWallpaper), objListView)
            Return
        End If

        Try
            Dim iList As tbListView = DirectCast(objListView, tbListView)

            ' The tree node lives on the photo form reachable from frmWallpaper, so this only
            ' succeeds when the instance is a frmWallpaper; otherwise the cast throws and the
            ' exception is logged below.
            DirectCast(CObj(Me), frmWallpaper).mfrmPhoto.tvwDevice.Nodes("Wallpaper").NodeNumber = iList.Items.Count

            SetIsUpdating(iList, True)
            iList.ResponseIndex += 1

            Dim item As ListViewItem
            Dim items As List(Of ListViewItem) = Nothing
            Dim ResponseIndex As Integer = iList.ResponseIndex
            While True
                If items IsNot Nothing Then
                    items.Clear()
                End If
                items = GetItems(iList)
                For Each item In items
                    If mButtonSelect <> ButtonSelect.Wallpaper Then
                        Return
                    End If
                    If ResponseIndex <> iList.ResponseIndex Then
                        Return
                    End If

                    Application.DoEvents()
                    If iList.ScrollBar Then
                        iList.ScrollBar = False
                        Continue While
                    End If
                    If iList.LargeImageList.Images.ContainsKey(item.Name) AndAlso iList.View = View.LargeIcon Then
                        If item.ImageKey <> item.Name Then
                            item.ImageKey = item.Name
                        End If
                        Continue For
                    End If

                    Dim sImgFromPath As String = GetWallpaperThumnailPath(item.Name)
                    ' The temp name has no folder prefix, so wallpapers are told apart by file
                    ' name alone.
                    Dim sImgFile As String = mTempFolder & Path.GetFileName(sImgFromPath)
                    ' OrElse tries the full wallpaper file only when the thumbnail download
                    ' returns False; no existence check is made first.
                    If mDevice.DownFromPhone(sImgFromPath, sImgFile) OrElse mDevice.DownFromPhone(item.Name, sImgFile) Then
                        Dim imgThumb As Image = Nothing
                        ' Loader choice follows the ".jpg" ending, as in the video handler.
                        If Welmero.CoreFoundation.Common.GetFileExtensionName(sImgFile).EndsWith(".jpg") Then
                            imgThumb = Welmero.CoreFoundation.iPhonePNG.ImageFromFile(sImgFile)
                        Else
                            imgThumb = Welmero.CoreFoundation.Utility.ImageFromFile(sImgFile)
                        End If

                        If imgThumb IsNot Nothing Then
                            Dim s As Size = iList.LargeImageList.ImageSize
                            Dim newThumb As Image = Welmero.CoreFoundation.Utility.GetThumbnail(imgThumb, s, False, False)
                            If iList.View = View.Details Then
                                Return
                            End If
                            iList.LargeImageList.Images.Add(item.Name, newThumb)
                            item.ImageKey = item.Name
                            imgThumb.Dispose()
                            imgThumb = Nothing
                            newThumb.Dispose()
                            newThumb = Nothing
                        End If
                    End If
                    Application.DoEvents()
                Next
                Exit While
            End While
            If items IsNot Nothing Then
                items.Clear()
            End If
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("UpdateThumbnailWallpaper " & ex.ToString())
        End Try
    End Sub
#End Region


#Region "bottom panel"

    ''' <summary>
    ''' Refreshes the count label and the select-all controls after the list's item count changes.
    ''' </summary>
    Protected Overrides Sub UpdateListViewItemCount(ByVal count As Integer)
        ' Marshals to the label's thread with the count boxed in an array, matching the handler's
        ' single parameter.
        If Me.lblFileCount.InvokeRequired Then
            Me.lblFileCount.Invoke(New UpdateListViewItemCountHandler(AddressOf Me.UpdateListViewItemCount), New Object() {count})
            Return
        End If
        lblFileCount.TextAlign = ContentAlignment.MiddleCenter

        ' Only the video category uses the video wording; camera and wallpaper both show the
        ' picture wording.
        If (mButtonSelect = ButtonSelect.Vedio) Then
            mRes = Language.GetString("NUMBEROFVEDIOS")
        Else
            mRes = Language.GetString("NUMBEROFPICTURES")
        End If

        ' The count fills the format string's first placeholder, so with 12 items the resource
        ' text shows 12.
        lblFileCount.Text = String.Format(mRes, count)
        ' Select-all is turned off for an empty list, and also for a negative count.
        If count <= 0 Then
            btnSelectAll.Enabled = False
        Else
            btnSelectAll.Enabled = True
        End If
        ' The count is passed on so the check-all state can match the number of items.
        Me.ShowCheckAllStatus(count)
    End Sub

#End Region
End Class
End Namespace
