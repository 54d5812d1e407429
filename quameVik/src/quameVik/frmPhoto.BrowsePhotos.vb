' Implements the photo browser's camera and video listing and its cleanup on close. GetPhotoFolder
' reads the device through one of two paths. Devices at version 500 or above use the thumbnail
' library through AddPhotoItems, while older ones scan the camera folder's subfolders with ProSub.
' Either path sorts the results into an image list and a movie list, fills the two list views,
' updates the tree node icons through UpdateIndex, and queues thumbnail loading. BeforeFormClose
' tears down the thumbnail library and the worker threads kept in threads.
Imports Welmero.Components.Device
Imports quameVik.Android
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Device
Imports Welmero.Device.Artwork
Imports Welmero.Components
Imports Welmero.Components.Media
Imports quameVik.Core
Imports System.Threading
Imports System.Text
Imports System.Windows.Forms
Imports Welmero.Components.NodeDate
Imports Welmero.CoreFoundation
Imports System.IO

Namespace quameVik
Partial Public Class frmPhoto
    Inherits quameVik.frmPhotoBase

#Region "属性"
    ''' <summary>
    ''' Defaults to False, so the first GetPhotoFolder call fills both list views. Later calls reset
    ''' only the flag for the selected button, so only that view is refilled.
    ''' </summary>
    Private isFirstLoadCamera As Boolean
    ''' <summary>
    ''' Worker threads keyed by button; BeforeFormClose aborts every one that has not stopped.
    ''' </summary>
    Private threads As Dictionary(Of ButtonSelect, Thread)
    Private root As tbTreeNode
    Private lvPhotoCamera As tbListView
    Private lvPhotoVideo As tbListView
    Private isFirstLoadVedio As Boolean
    Private photoPath As String
#End Region

#Region "方法"

#Region "菜单鼠标事件"

    ''' <summary>
    ''' Removes the selected photos from the current album after the user confirms. Older devices
    ''' (version below 500) use mPhotoDB, and newer ones use mPhotoThumb.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not ConfirmDelete(ConfirmType.Photo) Then
            Return
        End If
        Dim album As Object = tvwDevice.SelectedNode.Tag
        Dim list As New List(Of ListViewItem)()
        Dim lstv As tbListView = CType(lvPhoto, tbListView)
        For Each item As ListViewItem In lstv.SelectedItems
            Dim photo As Object = item.SubItems(2).Tag
            If mDevice.VersionNumber < 500 Then
                mPhotoDB.RemovePhotoFromLib(CType(album, ImageAlbum), CType(photo, IPodImage))
            Else
                mPhotoThumb.RemovePhotoFromLib(CType(album, AlbumItem), CType(photo, PhotoItem))
            End If
            ' Items are gathered first and removed afterwards, because removing them from the list
            ' view while looping over SelectedItems would change the collection being enumerated.
            list.Add(item)
        Next
        lstv.SuspendLayout()
        For Each item As ListViewItem In list
            lstv.Items.Remove(item)
        Next
        lstv.ResumeLayout()
        ' The album node's count is read back from the album after the removals, using the
        ' property name that matches the device generation.
        If mDevice.VersionNumber < 500 Then
            tvwDevice.Nodes("AlbumNode" & album.AlbumID).NodeNumber = album.ImageCount
        Else
            tvwDevice.Nodes("AlbumNode" & album.ID).NodeNumber = album.Count
        End If
        ' The button can only act when the view still holds items.
        If lstv.Items.Count <= 0 Then
            btnSelectAll.Enabled = False
        Else
            btnSelectAll.Enabled = True
        End If
        UpdateButtonStatus()
    End Sub

#End Region

#Region "窗体加载"

#Region "析构函数"
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)

        Try
            If mPhotoThumb IsNot Nothing Then
                mPhotoThumb.Dispose()
            End If
            If lvPhotoCamera IsNot Nothing Then
                lvPhotoCamera.ResponseIndex = -1
                lvPhotoVideo.ResponseIndex = -1
            End If
            ' Each abort has its own Try block, so one failing thread does not stop the others
            ' from being aborted. DoEvents pumps pending messages between aborts.
            For Each thd As Thread In threads.Values
                Try
                    If thd IsNot Nothing AndAlso thd.ThreadState <> System.Threading.ThreadState.Stopped Then
                        thd.Abort()
                    End If
                    Application.DoEvents()
                Catch ex As Exception
                End Try
            Next
            threads.Clear()
        Catch
        End Try
    End Sub

#End Region

#End Region

    Private Sub tvwDevice_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim header As String = String.Format("{0} {1}", Language.GetString("Name"), mDevice.Name)
        root.Text = header
    End Sub


    ''' <summary>
    ''' Sets the icons of the Camera and Album tree nodes. When called from a worker thread, it
    ''' re-enters itself on the tree's UI thread through a synchronous Invoke.
    ''' </summary>
    Private Sub UpdateIndex(ByVal index As Integer, ByVal index2 As Integer)
        If Not tvwDevice.InvokeRequired Then
            SetNodeIcon(tvwDevice.Nodes("Camera"), index)

            SetNodeIcon(tvwDevice.Nodes("Album"), index2)

        Else
            tvwDevice.Invoke(New UpdateIndexHandler(AddressOf UpdateIndex), index, index2)
        End If
    End Sub


#End Region

#Region "浏览图片"
    Private Sub GetPhotoFolder()
        Try

            Dim time As Date = Date.Now

            If mButtonSelect = ButtonSelect.Camera Then
                isFirstLoadCamera = False
            Else
                isFirstLoadVedio = False
            End If


            ' This local copy shadows the photoPath field; the field is set separately below and
            ' in ProSub.
            Dim photoPath As String = mDevice.iPath.CameraFolder.TrimEnd("/"c)
            Dim info As iPhoneFileInfo = Nothing
            Dim lstPhotoJpg As New List(Of ListViewItem)()
            Dim lstPhotoMov As New List(Of ListViewItem)()
            If mDevice.VersionNumber >= 500 Then
                AddPhotoItems(mPhotoThumb.GetItems(Nothing), lstPhotoJpg, lstPhotoMov)
            Else
                Me.photoPath = CType(mDevice.iPath, iPhonePath).Camera100APPLEFolder


                Dim dir As String
                Dim lst100APPLE As New List(Of String)()
                Dim fla As New List(Of String)()
                ' Only a subfolder named exactly "100APPLE" and any subfolder whose name contains
                ' "_FLAS" are scanned. The 100APPLE files go into the lists first.
                For Each dir In mDevice.GetDirectories(photoPath)
                    If dir = "100APPLE" Then
                        lst100APPLE.Add(dir)

                    End If
                    If dir.Contains("_FLAS") Then
                        fla.Add(dir)

                    End If
                Next


                For Each s As String In lst100APPLE
                    ProSub(photoPath, s, lstPhotoJpg, lstPhotoMov, info)
                Next

                For Each s As String In fla
                    ProSub(photoPath, s, lstPhotoJpg, lstPhotoMov, info)
                Next

            End If

            If Not isFirstLoadCamera Then
                isFirstLoadCamera = True

                AddItemToListView(lvPhotoCamera, lstPhotoJpg, False, True)
            End If

            If Not isFirstLoadVedio Then
                isFirstLoadVedio = True
                AddItemToListView(lvPhotoVideo, lstPhotoMov, False, True)
            End If
            ' The Camera icon gets the image count from GetPhotoCount, and the Album icon gets the
            ' raw movie count.
            UpdateIndex(GetPhotoCount(lstPhotoJpg), lstPhotoMov.Count)
            LogDebug()
            If mButtonSelect = ButtonSelect.Camera Then

                Me.UpdateListViewItemCount(lstPhotoJpg.Count)
                If mCurrentView = View.LargeIcon Then
                    ' BeginInvoke queues thumbnail loading to run on the UI thread after this
                    ' method returns, and only in large icon view.
                    Me.BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailCamera), lvPhotoCamera)
                End If

            Else
                UpdateListViewVideoCount(GetPhotoCount(lstPhotoMov))
                If mCurrentView = View.LargeIcon Then
                    Me.BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailVedio), lvPhotoVideo)
                End If
            End If

        Catch ex As Exception
            ' Any failure is logged and leaves the views as they were filled so far.
            Welmero.CoreFoundation.Common.Log("获取资料夹出错 " + ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Highest four-digit number found in a file name. ProSub resets it for each folder, so after a
    ''' scan it reflects only the last folder processed.
    ''' </summary>
    Private maxIndex As Integer

    Private Sub ProSub(ByVal photoPath As String, ByVal path As String, ByVal lstFilesJpg As List(Of ListViewItem), ByVal lstFilesMov As List(Of ListViewItem), ByVal info As iPhoneFileInfo)
        Dim folder As String = photoPath + "/" + path

        Dim files As String() = mDevice.GetFiles(folder, True)
        ' The field is also overwritten with each folder, so it ends up holding the last folder
        ' scanned.
        maxIndex = 0
        Me.photoPath = folder

        For Each file As String In files
            ' The extension is upper-cased, so matching ignores case. Files with other extensions
            ' are skipped.
            Dim extension As String = System.IO.Path.GetExtension(file).ToUpper()
            Select Case extension
                Case ".JPG", ".PNG", ".BMP"
                    ' Only 12-character names are parsed. For example, "IMG_0123.JPG" gives
                    ' Substring(4, 4) = "0123", which Val turns into 123. A non-numeric slice
                    ' gives 0 and leaves maxIndex unchanged.
                    If file.Length = 12 Then

                        Dim index As Integer = CInt(Val(file.Substring(4, 4)))

                        If maxIndex < index Then
                            maxIndex = index

                        End If

                    End If

                    Dim path1 As String = folder + "/" + file
                    ' Entries that IsDirectory reports as directories are excluded, even if their
                    ' names end in an image or movie extension.
                    If Not mDevice.IsDirectory(path1, info) Then
                        lstFilesJpg.Add(CreateListViewItem_4X(path1, info, mCurrentView = View.LargeIcon, True, False))
                    End If

                Case ".MOV", ".MPG", ".MP4"
                    If file.Length = 12 Then

                        Dim index As Integer = CInt(Val(file.Substring(4, 4)))

                        If maxIndex < index Then
                            maxIndex = index

                        End If


                    End If
                    Dim path2 As String = folder + "/" + file
                    If Not mDevice.IsDirectory(path2, info) Then
                        lstFilesMov.Add(CreateListViewItem_4X(path2, info, mCurrentView = View.LargeIcon, True, False))
                    End If
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Turns thumbnail library items into list view items. JPG and PNG types go to the image list,
    ''' and every other type goes to the movie list.
    ''' </summary>
    Private Sub AddPhotoItems(ByVal list As List(Of PhotoItem), ByVal lstFilesJpg As List(Of ListViewItem), ByVal lstFilesMov As List(Of ListViewItem))
        Dim isLargeView As Boolean = (mCurrentView = View.LargeIcon)
        For Each item As PhotoItem In list

            Dim lsv As ListViewItem = CreateListViewItem3(item)
            Select Case item.Type
                Case pItemType.JPG, pItemType.PNG
                    lstFilesJpg.Add(lsv)
                Case Else
                    lstFilesMov.Add(lsv)
            End Select

        Next
    End Sub


#End Region

End Class
End Namespace
