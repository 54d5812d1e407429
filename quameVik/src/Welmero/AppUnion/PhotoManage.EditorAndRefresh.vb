' Shares selected device photos or videos to Sina Weibo and loads the camera-roll and video-roll
' list views. ShowPhotoEditor merges thumbnails of the selected items into one JPEG in the temp
' folder. ReadyUploadToSinaWeiBo saves the image from the share-success event instead. Both hand
' the file to the Weibo plugin with text and a score action chosen by the current tab. WeiBoInit
' must run before either, because it obtains m_sina and subscribes to login success.
' BeginRefreshDataNotPhotoData builds the item lists either from the photo database or by scanning
' camera folders through GetImagesData, then refills each list view whose load flag is False.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Used only by WeiBoInit to resolve the Weibo plugin service.
    ''' </summary>
    Private m_app As IApplication
    ''' <summary>
    ''' Load flags: the refresh clears the flag of the current tab, and a list view is cleared and
    ''' refilled only while its flag is False.
    ''' </summary>
    Private m_isLoadedCameraRoll As Boolean
    Private m_lvCameraRoll As tbListView
    Private m_isLoadedVideoRoll As Boolean
    Private m_lvVideoRoll As tbListView
    ''' <summary>
    ''' Overwritten by GetImagesData with each scanned folder, so after a scan it holds the last
    ''' folder visited.
    ''' </summary>
    Private m_camera100ApplePath As String
    ''' <summary>
    ''' Highest four-digit number parsed from 12-character file names; reset to 0 only before a
    ''' folder scan.
    ''' </summary>
    Private m_max As Integer
    Private m_sina As PluginSinaWeiBo
    ''' <summary>
    ''' Set by the share-success event; ReadyUploadToSinaWeiBo does nothing while this is Nothing.
    ''' </summary>
    Private m_imageCapture As Image

    Private Sub ShowPhotoEditor()

        Dim score As ScoreAction
        Dim pics As List(Of Image)
        Dim ltv As tbListView

        Dim files, product, deviceName, msg, title As String
        Dim resizeImgPath As String
        Dim resizeImg As Image

        ' List views are read below, so a call from another thread re-runs this method
        ' synchronously on the UI thread and then returns.
        If Me.InvokeRequired = True Then
            Me.Invoke(New MethodInvoker(AddressOf ShowPhotoEditor))
            Return
        End If

        product = m_device.ProductType
        If product.ToLower().Contains("") Then
            deviceName = ""
        ElseIf product.ToLower().StartsWith("") Then
            deviceName = ""
        Else
            deviceName = ""
        End If

        ltv = GetListView()
        ' With no selection nothing is shared; the first selected item only supplies the file name
        ' appended to the temp path.
        If ltv.SelectedItems.Count = 0 Then
            Return
        End If

        files = ltv.SelectedItems(0).Name
        score = ScoreAction.ShareToWeiBo
        msg = ""
        title = ""

        ' The wallpaper and video tabs score ShareToWeiBo; any other tab scores SharePhotoToWeiBo.
        ' For video, deviceName fills the placeholder in the joined format string.
        If mCurrentSelect = ButtonSelect.Wallpaper Then
            msg = Language.GetString("")
            title = Language.GetString("")
            score = ScoreAction.ShareToWeiBo
        ElseIf mCurrentSelect = ButtonSelect.Vedio Then
            msg = String.Format(Language.GetString("") & Language.GetString(""), deviceName)
            title = Language.GetString("")
            score = ScoreAction.ShareToWeiBo
        Else
            score = ScoreAction.SharePhotoToWeiBo
            title = Language.GetString("")
            msg = Language.GetString("")
        End If

        ' The GUID prefix keeps repeated shares of the same item from colliding, for example a
        ' GUID followed by IMG_0123.JPG.
        resizeImgPath = Folder.TempFolder & Common.GenerateGuid() & IO.Path.GetFileName(files)

        pics = New List(Of Image)
        Dim fmt As Drawing.Imaging.ImageFormat = Drawing.Imaging.ImageFormat.Jpeg
        For Each i As ListViewItem In ltv.SelectedItems
            ' Each selected item must have at least three subitems, whose third Tag is passed
            ' along when the photo is loaded.
            Dim photo As Image = GetPhotoImage(i.Name, i.SubItems(2).Tag)
            photo = GetThumbnail(photo)

            pics.Add(photo)
        Next

        ' All selected thumbnails become a single image, saved as JPEG whatever the source
        ' extensions were.
        resizeImg = GuiHelper.ImagesMerge(pics.ToArray())
        resizeImg.Save(resizeImgPath, fmt)

        m_sina.SetWeiBoContent(msg, resizeImgPath, score, title)

        ' The plugin receives only the file path, so the in-memory images are disposed once
        ' SetWeiBoContent returns.
        If pics IsNot Nothing AndAlso pics.Count > 0 Then
            For Each p As Image In pics
                p.Dispose()
                p = Nothing
            Next
        End If

        pics.Clear()
        pics = Nothing
        resizeImg.Dispose()
        resizeImg = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the image carried by the share-success event, then runs the photo share for the
    ''' current selection.
    ''' </summary>
    Private Sub m_sina_SueccessShareSinaWeiBo(ByVal sender As Object, ByVal e As ImageEventArgs)

        m_imageCapture = e.Image
        Me.ShowPhotoEditor()

    End Sub

#Region "WeiBo Event"
    Private Sub WeiBoInit()

        ' The plugin is resolved once, but the handler is attached on every call, so each call
        ' adds one more ReadyUploadToSinaWeiBo run per login success.
        If m_sina Is Nothing Then
            m_sina = CType(m_app.GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If

        ' Subscribing before LoginSinaWeiBo ensures a success raised during the login call is
        ' handled.
        AddHandler m_sina.SueccessLoginSinaWeiBo, AddressOf ReadyUploadToSinaWeiBo
        m_sina.LoginSinaWeiBo()

    End Sub

    Private Sub ReadyUploadToSinaWeiBo()
        Dim msg As String
        Dim fileName As String
        Dim productName, deviceName, title As String
        Dim score As ScoreAction
        Dim resizeImgPath As String
        Dim ltv As tbListView

        If Me.InvokeRequired = True Then
            Me.Invoke(New MethodInvoker(AddressOf ReadyUploadToSinaWeiBo))
            Return
        End If

        If m_imageCapture Is Nothing Then
            Return
        End If

        productName = m_device.ProductType
        If productName.ToLower().Contains("") Then
            deviceName = ""
        ElseIf productName.ToLower().StartsWith("") Then
            deviceName = ""
        Else
            deviceName = ""
        End If

        ltv = GetListView()
        If ltv.SelectedItems.Count = 0 Then
            Return
        End If

        fileName = ltv.SelectedItems(0).Name
        score = ScoreAction.ShareToWeiBo
        msg = ""
        title = ""

        ' Tabs not listed keep the defaults set above: ShareToWeiBo with an empty message and
        ' title.
        Select Case mCurrentSelect
            Case ButtonSelect.Camera, ButtonSelect.PhotoLib
                score = ScoreAction.SharePhotoToWeiBo
                title = Language.GetString("")
                msg = Language.GetString("")

                Exit Select

            Case ButtonSelect.Wallpaper
                msg = Language.GetString("")
                title = Language.GetString("")
                score = ScoreAction.ShareToWeiBo

                Exit Select

            Case ButtonSelect.Vedio
                msg = String.Format(Language.GetString("") & Language.GetString(""), deviceName)
                title = Language.GetString("")
                score = ScoreAction.ShareToWeiBo

                Exit Select

        End Select

        resizeImgPath = Folder.TempFolder & Common.GenerateGuid() & IO.Path.GetFileName(fileName)
        ' Uses the same GUID-plus-name temp path scheme as ShowPhotoEditor, always written as
        ' JPEG.
        m_imageCapture.Save(resizeImgPath, Drawing.Imaging.ImageFormat.Jpeg)

        m_sina.SetWeiBoContent(msg, resizeImgPath, score, title)

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds both roll lists from the device and refreshes the current tab's total and
    ''' thumbnails.
    ''' </summary>
    Private Sub BeginRefreshDataNotPhotoData()
        Dim items As iPhoneFileInfo

        Try
            Dim dt As DateTime = Now()

            ' Only the current tab's flag is cleared, so the other list view keeps its items
            ' unless it was never loaded.
            If mCurrentSelect = ButtonSelect.Camera Then
                m_isLoadedCameraRoll = False
            Else
                m_isLoadedVideoRoll = False
            End If

            Dim root As String = m_device.iPath.CameraFolder.Trim("/"c)
            items = Nothing
            Dim lvis As New List(Of ListViewItem)
            Dim lviVideos As New List(Of ListViewItem)

            ' Devices at 500 or higher read from the photo database, where CType(Nothing,
            ' AlbumItem) picks the AlbumItem overload of GetItems; older ones scan the camera
            ' folder tree.
            If (m_device.VersionNumber >= 500) Then
                ' read items from db
                FillDataFromIphoneItemList(mSqlitePhotoDB.GetItems(CType(Nothing, AlbumItem)), lvis, lviVideos)

            Else

                m_camera100ApplePath = m_device.iPath.Camera100APPLEFolder

                Dim dirsCamera As List(Of String) = New List(Of String)
                Dim dirsVideo As List(Of String) = New List(Of String)
                Dim rootDirs() As String = m_device.GetDirectories(root)

                Dim dirPath As String
                For Each dirPath In rootDirs

                    ' A directory matching both filters lands in both lists and is scanned twice.
                    If (dirPath.Contains("")) Then
                        dirsCamera.Add(dirPath)
                    End If

                    If dirPath.Contains("") Then
                        dirsVideo.Add(dirPath)
                    End If

                Next

                m_max = 0
                For Each dir As String In dirsCamera
                    ' Both scans receive both lists, so each file is sorted by extension, not by
                    ' which folder list it came from.
                    GetImagesData(root, dir, lvis, lviVideos, items)
                Next

                For Each dir As String In dirsVideo
                    GetImagesData(root, dir, lvis, lviVideos, items)
                Next

            End If

            If m_isLoadedCameraRoll = False Then
                m_isLoadedCameraRoll = True
                Me.ClearLargeList(m_lvCameraRoll)
                Me.ItemsAdd(m_lvCameraRoll, lvis, False)
            End If

            If m_isLoadedVideoRoll = False Then
                m_isLoadedVideoRoll = True
                Me.ClearLargeList(m_lvVideoRoll)
                Me.ItemsAdd(m_lvVideoRoll, lviVideos, False)
            End If

            UpdateButtonStatus()

            If mCurrentSelect = ButtonSelect.Camera Then

                ' The total shown comes from the list that matches the current tab.
                Me.SetTotalPhoto(Me.GetListView(), lvis.Count)

                If mCurrentView = View.LargeIcon Then
                    ' Thumbnails are loaded only in large-icon view.
                    Me.Invoke(New MethodInviker(AddressOf Me.AddThumbToListView), New Object() {m_lvCameraRoll})
                End If

            Else
                Me.SetTotalPhoto(Me.GetListView(), lviVideos.Count)

                If mCurrentView = View.LargeIcon Then
                    Me.Invoke(New MethodInviker(AddressOf Me.AddThumbToListView), New Object() {m_lvVideoRoll})
                End If

            End If

        Catch ex As Exception

            ' Any failure is logged and swallowed; flags already changed before the failure stay
            ' as they are.
            Common.Log("Load Photo Roll has error : " & ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Lists every file in root/dir and turns each picture or video entry that is not a directory
    ''' into a list item, while updating m_max.
    ''' </summary>
    Private Sub GetImagesData(ByVal root As String, ByVal dir As String, ByVal lstFilesJpg As List(Of ListViewItem), ByVal lstFilesMov As List(Of ListViewItem), ByVal items As iPhoneFileInfo)

        Dim files() As String
        Dim file As String
        Dim folder As String
        Dim ext As String
        Dim fullPath As String

        Dim nuRegx As String
        Dim fileGuild As Integer

        folder = root & "/" & dir
        files = m_device.GetFiles(folder, True)
        m_camera100ApplePath = folder

        For Each file In files

            ext = IO.Path.GetExtension(file).ToUpper()
            Select Case (ext)
                ' Pictures go to the first list, which fills the camera-roll view; videos go to the
                ' second, which fills the video view.
                Case ".JPG", ".PNG", ".GIF"
                    ' Only 12-character names are parsed; for example, "IMG_0123.JPG" gives
                    ' Substring(4, 4) = "0123", and Val turns it into 123. A part that does not
                    ' start with a number gives 0.
                    If file.Length = 12 Then
                        nuRegx = file.Substring(4, 4)
                        fileGuild = CInt(Val(nuRegx))

                        If m_max < fileGuild Then
                            m_max = fileGuild
                        End If

                    End If

                    fullPath = folder & "/" & file
                    ' Entries the device reports as directories are skipped.
                    If (m_device.IsDirectory(fullPath, items) = False) Then
                        lstFilesJpg.Add(Me.CreateListViewItem(fullPath, items, mCurrentView = View.LargeIcon, True, False))
                    End If

                    Exit Select

                ' Videos go through the same name parsing; .M4A is treated as a video here.
                Case ".MP4", ".MPG", ".MOV", ".AVI", ".SSM", ".M4A"

                    If file.Length = 12 Then
                        nuRegx = file.Substring(4, 4)
                        fileGuild = CInt(Val(nuRegx))

                        If m_max < fileGuild Then
                            m_max = fileGuild
                        End If

                    End If

                    fullPath = folder & "/" & file
                    If m_device.IsDirectory(fullPath, items) = True Then

                    Else
                        lstFilesMov.Add(Me.CreateListViewItem(fullPath, items, mCurrentView = View.LargeIcon, True, False))

                    End If

                    Exit Select

                ' Other extensions add no item and leave m_max unchanged.
                Case Else
                    Exit Select

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Splits database items between the picture and video lists by their type.
    ''' </summary>
    Private Sub FillDataFromIphoneItemList(ByVal list As List(Of PhotoItem), ByVal lstFilesJpg As List(Of ListViewItem), ByVal lstFilesMov As List(Of ListViewItem))
        Dim needThumb As Boolean = (mCurrentView = View.LargeIcon)
        Dim lvi As ListViewItem

        For Each item As PhotoItem In list

            lvi = AddPhoto2PcWriteListView(item)

            Select Case item.Type

                Case pItemType.JPG, pItemType.PNG, pItemType.GIF
                    lstFilesJpg.Add(lvi)
                    Exit Select

                ' Every type other than JPG, PNG or GIF goes into the video list.
                Case Else
                    lstFilesMov.Add(lvi)
                    Exit Select

            End Select

        Next

    End Sub
End Class
End Namespace
