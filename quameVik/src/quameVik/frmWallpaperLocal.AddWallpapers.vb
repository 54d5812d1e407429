' Fills the local wallpaper view and keeps its thumbnails in step with scrolling. Each wallpaper
' type in dictWallpaper has its own folder and tbListView, and the current type enumWallType picks
' which one every method here works on. AddPicToList fills that list with one item per png, jpg or
' jpeg file, keeping the full path in the item Name, and then calls BeginAddImage. BeginAddImage
' uses GetItems to find the items on screen, stores a thumbnail Image in each item's Tag, and
' disposes thumbnails far from the visible range. Selected paths are either sent to the device as
' wallpapers or opened in Explorer.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmWallpaperLocal
    Inherits frmDeviceBase
#Region "变量"
    '是否正在加载列表
    Private bLoading As Boolean
    '当前显示类型
    Private m_nCurrentType As WallpaperLoaclType
#End Region
#Region "列表控件"
    '用于显示所有的列表控件
    Private dictTabs As Dictionary(Of WallpaperLoaclType, WallpaperLoaclObject)
#End Region
#Region "事件"
    Private Sub tsmiOpenExplorer_Click(sender As Object, e As EventArgs) Handles tsmiOpenExplorer.Click
        Dim lvw As tbListView = listView()
        If lvw.SelectedItems Is Nothing OrElse lvw.SelectedItems.Count = 0 Then
            Return
        End If
        ' 选中多张图片时，只打开第一个图片的路径
        Dim PicFullName As String = lvw.SelectedItems(0).Name
        ' Name holds the full path of the picture file, as AddItems stored it.
        Common.OpenExplorer(PicFullName)
    End Sub
    ''' <summary>
    ''' Nothing happens when mDevice is Nothing, and any error from the device call is swallowed.
    ''' </summary>
    Private Sub DoAddToDevice(sender As Object, e As EventArgs)
        Try
            If mDevice IsNot Nothing Then
                AddWallpaperToDevice(mDevice)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "方法"

    ''' <summary>
    ''' Only Name is set, to the full file path, so the item has no Text; BeginAddImage fills its
    ''' thumbnail into Tag later.
    ''' </summary>
    Private Sub AddItems(ByVal text As String, ByRef lvw As tbListView)
        Dim item As New ListViewItem
        item.Name = text
        lvw.Items.Add(item)
    End Sub

    ''' <summary>
    ''' 依次添加到图片列表中
    ''' </summary>
    Private Sub AddPicToList(Optional ByVal loadNew As Boolean = False)
        '查找控件
        Dim lvw As tbListView = listView()
        Dim lvObj As WallpaperLoaclObject = dictWallpaper(enumWallType)
        ' The list is rebuilt only the first time this type is shown or when loadNew is True;
        ' otherwise the existing items stay and only thumbnail loading runs again.
        If Not lvObj.Loaded OrElse loadNew Then
            lvObj.Loaded = True
            bLoading = True
            '清空图片
            For Each v As ListViewItem In lvw.Items
                If v.Tag Is Nothing Then Continue For
                ' Thumbnails live in Tag, so they are disposed before the items are dropped, which
                ' releases their image memory.
                DirectCast(v.Tag, Image).Dispose()
                v.Tag = Nothing
            Next
            lvw.Items.Clear()
            '重新填充
            Dim folders As List(Of String) = GetFolderPath()
            For Each strFolder As String In folders
                ' Missing folders are skipped, and only the top level of each folder is read, not
                ' its subfolders.
                If Not Directory.Exists(strFolder) Then Continue For
                Dim arrFiles() As String = Directory.GetFiles(strFolder)
                For Each strPic As String In arrFiles
                    If IsPicture(strPic) Then
                        AddItems(strPic, lvw)
                    End If
                Next
            Next
            If lvObj.Node IsNot Nothing Then
                lvObj.Node.NodeNumber = lvw.Items.Count
            End If
            bLoading = False
            If lvw.Items.Count > 0 Then
                ' Scrolling to the last item puts the files listed last in view before thumbnail
                ' loading starts.
                lvw.Items(lvw.Items.Count - 1).EnsureVisible()
                lvw.Focus()
            End If
        End If
        ' This runs even when the list was not rebuilt, so returning to an already loaded type
        ' refreshes thumbnails for the current view.
        BeginAddImage()
    End Sub

    ''' <summary>
    ''' 将选中的图片添加到设备
    ''' </summary>
    Private Sub AddWallpaperToDevice(ByVal device As iPhoneDevice)
        Try
            Dim list As New List(Of String)
            Dim lvw As ListView = listView()
            ' Each selected item's Name is a full file path; all of them go to the device in one
            ' call, and errors are swallowed.
            For Each item As ListViewItem In lvw.SelectedItems
                list.Add(item.Name)
            Next
            If list.Count > 0 Then
                device.FuncAddWallpaper(list)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "函数"
    ''' <summary>
    ''' Returns the items on screen in index order, starting from the first visible one; with
    ''' includeAll the rest follow, earlier items first and then later ones. An empty list comes
    ''' back when there are no items, when no visible item is found, or when an error occurs.
    ''' </summary>
    Protected Function GetItems(ByVal lvw As ListView, Optional ByVal includeAll As Boolean = False) As List(Of ListViewItem)
        '开始索引,结束索引
        Dim list As New List(Of ListViewItem)
        Try
            If lvw.Items.Count = 0 Then Exit Try
            Dim itemH As ListViewItem = Nothing
            Dim marginX As Integer = 0
            Do
                ' Probes along the diagonal from the top-left corner in 10-pixel steps, with y
                ' scaled by the height/width ratio, until it hits an item, which steps over gaps
                ' between tiles.
                itemH = lvw.GetItemAt(marginX, CInt(marginX * (lvw.Height / lvw.Width)))
                marginX += 10
            Loop While itemH Is Nothing AndAlso marginX < lvw.Width
            If itemH Is Nothing Then Exit Try
            '高宽
            Dim colCount As Integer = CInt(Math.Floor(lvw.ClientRectangle.Width / itemH.Bounds.Width))
            Dim rowCount As Integer = CInt(Math.Ceiling(lvw.ClientRectangle.Height / itemH.Bounds.Height))
            ' Example: a 600x400 client area with 150x180 tiles gives 4 columns and
            ' Ceiling(2.22)=3 rows; with a first visible index of 8, nEnd = 12 + 8 = 20, so items
            ' 8 to 20 are taken, clamped to the last index.
            Dim nEnd As Integer = colCount * rowCount + itemH.Index
            If nEnd > lvw.Items.Count - 1 Then
                nEnd = lvw.Items.Count - 1
            End If
            For i As Integer = itemH.Index To nEnd
                If lvw.Items(i) Is Nothing Then
                Else
                    list.Add(lvw.Items(i))
                End If
            Next
            ' Items outside the view are appended after the visible ones, so a caller working in
            ' order handles what the user sees first.
            If includeAll Then
                If itemH.Index > 0 Then
                    For i As Integer = 0 To itemH.Index - 1
                        If lvw.Items(i) Is Nothing Then
                        Else
                            list.Add(lvw.Items(i))
                        End If
                    Next
                End If
                If nEnd < lvw.Items.Count - 1 Then
                    For i As Integer = nEnd + 1 To lvw.Items.Count - 1
                        If lvw.Items(i) Is Nothing Then
                        Else
                            list.Add(lvw.Items(i))
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
        Return list
    End Function
    Private Sub BeginAddImage()
        ' The method can be called from any thread; the work is posted to the UI thread because it
        ' touches the list control.
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(AddressOf BeginAddImage))
            Return
        End If

        Try
            Dim lvw As tbListView = listView()

            If lvw.Items.Count = 0 Then Exit Sub
            lvw.ScrollBar = True

            ' 队列
            '--------------------------------------
            lvw.ResponseIndex += 1

            Dim list As List(Of ListViewItem) = Nothing
            ' ResponseIndex acts as a generation counter. Each call bumps it and keeps its own
            ' value here, and DoEvents lets a newer call run in between. An older call then sees
            ' the mismatch and stops, so only the latest scroll position keeps loading.
            Dim loadIndex As Integer = lvw.ResponseIndex

            If list IsNot Nothing Then
                list.Clear()
            End If
            ' Only the visible items are loaded, not the whole list.
            list = GetItems(lvw, False)

            For Each lvi As ListViewItem In list
                ' 若 LazyLoad 尚未执行完（用户频繁拖动），加载新的项目时，就要终止旧的加载过程
                If loadIndex <> lvw.ResponseIndex Then
                    Exit Sub
                End If

                ' An item with a Tag already has its thumbnail; an item whose file is gone is
                ' skipped and keeps no Tag.
                If lvi.Tag IsNot Nothing Then Continue For

                If Not System.IO.File.Exists(lvi.Name) Then Continue For

                ' 缩略图尺寸
                ' --------------------------------------
                Dim imgSize As Size = dictWallpaper(enumWallType).DefaultImage.Size

                ' 加载原始图片
                ' --------------------------------------
                Try
                ' The thumbnail size comes from the current type's DefaultImage, and a file that
                ' fails to load or convert is skipped by the inner Catch.
                Dim bmpOriginal As Image = Common.ImageFromFile(lvi.Name)

                ' 处理图片和更新UI
                ' --------------------------------------
                System.Windows.Forms.Application.DoEvents()
                Dim bmpFinal As Image = Utility.GetThumbnail(bmpOriginal, imgSize, False, True, False, Color.White)
                System.Windows.Forms.Application.DoEvents()
                lvi.Tag = bmpFinal
                ' The full-size original is disposed once the thumbnail exists, so only the
                ' thumbnail stays in memory through Tag.
                bmpOriginal.Dispose()
                bmpOriginal = Nothing
                Using rgn As New System.Drawing.Region(lvi.Bounds)
                    ' Only the item's own rectangle is repainted, not the whole control.
                    lvw.Invalidate(rgn)
                End Using
                Catch ex As Exception
                End Try
                System.Windows.Forms.Application.DoEvents()
            Next

            ' 清空不属于显示范围附近的内存
            '--------------------------------------
            If list IsNot Nothing AndAlso list.Count > 0 Then
                Dim nLen As Integer = list.Count
                Dim startIdx As Integer = list(0).Index
                Dim endIdx As Integer = list(nLen - 1).Index

                ' Frees thumbnails more than two visible-lengths away. Example: visible items 40
                ' to 59 give nLen 20, so index 0 and everything from 99 on are cleared; when
                ' startIdx is below 2*nLen this loop does not run.
                For i As Integer = 0 To startIdx - nLen * 2

                    ' A newer call stops this cleanup as well and does its own cleanup for the new
                    ' position.
                    If loadIndex <> lvw.ResponseIndex Then
                        Exit Sub
                    End If

                    Dim lvi As ListViewItem = lvw.Items(i)

                    If lvi.Tag IsNot Nothing Then
                        DirectCast(lvi.Tag, Image).Dispose()
                        lvi.Tag = Nothing
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next

                For i As Integer = endIdx + nLen * 2 To lvw.Items.Count - 1

                    If loadIndex <> lvw.ResponseIndex Then
                        Exit Sub
                    End If

                    Dim lvi As ListViewItem = lvw.Items(i)

                    If lvi.Tag IsNot Nothing Then
                        DirectCast(lvi.Tag, Image).Dispose()
                        lvi.Tag = Nothing
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next

                list.Clear()
            End If
            '--------------------------------------
        Catch ex As Exception
        End Try

    End Sub
    ' 为可见的项加载缩略图到图片列表
    Private Sub LoadFilesInfo(ByVal lvw As ListView)
        ' Thumbnails here go into lvw's LargeImageList, keyed by file path, instead of into Tag.
        ' They are sized by the SmallImageList of the current type's list, which need not be the
        ' same control as lvw.
        Try
            Dim lvw2 As ListView = listView()
            Dim list As List(Of ListViewItem) = GetItems(lvw, False)

            For Each lvi As ListViewItem In list
                ' A path already in the image list is not loaded again.
                If lvw.LargeImageList.Images.ContainsKey(lvi.Name) Then Continue For

                If Not File.Exists(lvi.Name) Then Continue For

                Try
                Dim imgOld As Image = Common.ImageFromFile(lvi.Name)

                Application.DoEvents()
                Dim img As Image = CropImageCenter(imgOld, lvw2.SmallImageList.ImageSize, True)
                imgOld.Dispose()
                imgOld = Nothing

                Application.DoEvents()

                lvw.LargeImageList.Images.Add(lvi.Name, img)
                img.Dispose()
                img = Nothing
                Using rgn As New System.Drawing.Region(lvi.Bounds)
                    lvw.Invalidate(rgn)
                End Using
                Catch ex As Exception
                End Try

                Application.DoEvents()
            Next

            If Not list Is Nothing Then
                list.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks the ending of the lower-cased path, so "A.JPG" counts while ".gif" or a name without
    ''' an extension does not.
    ''' </summary>
    Private Function IsPicture(ByVal TargetPic As String) As Boolean
        Dim result As Boolean = False
        TargetPic = TargetPic.ToLower
        If TargetPic.EndsWith(".png") OrElse TargetPic.EndsWith(".jpg") OrElse TargetPic.EndsWith(".jpeg") Then
            result = True
        End If
        Return result
    End Function
    Private Function listView() As tbListView

        ' Every method that works on the current list goes through this, so changing enumWallType
        ' moves them all to another type's list.
        Return dictWallpaper(enumWallType).ListView

    End Function
    ''' <summary>
    ''' 获取文件夹
    ''' 按分类加载
    ''' </summary>
    Private Function GetFolderPath() As List(Of String)
        ' Always returns exactly one folder, the current type's WallpaperFolder;
        ' Folder.CheckFolder is called first when that folder does not exist.
        Dim list As New List(Of String)
        Dim strRoot As String = dictWallpaper(enumWallType).WallpaperFolder
        If Not Directory.Exists(strRoot) Then
            Folder.CheckFolder(strRoot)
        End If
        list.Add(strRoot)

        Return list
    End Function
    ''' <summary>
    ''' 根据文件夹名获取列表控件
    ''' </summary>
    ''' <param name="name">文件夹</param>
    ''' <returns></returns>
    Private Function CreateNewTab(ByVal name As String) As Welmero.Components.tbListView
        ' The name is lower-cased and its backslashes trimmed, and the first object whose Name
        ' ends that text wins, so "C:\Pics\Home\" matches a Name of "home". With no match, a new
        ' empty tbListView is returned, not Nothing.
        Dim text As String = name.ToLower
        Dim lvw As New Welmero.Components.tbListView
        For Each v As WallpaperLoaclObject In dictWallpaper.Values
            If text.Trim("\"c).EndsWith(v.Name) Then
                lvw = v.ListView
                Exit For
            End If
        Next
        Return lvw
    End Function
    ''' <summary>
    ''' 根据路径获取对象
    ''' </summary>
    ''' <param name="strFolder"></param>
    ''' <returns></returns>
    Private Function GetWallpaperObject(strFolder As String) As WallpaperLoaclObject
        Dim value As WallpaperLoaclObject = Nothing
        ' GetDirectoryName gives the folder that holds the path, so "D:\Wall\lock\a.png" becomes
        ' "D:\Wall\lock" and matches a Name of "lock". No lower-casing is done here, and the
        ' result is Nothing when no Name matches.
        Dim txt As String = Path.GetDirectoryName(strFolder)
        For Each v As WallpaperLoaclObject In dictWallpaper.Values
            If txt.Trim("\"c).EndsWith(v.Name) Then
                If v.WallpaperFolder <> txt Then
                    v.Name = v.Name
                End If
                value = v
                Exit For
            End If
        Next
        Return value
    End Function
#End Region
End Class
End Namespace
