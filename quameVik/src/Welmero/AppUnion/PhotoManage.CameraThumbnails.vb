' Builds the photo manager's camera and album lists from the connected device and fills their
' large-icon thumbnails one item at a time. WatchAutoThread lists the device camera folder into
' cameraListView, and WatchImageThread lists an album held in a list view's Tag. Each replaces the
' list in a single step, sets the count label and, in LargeIcon view, queues a thumbnail pass with
' BeginInvoke. LoadCameraThumbnails and LoadVideoThumbnails run on the UI thread and take each
' image from the SQLite photo database or from a file downloaded into deviceCacheFolder. Both
' loaders share the list view's ResponseIndex and ScrollBar state with whatever else changes them
' during their DoEvents calls.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.IO
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Camera list that WatchAutoThread fills and LoadCameraThumbnails draws thumbnails for.
        ''' </summary>
        Private cameraListView As tbListView
        ''' <summary>
        ''' Passed to Conver2LargeImagePath and GetOriginalFilePath to choose which device path is
        ''' tried first for an item's picture.
        ''' </summary>
        Private cameraThumbType As Integer

        Private Sub WatchAutoThread()
            Dim finfo As Welmero.Device.iPhoneFileInfo = Nothing
            Dim lis As List(Of ListViewItem) = Nothing
            Dim mdfTime As Long = 0
            Try
                ' Trailing slashes are trimmed because each entry path below is rebuilt as folder
                ' & "/" & name.
                Dim strCameraDir As String = CStr(GetCameraFolder(Me.photoDevice)).TrimEnd("/"c)
                finfo = Nothing
                lis = New List(Of ListViewItem)
                For Each item As String In Me.photoDevice.GetFiles(strCameraDir, True)
                    Dim filePath As String = strCameraDir & "/" & item
                    ' The size test reads finfo after IsDirectory has run for this same path, so
                    ' the order of these tests matters. Names containing the literal question-mark
                    ' pattern, names beginning with a dot, directories and empty files never get a
                    ' row.
                    If item.Contains("????????/???????.???") OrElse item.StartsWith(".") OrElse Me.photoDevice.IsDirectory(filePath, finfo) OrElse finfo.st_size <= 0 Then
                        Continue For
                    End If
                    Dim lsvItem As ListViewItem = Me.CreateListViewItem(filePath, finfo, Me.mCurrentView = System.Windows.Forms.View.LargeIcon, True, False)
                    lis.Add(lsvItem)
                    ' Val reads only the leading digits of the name. A name that starts with a
                    ' non-digit gives 0 and leaves cameraFileIndex unchanged.
                    mdfTime = CLng(Val(item))
                    ' Example: an entry named "105X/IMG.JPG" gives 105, which replaces a
                    ' cameraFileIndex of 104 or less. A number above Integer.MaxValue makes CInt
                    ' throw, and the Catch below then ends the listing before the list is touched.
                    If mdfTime > Me.cameraFileIndex Then
                        Me.cameraFileIndex = CInt(mdfTime)
                    End If
                Next
                ' The extra folder is listed only for one product type. Its items skip the numeric
                ' tracking in cameraFileIndex.
                If Me.photoDevice.ProductType.ToLower = DecryptString("AVtWIRMDC9o=") Then
                    For Each dir As String In Me.photoDevice.GetFiles(String.Concat(strCameraDir, DecryptString("AVtWIRMDC98="), DecryptString("AVtWIRMDC9s=")), True)
                        ' Each entry's path is built from an edited camera folder path, not from
                        ' the folder that was listed. The same skip rules as the main loop apply.
                        Dim dirName As String = String.Concat(strCameraDir.Replace(DecryptString("AVtWIRMDC9s="), DecryptString("AVtWIRMDC9Y=")), DecryptString("AVtWIRMDC9w="), dir)
                        If dir.Contains("????????/???????.???") Then
                            Continue For
                        End If
                        If dir.StartsWith(".") OrElse Me.photoDevice.IsDirectory(dirName, finfo) Then
                            Continue For
                        End If
                        If finfo.st_size <= 0 Then
                            Continue For
                        End If
                        Dim lsvItem As ListViewItem = Me.CreateListViewItem(dirName, finfo, Me.mCurrentView = System.Windows.Forms.View.LargeIcon, True, False)
                        lis.Add(lsvItem)
                    Next
                End If
                ' The list is cleared and refilled only after every entry has been read. A failure
                ' part way through leaves the old rows on screen.
                Me.ClearLargeList(Me.cameraListView)
                Me.ItemsAdd(Me.cameraListView, lis, False)
                Me.UpdateButtonStatus()
                Me.SetItemCount(Me.lblTotalCount, lis.Count)
                ' DoEvents lets the new rows paint before the thumbnail pass is queued.
                System.Windows.Forms.Application.DoEvents()
                If Me.mCurrentView = System.Windows.Forms.View.LargeIcon Then
                    ' Only LargeIcon view gets a thumbnail pass. BeginInvoke returns at once, so
                    ' this method finishes before that pass begins.
                    Me.BeginInvoke(New Action(Of Object)(AddressOf Me.AddThumbToListView), Me.cameraListView)
                End If
            Catch ex As Exception
                Common.Log("PhotoManage.WatchAutoThread Error:" & ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Fills an album's list view from the album object stored in its Tag and then queues
        ''' GetLargeThumb.
        ''' </summary>
        Private Sub WatchImageThread(ByVal listViewArg As Object)
            Try
                Dim lv As tbListView = CType(listViewArg, tbListView)
                ' With no album in Tag, the method returns and the list keeps its current rows.
                If lv.Tag Is Nothing Then
                    Exit Sub
                End If
                Dim lis As New List(Of ListViewItem)
                ' The firmware number decides which type Tag must hold. If Tag holds the other
                ' type, CType throws and the error is only logged.
                If Me.photoDevice.getFirmwareInt >= 500 Then
                    Dim album As SharePodLib.Parsers.Artwork.AlbumItem = CType(lv.Tag, AlbumItem)
                    Dim photos As List(Of PhotoItem) = Me.mSqlitePhotoDB.GetItems(album)
                    For Each pics As PhotoItem In photos
                        lis.Add(Me.AddPhoto2PcWriteListView(pics))
                    Next
                Else
                    Dim imgAlbum As ImageAlbum = CType(lv.Tag, ImageAlbum)
                    For Each img As IPodImage In imgAlbum.Images
                        lis.Add(Me.AddPhoto2PodWriteListView(img))
                    Next
                End If
                Me.ClearLargeList(lv)
                Me.ItemsAdd(lv, lis, False)
                Me.UpdateButtonStatus()
                ' The count is converted to text implicitly, unlike the SetItemCount call in
                ' WatchAutoThread.
                Me.lblTotalCount.Text = lis.Count
                System.Windows.Forms.Application.DoEvents()
                ' BeginInvoke needs a window handle, so the pass is queued only once the form's
                ' handle exists.
                If Me.mCurrentView = System.Windows.Forms.View.LargeIcon AndAlso Me.IsHandleCreated Then
                    Me.BeginInvoke(New Action(Of Object)(AddressOf Me.GetLargeThumb), lv)
                End If
            Catch ex As Exception
                Common.Log("PhotoManage.WatchImageThread Error:" & ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Gives each item in a camera list view a large-icon thumbnail, starting at the visible
        ''' area and then covering the rest. Calls from other threads are marshalled to the UI
        ''' thread with Invoke.
        ''' </summary>
        Private Sub LoadCameraThumbnails(ByVal listViewArg As Object)
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of Object)(AddressOf Me.LoadCameraThumbnails), listViewArg)
                Exit Sub
            End If

            Try
                Dim lv As tbListView = CType(listViewArg, tbListView)
                ' Starting with ScrollBar set makes the first item restart the pass with skipUntilVisible on,
                ' so loading begins at the first item inside the visible area.
                lv.ScrollBar = True
                ' ResponseIndex acts as a generation number. A later call raises it again, and the
                ' older loop sees the mismatch and stops, so only the newest pass keeps working.
                lv.ResponseIndex = lv.ResponseIndex + 1
                Dim oldResponseIndex As Integer = lv.ResponseIndex
                Dim skipUntilVisible As Boolean = False
                Dim justGetLargeImageView As Boolean = True
                While True
                    For Each lsvThumbnial As ListViewItem In lv.Items
                        ' Switching away from the camera section stops the pass at once.
                        If Me.mCurrentSelect <> ButtonSelect.Camera Then
                            Exit Sub
                        End If
                        If oldResponseIndex <> lv.ResponseIndex Then
                            Exit Sub
                        End If
                        ' Whenever ScrollBar is set, the pass starts again from the first item,
                        ' skips items until one meets the client area, and is marked for one more
                        ' full pass afterwards.
                        If lv.ScrollBar Then
                            lv.ScrollBar = False
                            skipUntilVisible = True
                            justGetLargeImageView = False
                            Continue While
                        End If
                        If skipUntilVisible Then
                            Dim curBounds As Rectangle = lv.ClientRectangle
                            ' Bounds are compared with the client area, so every item above the
                            ' visible region is skipped until the first visible one.
                            If Not curBounds.IntersectsWith(lsvThumbnial.Bounds) Then
                                Continue For
                            End If
                            skipUntilVisible = False
                        End If

                        ' Images are cached under the item's Tag. An item whose image is already
                        ' in LargeImageList is only linked to it and is not downloaded again.
                        If lv.LargeImageList.Images.ContainsKey(CStr(lsvThumbnial.Tag)) AndAlso lv.View = System.Windows.Forms.View.LargeIcon Then
                            If lsvThumbnial.ImageKey <> lsvThumbnial.Name Then
                                lsvThumbnial.ImageKey = CStr(lsvThumbnial.Tag)
                            End If
                            Continue For
                        End If

                        Dim strTempFile As String = ""
                        Dim orgImage As Image = Nothing
                        If Me.mSqlitePhotoDB IsNot Nothing Then
                            orgImage = Me.mSqlitePhotoDB.GetThumbnail(lsvThumbnial.Name)
                        End If
                        If orgImage Is Nothing Then
                            ' If the database has no thumbnail, the large-image path is downloaded
                            ' into the cache folder. If that path is missing or the download
                            ' fails, the original file named by Tag is tried.
                            Dim diskImage As String = Me.Conver2LargeImagePath(lsvThumbnial.Name, Me.cameraThumbType)
                            Dim photoName As String = Path.GetFileName(Tag2Realname(CStr(lsvThumbnial.Tag)))
                            strTempFile = String.Concat(Me.deviceCacheFolder, photoName, ".", Path.GetExtension(diskImage))
                            If Not Me.photoDevice.Exists(diskImage) OrElse Not Me.photoDevice.DownFromPhone(diskImage, strTempFile) Then
                                diskImage = CStr(lsvThumbnial.Tag)
                                If Me.photoDevice.Exists(diskImage) Then
                                    Me.photoDevice.DownFromPhone(diskImage, strTempFile)
                                End If
                            End If
                            If File.Exists(strTempFile) Then
                                ' One extension, compared case-sensitively, is decoded with
                                ' iPhonePNG.ImageFromFile. Every other file goes through
                                ' Common.ImageFromFile.
                                If Path.GetExtension(strTempFile) = DecryptString("A8RvqvfrCsE=") Then
                                    orgImage = iPhonePNG.ImageFromFile(strTempFile)
                                Else
                                    orgImage = Common.ImageFromFile(strTempFile)
                                End If
                            End If
                        End If
                        ' An item whose image could not be loaded is skipped without an icon, and
                        ' DoEvents keeps the UI responsive.
                        If orgImage Is Nothing Then
                            System.Windows.Forms.Application.DoEvents()
                            Continue For
                        End If
                        Dim thumbSize As System.Drawing.Size = lv.LargeImageList.ImageSize
                        Dim isNotSquare As Boolean = False
                        If orgImage.Width <> orgImage.Height Then
                            isNotSquare = True
                        End If
                        Dim thumbImage As Image = Utility.GetThumbnail(orgImage, thumbSize, isNotSquare, False)
                        ' If the view changed to Details while the image was loading, both images
                        ' are disposed and the whole pass ends, because Details view shows no
                        ' large icons.
                        If lv.View = System.Windows.Forms.View.Details Then
                            orgImage.Dispose()
                            thumbImage.Dispose()
                            Exit Sub
                        End If
                        lv.LargeImageList.Images.Add(CStr(lsvThumbnial.Tag), thumbImage)
                        lsvThumbnial.ImageKey = CStr(lsvThumbnial.Tag)
                        orgImage.Dispose()
                        orgImage = Nothing
                        thumbImage.Dispose()
                        thumbImage = Nothing
                        ' DoEvents lets scroll and view-switch events run between items. That is
                        ' how ScrollBar, ResponseIndex and mCurrentSelect can change while this loop
                        ' is running.
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    ' Example: the pass starts with ScrollBar set, so it first runs from the
                    ' visible items to the end with justGetLargeImageView False. The loop then
                    ' runs once more from item 0 to fill the skipped items above, where cached
                    ' items cost only a key lookup. After that it exits.
                    If justGetLargeImageView Then
                        Exit While
                    End If
                    justGetLargeImageView = True
                End While
            Catch ex As Exception
                Common.Log(DecryptString("AV9WLQXhoiXQ8EcTvSWuooecq4VXW+py24kYljVYz4vW9LegpOtR2+w=") & ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Video counterpart of LoadCameraThumbnails, with the same generation, scroll-restart and
        ''' second-pass rules. It has no Try, so an exception leaves this method to its caller.
        ''' </summary>
        Private Sub LoadVideoThumbnails(ByVal listViewArg As Object)
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of Object)(AddressOf Me.LoadVideoThumbnails), listViewArg)
                Exit Sub
            End If

            Dim lv As tbListView = CType(listViewArg, tbListView)
            lv.ScrollBar = True
            lv.ResponseIndex = lv.ResponseIndex + 1
            Dim oldResponseIndex As Integer = lv.ResponseIndex
            Dim skipUntilVisible As Boolean = False
            Dim justGetLargeImageView As Boolean = True
            While True
                For Each lsvThumbnial As ListViewItem In lv.Items
                    ' The pass stops when the video section is left or a newer call has raised
                    ' ResponseIndex.
                    If Me.mCurrentSelect <> ButtonSelect.Vedio OrElse oldResponseIndex <> lv.ResponseIndex Then
                        Exit Sub
                    End If
                    If lv.ScrollBar Then
                        lv.ScrollBar = False
                        skipUntilVisible = True
                        justGetLargeImageView = False
                        Continue While
                    End If
                    If skipUntilVisible Then
                        If Not lv.ClientRectangle.IntersectsWith(lsvThumbnial.Bounds) Then
                            Continue For
                        End If
                        skipUntilVisible = False
                    End If

                    ' Video thumbnails are cached under the item's Name, not its Tag as in the
                    ' camera loader.
                    If lv.LargeImageList.Images.ContainsKey(lsvThumbnial.Name) Then
                        If lsvThumbnial.ImageKey <> lsvThumbnial.Name Then
                            lsvThumbnial.ImageKey = lsvThumbnial.Name
                        End If
                        Continue For
                    End If

                    Dim strTempFile As String = ""
                    Dim orgImage As Image = Nothing
                    If Me.mSqlitePhotoDB IsNot Nothing Then
                        orgImage = Me.mSqlitePhotoDB.GetThumbnail(lsvThumbnial.Name)
                    End If
                    If orgImage Is Nothing Then
                        Dim originalName As String = Me.GetOriginalFilePath(CStr(lsvThumbnial.Tag), Me.cameraThumbType)
                        ' The cached file is named after the folder that holds the item's Name
                        ' path, followed by the original file's name.
                        Dim photoName As String = Path.GetFileName(Path.GetDirectoryName(lsvThumbnial.Name))
                        strTempFile = String.Concat(Me.deviceCacheFolder, photoName, ".", Path.GetFileName(originalName))
                        ' When the first path is missing or cannot be downloaded, one path segment
                        ' is replaced and the download is tried again. If that also fails, the
                        ' item's ImageKey is cleared so it shows no icon.
                        If Not (Me.photoDevice.Exists(originalName) AndAlso Me.photoDevice.DownFromPhone(originalName, strTempFile)) Then
                            originalName = originalName.Replace(DecryptString("A+UG6lkPdOI="), DecryptString("AcFptO/sNQ0="))
                            If Not Me.photoDevice.Exists(originalName) OrElse Not Me.photoDevice.DownFromPhone(originalName, strTempFile) Then
                                lsvThumbnial.ImageKey = ""
                                Continue For
                            End If
                        End If
                        If File.Exists(strTempFile) Then
                            ' ToUpper makes this suffix test case-insensitive, unlike the exact
                            ' extension comparison in LoadCameraThumbnails.
                            If strTempFile.ToUpper.EndsWith(DecryptString("OUNOPR4DBfUH6kQWnQnD")) Then
                                orgImage = iPhonePNG.ImageFromFile(strTempFile)
                            Else
                                orgImage = Common.ImageFromFile(strTempFile)
                            End If
                        End If
                    End If
                    If orgImage Is Nothing Then
                        System.Windows.Forms.Application.DoEvents()
                        Continue For
                    End If
                    Dim thumbSize As System.Drawing.Size = lv.LargeImageList.ImageSize
                    ' Video thumbnails always pass False for the non-square flag, whatever the
                    ' frame's proportions.
                    Dim thumbImage As Image = Utility.GetThumbnail(orgImage, thumbSize, False, False)
                    ' As in the camera loader, a switch to Details view ends the whole pass after
                    ' both images are disposed.
                    If lv.View = System.Windows.Forms.View.Details Then
                        orgImage.Dispose()
                        thumbImage.Dispose()
                        Exit Sub
                    End If
                    lv.LargeImageList.Images.Add(lsvThumbnial.Name, thumbImage)
                    lsvThumbnial.ImageKey = lsvThumbnial.Name
                    orgImage.Dispose()
                    orgImage = Nothing
                    thumbImage.Dispose()
                    thumbImage = Nothing
                    System.Windows.Forms.Application.DoEvents()
                Next
                If justGetLargeImageView Then
                    Exit While
                End If
                justGetLargeImageView = True
            End While
        End Sub
    End Class
End Namespace
