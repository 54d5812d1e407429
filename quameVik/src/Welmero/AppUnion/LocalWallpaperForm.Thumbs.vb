' Browses local wallpaper images in two thumbnail list views and sends the selected files to
' connected devices. ShowItems fills the current list from its source folders, keyed by full file
' path, and then starts thumbnail loading. LoadThumbs runs on the UI thread, builds thumbnails
' only for rows on screen, stores them in each item's Tag, and frees thumbnails far from the
' visible range. CurType picks both the list and its source folders, and ActiveTypes records which
' lists are already filled, so switching back to a type does not rescan its folders. LoadIoss
' reads the current list's selection, so it depends on CurType too.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.IO
Imports System.Threading

Namespace Welmero.AppUnion
    Partial Public Class LocalWallpaperForm
        Inherits tbBaseGuiForm

        Private IPadList As tbListView
        Private IPhoneList As tbListView
        ''' <summary>
        ''' Kept as Object and turned into a path with CStr wherever it is read.
        ''' </summary>
        Private CustomFolderPath As Object
        Private BuildinFolderPath4Pad As Object
        Private BuildinFolderPath4Phone As Object
        Private DeviceManager As IMobileDeviceManager
        ''' <summary>
        ''' Thumbnail bounds used only when CurType is iPhone; ThumbSize covers every other type.
        ''' </summary>
        Private ThumbSize4iPhone As Size
        Private ThumbSize As Size

        Private IsLoading As Boolean
        Private CurType As WallpaperType
        ''' <summary>
        ''' Tracks, per wallpaper type, whether its list has been filled. ShowItems sets the entry
        ''' to True on the first fill and rescans only if the entry is False or a cache clear is
        ''' requested.
        ''' </summary>
        Private ActiveTypes As Dictionary(Of WallpaperType, Boolean)

        Private Sub ImportToDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Try
                ' A sender whose Tag equals the fixed device tag string sends the selection to
                ' every connected device. Any other sender must expose a DeviceFunction that is
                ' the single target.
                If sender.Tag IsNot Nothing AndAlso sender.Tag.ToString() = "设备" Then
                    For Each iPhone As iPhoneDevice In Me.mDeviceManager.ConnectedDevices
                        LoadIoss(iPhone)
                    Next
                    Return
                End If

                Dim info As iPhoneDevice = CType(sender.DeviceFunction, iPhoneDevice)
                LoadIoss(info)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The item's Name holds the full file path. Later code uses it as the file to read and as
        ''' the image-list key. No Text is set.
        ''' </summary>
        Private Sub SetListName(ByVal name As String, ByRef list As tbListView)
            Dim item As ListViewItem
            item = New ListViewItem
            item.Name = name
            list.Items.Add(item)
        End Sub

        Private Sub ShowItems(Optional ByVal isClearCache As Boolean = False)
            Dim list As ListView = Me.GetCurList()

            ' Rebuilds only on first display of this type or on request. The BeginLoadThumbs call
            ' below runs in both cases, so already-filled lists still get thumbnails for the rows
            ' now visible.
            If Not Me.ActiveTypes.Item(Me.CurType) OrElse isClearCache Then
                Me.ActiveTypes.Item(Me.CurType) = True
                Me.IsLoading = True
                list.Items.Clear()
                list.LargeImageList.Images.Clear()

                Dim sPaths As List(Of String) = Me.GetSourcePaths()
                If Not sPaths Is Nothing Then
                    Dim sFiles() As String

                    For Each sPath As String In sPaths
                        sFiles = Directory.GetFiles(sPath)

                        For Each sFile As String In sFiles
                            If Me.IsSupportExt(sFile) Then
                                Me.SetListName(sFile, list)
                            End If
                        Next
                    Next
                End If

                Me.IsLoading = False

                If list.Items.Count > 0 Then
                    ' Scrolls to the last file added, which comes from the last source folder
                    ' scanned.
                    list.Items.Item(list.Items.Count - 1).EnsureVisible()
                    list.Focus()
                End If
            End If

            Me.BeginLoadThumbs()
        End Sub

        Private Sub BeginLoadThumbs()
            ' The thread does no loading itself. LoadThumbs sees that it is off the UI thread and
            ' posts itself back with BeginInvoke, so the thread's only effect is to queue the
            ' work.
            Dim LoadThread As New Thread(AddressOf Me.LoadThumbs)
            LoadThread.IsBackground = True
            LoadThread.Start()
        End Sub

        Private Sub LoadThumbs()
            If Me.InvokeRequired Then
                Me.BeginInvoke(New LoadThumbsCallback(AddressOf Me.LoadThumbs))
            Else
                Try
                    Dim list As tbListView = Me.GetCurList()
                    If list.Items.Count = 0 Then
                        Return
                    End If

                    list.ScrollBar = True
                    ' Each run takes a new ResponseIndex. The DoEvents calls below let a newer run
                    ' start inside this one, and every loop compares iIndex with the list's value
                    ' and returns once a newer run has begun.
                    list.ResponseIndex += 1
                    Dim iIndex As Integer = list.ResponseIndex

                    Dim isVisibled As Boolean = False
                    Dim iVisibleCount As Integer = 0
                    Dim iLastVisible As Integer = 0
                    Dim iEndIndex As Integer = list.Items.Count

                    For Each curItem As ListViewItem In list.Items
                        If iIndex <> list.ResponseIndex Then
                            Return
                        End If

                        Dim curRect As Rectangle
                        curRect = list.ClientRectangle
                        ' Items are checked in order. The first item off screen after a visible
                        ' one ends the scan, and its index becomes iEndIndex. If no such item
                        ' turns up, iEndIndex stays at Count.
                        If curRect.IntersectsWith(curItem.Bounds) Then
                            isVisibled = True
                            iLastVisible = curItem.Index
                            iVisibleCount += 1

                            ' Only items without a thumbnail yet, whose file still exists, are
                            ' decoded. A failure on one file is swallowed, and that item keeps a
                            ' Nothing Tag.
                            If curItem.Tag Is Nothing AndAlso File.Exists(curItem.Name) Then
                                Dim thumbSize As Size = IIf(Me.CurType = WallpaperType.iPhone, Me.ThumbSize4iPhone, Me.ThumbSize)

                                Try
                                Dim srcImage As Image
                                srcImage = CType(Common.ImageFromFile(curItem.Name), Image)
                                Application.DoEvents()

                                Dim image As Image
                                image = Utility.GetThumbnail(srcImage, thumbSize, False, True)
                                Application.DoEvents()

                                curItem.Tag = image
                                srcImage.Dispose()
                                srcImage = Nothing

                                Using rgn As New Region(curItem.Bounds)
                                    list.Invalidate(rgn)
                                End Using
                                Catch ex As Exception
                                End Try
                                Application.DoEvents()
                            End If
                        ElseIf isVisibled Then
                            iEndIndex = curItem.Index
                            Exit For
                        End If
                    Next

                    ' Example: with items 10–15 visible, iVisibleCount is 6 and iLastVisible is
                    ' 15, so items 0 to 3 lose their thumbnails and items 4–9 keep theirs. When
                    ' nothing is visible, both values are 0 and only item 0 is cleared.
                    For i As Integer = 0 To iLastVisible - iVisibleCount * 2
                        If iIndex <> list.ResponseIndex Then
                            Return
                        End If
                        Dim item As ListViewItem
                        item = list.Items(i)
                        If Not item.Tag Is Nothing Then
                            CType(item.Tag, Image).Dispose()
                            item.Tag = Nothing
                            list.LargeImageList.Images.RemoveByKey(item.Name)
                        End If
                        Application.DoEvents()
                    Next

                    ' Continuing the example, iEndIndex is 16, so clearing starts at 28 and items
                    ' 16–27 keep their thumbnails. When the scan reached the end, the start is
                    ' past Count - 1 and nothing is cleared.
                    For i As Integer = iEndIndex + iVisibleCount * 2 To list.Items.Count - 1
                        If iIndex <> list.ResponseIndex Then
                            Return
                        End If
                        Dim item As ListViewItem
                        item = list.Items(i)
                        If Not item.Tag Is Nothing Then
                            CType(item.Tag, Image).Dispose()
                            item.Tag = Nothing
                            list.SmallImageList.Images.RemoveByKey(item.Name)
                        End If
                        Application.DoEvents()
                    Next
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Works like LoadThumbs but stores thumbnails in LargeImageList under the item's path,
        ''' sized to the current list's SmallImageList. It stops after the visible run and skips
        ''' keys already present.
        ''' </summary>
        Private Sub Load3rdAppThumb(ByVal list As ListView)
            Dim thumbImg As Image
            Dim srcImg As Image
            Dim visible As Rectangle
            Try
                Dim show As ListView = Me.GetCurList()
                Dim isVisibled As Boolean = False
                For Each item As ListViewItem In list.Items
                    visible = list.ClientRectangle
                    If Not visible.IntersectsWith(item.Bounds) Then
                        If isVisibled Then
                            Exit For
                        End If
                    Else
                        isVisibled = True
                        If Not list.LargeImageList.Images.ContainsKey(item.Name) AndAlso File.Exists(item.Name) Then
                            srcImg = Common.ImageFromFile(item.Name)
                            Application.DoEvents()

                            thumbImg = Utility.GetThumbnail(srcImg, show.SmallImageList.ImageSize, True)
                            Application.DoEvents()

                            list.LargeImageList.Images.Add(item.Name, thumbImg)

                            list.Invalidate(New Region(item.Bounds))
                            Application.DoEvents()
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Takes the whole path and does a case-insensitive suffix test. For example, "A.JPG"
        ''' passes, while ".gif" and ".bmp" files are ignored.
        ''' </summary>
        Private Function IsSupportExt(ByVal sExt As String) As Boolean
            IsSupportExt = False
            sExt = sExt.ToLower
            If sExt.EndsWith(".jpg") Then
                IsSupportExt = True
            ElseIf sExt.EndsWith(".png") Then
                IsSupportExt = True
            ElseIf sExt.EndsWith(".jpeg") Then
                IsSupportExt = True
            End If
        End Function

        Private Function GetCurList() As tbListView
            ' Custom and iPad share the iPad list view. Any other type gets a fresh, empty list
            ' view.
            GetCurList = New tbListView
            If Me.CurType = WallpaperType.Custom Then
                GetCurList = Me.lvwiPadWallpaper
            ElseIf Me.CurType = WallpaperType.iPad Then
                GetCurList = Me.lvwiPadWallpaper
            ElseIf Me.CurType = WallpaperType.iPhone Then
                GetCurList = Me.lvwiPhoneWallpaper
            End If
        End Function

        Private Function GetSourcePaths() As List(Of String)
            Dim path As New List(Of String)
            ' Custom and iPad scan the custom folder first and then the built-in iPad folder,
            ' adding each only if it exists. For iPhone, a missing folder is passed to
            ' Folder.CheckFolder first, and the path is added in any case.
            If Me.CurType = WallpaperType.Custom OrElse Me.CurType = WallpaperType.iPad Then
                If Directory.Exists(CStr(Me.CustomFolderPath)) Then
                    path.Add(CStr(Me.CustomFolderPath))
                End If
                If Directory.Exists(CStr(Me.BuildinFolderPath4Pad)) Then
                    path.Add(CStr(Me.BuildinFolderPath4Pad))
                End If
            ElseIf Me.CurType = WallpaperType.iPhone Then
                If Not Directory.Exists(CStr(Me.BuildinFolderPath4Phone)) Then
                    Folder.CheckFolder(CStr(Me.BuildinFolderPath4Phone))
                End If
                path.Add(CStr(Me.BuildinFolderPath4Phone))
            End If
            Return path
        End Function

        Private Function GetCurListView(ByVal sPath As String) As tbListView
            GetCurListView = New tbListView
            ' Chooses by the name of the file's parent folder, ignoring case. For example,
            ' "...\iPhone\a.png" gives "iphone" and the iPhone list. Unmatched names give a new
            ' empty list view.
            Select Case Path.GetFileName(Path.GetDirectoryName(sPath)).ToLower()
                Case "wallpaper"
                    GetCurListView = Me.lvwiPadWallpaper
                Case "buildin"
                    GetCurListView = Me.lvwiPadWallpaper
                Case "iphone"
                    GetCurListView = Me.lvwiPhoneWallpaper
            End Select
        End Function

        Private Sub LoadIoss(ByVal iPhoneInfo As iPhoneDevice)
            Try
                Dim Wallpaperlist As New System.Collections.Generic.List(Of String)
                Dim list As ListView = Me.GetCurList()
                ' Sends the full paths of the selected items in the current list. An empty
                ' selection sends nothing, and any exception is swallowed.
                For Each item As ListViewItem In list.SelectedItems
                    Wallpaperlist.Add(item.Name)
                Next
                If Wallpaperlist.Count > 0 Then
                    DirectCast(iPhoneInfo, DeviceFunction).FuncAddWallpaper(Wallpaperlist)
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class
End Namespace
