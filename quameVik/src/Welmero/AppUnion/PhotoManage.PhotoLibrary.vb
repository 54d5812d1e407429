' Loads a device's photo content into the photo manager form. A background worker prepares the
' photo database, and its completion handler then fills the tree and lists for whichever section
' is selected. Wallpaper, camera/video and photo-library content each load on their own background
' thread. Each thread is tracked in dic by section, so a reload aborts and replaces the earlier
' one. A force flag travels from the worker's argument, through its result, into the loaders: when
' false, a section that has already loaded just shows its existing list; when true, it is rebuilt.
' Photo-library albums come from the PhotoDB parser on devices with VersionNumber below 500 and
' from mSqlitePhotoDB otherwise, so bg_DoWork must set that field before LoadPhotoLib runs.
Imports Microsoft.Win32
Imports Welmero
Imports Welmero.Components
Imports Welmero.Device
Imports System.Threading
Imports PhotoAlbum = SharePodLib.Parsers.Artwork.ImageAlbum
Imports AlbumItem = SharePodLib.Parsers.Artwork.AlbumItem
Imports Parsers = SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits Welmero.Components.tbBaseGuiForm

        Private m_curDevice As iPhoneDevice '设备对象
        Private m_IsLoadOK As Boolean '是否加载完毕


        Private dic As Dictionary(Of ButtonSelect, Thread) '所有的任务线程对象
        Dim IsCameraRuning As Boolean '相机线程是否已启动
        Private pic_List As tbListView 'pic - 照片
        Private Video_List As tbListView 'video - 视屏
        ''' <summary>
        ''' Set as soon as a wallpaper thread is launched, so a later non-forced completion only
        ''' shows lvwWallpaper instead of reloading.
        ''' </summary>
        Private m_IsWallpaperLoaded As Boolean
        Private lvwWallpaper As tbListView
        ''' <summary>
        ''' Set at the start of a full album rebuild; while true and not forced, the loaders only
        ''' compare counts and show or refill the current list.
        ''' </summary>
        Private m_IsPhotoLibLoaded As Boolean
        ''' <summary>
        ''' Its Tag receives the master album during a rebuild.
        ''' </summary>
        Private lvwAlbum As tbListView

        ''' <summary>
        ''' Root of the photo-library tree: its Tag holds the master album and each child node's Tag
        ''' holds one non-master album.
        ''' </summary>
        Dim img_Node As tbTreeNode

        ''' <summary>
        ''' Emptied before each forced or first wallpaper load so the new loader thread starts from
        ''' an empty list.
        ''' </summary>
        Dim m_WallpaperFiles As List(Of String)

        Private Sub bg_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' The argument is passed on as the result, so the completion handler reads the same
            ' force flag from e.Result.
            e.Result = e.Argument

            ' True means rebuild: the SQLite database is recreated on the VersionNumber 500 and
            ' above path and every section reloads instead of reusing its list.
            Dim mode As Boolean = e.Argument

            Dim UpdataApp As Boolean
            Dim vl As String

            If Me.m_curDevice.VersionNumber >= 500 Then
                Dim file_exaction As String = System.IO.Path.Combine(GetToolFolder(), "ExtAPhotoDB.exe")

                ' A missing helper tool only leads to a message and an explorer window; database
                ' loading below continues either way.
                If Not System.IO.File.Exists(file_exaction) Then
                    UpdataApp = True
                Else
                    Dim verInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(file_exaction)
                    vl = String.Format("", verInfo.ProductMajorPart, verInfo.ProductMinorPart, verInfo.ProductBuildPart)

                    If New Version(vl) < New Version("") Then UpdataApp = True
                End If

                If UpdataApp Then
                    MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Welmero.CoreFoundation.Common.OpenExplorer("")
                End If

                ' The database is built once and reused, unless the force flag asks for a fresh
                ' one.
                If mSqlitePhotoDB Is Nothing OrElse mode Then
                    Dim dtStart As DateTime = Now

                    ' Handlers are detached from the old instance before it is replaced, so its
                    ' events stop reaching this form and the new instance is not hooked twice.
                    If mSqlitePhotoDB IsNot Nothing Then
                        RemoveHandler mSqlitePhotoDB.SyncStart, AddressOf Me.SqlitePhotoDBSyncStart
                        RemoveHandler mSqlitePhotoDB.SyncProgress, AddressOf Me.SqlitePhotoDBSyncProgress
                    End If

                    mSqlitePhotoDB = GetSqlitePhotoDB(Me.m_curDevice, mode)

                    If mSqlitePhotoDB IsNot Nothing Then
                        AddHandler mSqlitePhotoDB.SyncStart, AddressOf Me.SqlitePhotoDBSyncStart
                        AddHandler mSqlitePhotoDB.SyncProgress, AddressOf Me.SqlitePhotoDBSyncProgress
                    End If
                End If

                ' Photo sync checking runs only for VersionNumber from 500 up to 599.
                If Me.m_curDevice.VersionNumber < 600 Then
                    Me.CheckPhotoSync()
                End If
            ElseIf m_curDevice.VersionNumber >= 420 Then
                If mSqlitePhotoDB Is Nothing Then
                    mSqlitePhotoDB = New Parsers.SqlitePhotoDB_4X(m_curDevice)
                    mSqlitePhotoDB.Reload()
                End If
            End If
        End Sub

        Private Sub bg_workcomplete(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            ' Same value that bg_DoWork received as its argument.
            Dim mode As Boolean = e.Result


            Select Case Me.mCurrentSelect
                Case ButtonSelect.Wallpaper
                    ' Example: a non-forced refresh with wallpapers already launched just shows
                    ' lvwWallpaper; a forced one clears the file list, stops any running wallpaper
                    ' thread and starts a new one.
                    If Me.m_IsWallpaperLoaded AndAlso (Not mode) Then
                        Me.ShowPhotoList(Me.lvwWallpaper)
                    Else
                        If Me.m_WallpaperFiles IsNot Nothing Then
                            Me.m_WallpaperFiles.Clear()
                        End If

                        If Me.dic.ContainsKey(ButtonSelect.Wallpaper) Then
                            ' Only a thread that has not stopped is aborted; exceptions from Abort
                            ' are swallowed and DoEvents lets the UI process pending messages
                            ' before the entry is dropped.
                            If Me.dic.Item(ButtonSelect.Wallpaper).ThreadState <> System.Threading.ThreadState.Stopped Then
                                Try
                                    Me.dic.Item(ButtonSelect.Wallpaper).Abort()
                                Catch ex As Exception

                                End Try

                                System.Windows.Forms.Application.DoEvents()

                            End If

                            Me.dic.Remove(ButtonSelect.Wallpaper)
                        End If

                        Me.m_IsWallpaperLoaded = True

                        Dim wallpaperThread As Thread = New Thread(New ThreadStart(AddressOf Me.LoadWallpaper))
                        wallpaperThread.IsBackground = True

                        ' The entry was just removed above, so this check passes and the new
                        ' thread always starts here.
                        If Not Me.dic.ContainsKey(ButtonSelect.Wallpaper) Then
                            Me.dic.Add(ButtonSelect.Wallpaper, wallpaperThread)
                            wallpaperThread.Start()
                        End If
                    End If

                Case ButtonSelect.PhotoLib
                    ' Devices below VersionNumber 500 use the PhotoDB parser; later ones need
                    ' mSqlitePhotoDB, set by bg_DoWork.
                    If Me.m_curDevice.VersionNumber < 500 Then
                        Me.SharePodLibPhotoLib(mode)
                    Else
                        Me.LoadPhotoLib(mode)
                    End If

                ' Camera and video share one loader thread, stored under the Camera key, and one
                ' running flag; the reuse path only picks pic_List or Video_List by the current
                ' selection.
                Case ButtonSelect.Camera, ButtonSelect.Vedio
                    If Me.IsCameraRuning AndAlso (Not mode) Then
                        If Me.mCurrentSelect = ButtonSelect.Camera Then
                            Me.ShowPhotoList(Me.pic_List)
                        ElseIf Me.mCurrentSelect = ButtonSelect.Vedio Then
                            Me.ShowPhotoList(Me.Video_List)
                        End If
                    Else
                        If Me.dic.ContainsKey(ButtonSelect.Camera) Then
                            If (Me.dic.Item(ButtonSelect.Camera).ThreadState <> System.Threading.ThreadState.Stopped) Then
                                Try
                                    Me.dic.Item(ButtonSelect.Camera).Abort()
                                Catch ex As Exception

                                End Try

                                System.Windows.Forms.Application.DoEvents()

                            End If

                            Me.dic.Remove(ButtonSelect.Camera)

                        End If

                        Me.IsCameraRuning = True
                        Dim cameraThread As Thread = New Thread(New ThreadStart(AddressOf Me.LoadCamera))

                        cameraThread.IsBackground = True

                        If Not Me.dic.ContainsKey(ButtonSelect.Camera) Then
                            Me.dic.Add(ButtonSelect.Camera, cameraThread)
                            cameraThread.Start()
                        End If
                    End If

            End Select

            ' Status refresh runs after every branch, including a selection that matches no case.
            Me.RefreshStatus(Nothing, Nothing)
        End Sub

        Private Sub SharePodLibPhotoLib(ByVal Force As Boolean)
            Dim Node As Welmero.Components.tbTreeNode = Nothing

            If Me.m_IsPhotoLibLoaded AndAlso Not Force Then
                ' Needs a selected tree node whose Tag is a PhotoAlbum; otherwise CType or the
                ' member access throws.
                Dim selAlbum As PhotoAlbum = CType(Me.tvwDevice.SelectedNode.Tag, PhotoAlbum)
                Dim lvw As tbListView = Me.GetListView()

                ' Example: the album reports 40 images and the list holds 40 items, so it is shown
                ' as is; with 25 items WatchImageThread runs directly on the calling thread to
                ' fill it.
                If lvw.Items.Count = selAlbum.ImageCount Then
                    Me.ShowPhotoList(lvw)
                Else
                    Me.WatchImageThread(lvw)
                End If
                Return
            End If

            If Me.dic.ContainsKey(ButtonSelect.PhotoLib) Then
                ' A still-running library thread is aborted and given half a second before its
                ' entry is removed, so two loaders do not fill the same list.
                If Me.dic.Item(ButtonSelect.PhotoLib).ThreadState <> System.Threading.ThreadState.Stopped Then
                    Try
                        Me.dic.Item(ButtonSelect.PhotoLib).Abort()
                    Catch ex As Exception

                    End Try

                    WaitSeconds(0.5)
                End If

                Me.dic.Remove(ButtonSelect.PhotoLib)
            End If

            Me.m_IsPhotoLibLoaded = True

            Welmero.CoreFoundation.Common.Log("")
            Me.mPhotoDB = New Parsers.PhotoDB(SharePodLib.IPod.InstancePhoto(Me.m_curDevice, True))
            Welmero.CoreFoundation.Common.Log("解析完成，正在填充对照片的树形组")
            init_GroupNode(Me.mPhotoDB)
            Me.img_Node.SuspendLayout()
            ' Panels keyed by each old album's FolderID are removed before the child nodes are
            ' cleared, while the Tags still give those IDs.
            For Each group_object As Welmero.Components.tbTreeNode In Me.img_Node.ChildNodes
                Dim nodeAlbum As PhotoAlbum = CType(group_object.Tag, PhotoAlbum)
                Me.pnl_Container.Controls.RemoveByKey(nodeAlbum.FolderID.ToString())
            Next

            Me.img_Node.ChildNodes.Clear()

            If Me.mPhotoDB.PhotoAlbumList IsNot Nothing Then
                ' The master album becomes the root's Tag and lvwAlbum's Tag; every other album
                ' gets its own child node.
                For Each _Album As PhotoAlbum In Me.mPhotoDB.PhotoAlbumList.Albums
                    If _Album.IsMaster Then
                        Me.img_Node.Tag = _Album
                        Me.lvwAlbum.Tag = _Album
                    Else
                        Me.CreateOrGetSubNode_AlbumC(_Album)
                    End If
                Next
            End If

            Node = Me.img_Node

            ' A non-forced reload after loading finished keeps the user's selection; otherwise the
            ' root is selected.
            If Me.m_IsLoadOK AndAlso Not Force Then
                Node = Me.GetSelNode()
            End If

            ' Selection is assigned only when it changes.
            If Me.tvwDevice.SelectedNode IsNot Node Then
                Me.tvwDevice.SelectedNode = Node
            End If

            Me.img_Node.ResumeLayout()

            ' Only one library loader thread is kept; it gets the list for the now-selected node
            ' as its parameter.
            If Not Me.dic.ContainsKey(ButtonSelect.PhotoLib) Then
                Dim photoThread As Thread = New Thread(New ParameterizedThreadStart(AddressOf Me.WatchImageThread))
                photoThread.IsBackground = True
                Me.dic.Add(ButtonSelect.PhotoLib, photoThread)

                Dim lvwPhoto As tbListView = Me.GetListView()
                photoThread.Start(lvwPhoto)
            End If
        End Sub

        ''' <summary>
        ''' Album tree and photo list built from the SQLite photo database, which the background
        ''' work sets; while it is unset the tree gets no albums.
        ''' </summary>
        Private Sub LoadPhotoLib(ByVal Force As Boolean)
            Dim Node As Welmero.Components.tbTreeNode = Nothing
            Dim imageCount As Integer

            If Me.m_IsPhotoLibLoaded AndAlso Not Force Then
                imageCount = 0

                ' The VersionNumber check picks the Tag type: PhotoAlbum with ImageCount below
                ' 500, AlbumItem with its Assets count otherwise.
                If Me.m_curDevice.VersionNumber < 500 Then
                    Dim selAlbum As PhotoAlbum = CType(Me.tvwDevice.SelectedNode.Tag, PhotoAlbum)
                    imageCount = selAlbum.ImageCount
                Else
                    Dim selItem As AlbumItem = CType(Me.tvwDevice.SelectedNode.Tag, AlbumItem)
                    imageCount = selItem.Assets.Count
                End If

                Dim lvw As tbListView = Me.GetListView()

                ' Example: 120 assets and 120 list items show the list directly; 80 items run
                ' WatchImageThread synchronously to fill the rest.
                If lvw.Items.Count = imageCount Then
                    Me.ShowPhotoList(lvw)
                Else
                    Me.WatchImageThread(lvw)
                End If
                Return
            End If

            If Me.dic.ContainsKey(ButtonSelect.PhotoLib) Then
                If Me.dic.Item(ButtonSelect.PhotoLib).ThreadState <> System.Threading.ThreadState.Stopped Then
                    Try
                        Me.dic.Item(ButtonSelect.PhotoLib).Abort()
                    Catch ex As Exception

                    End Try

                    WaitSeconds(0.5)
                End If

                Me.dic.Remove(ButtonSelect.PhotoLib)
            End If

            Me.m_IsPhotoLibLoaded = True
            Me.img_Node.SuspendLayout()

            For Each Node2 As Welmero.Components.tbTreeNode In Me.img_Node.ChildNodes
                ' Every child's Tag must be an AlbumItem here, so child nodes built from
                ' PhotoAlbum tags would fail this cast.
                Dim nodeItem As AlbumItem = CType(Node2.Tag, AlbumItem)
                Me.pnl_Container.Controls.RemoveByKey(nodeItem.FolderID.ToString())
            Next

            Me.img_Node.ChildNodes.Clear()

            If mSqlitePhotoDB IsNot Nothing Then
                For Each albumcollection As AlbumItem In mSqlitePhotoDB.Albums
                    ' Photo stream and camera roll albums are skipped, so they get no tree node
                    ' and cannot become the master.
                    If albumcollection.Kind = Parsers.PhotoAlbumType.PhotoStream OrElse albumcollection.Kind = Parsers.PhotoAlbumType.CameraRoll Then
                        Continue For
                    End If

                    If albumcollection.IsMaster Then
                        Me.img_Node.Tag = albumcollection
                        Me.lvwAlbum.Tag = albumcollection
                    Else
                        Me.CreateOrGetSubNode_AlbumA(albumcollection)
                    End If
                Next
            End If

            Node = Me.img_Node

            ' Same selection rule as the parser path: keep the user's node only on a non-forced
            ' reload after loading finished.
            If Me.m_IsLoadOK AndAlso Not Force Then
                Node = Me.GetSelNode()
            End If

            If Me.tvwDevice.SelectedNode IsNot Node Then
                Me.tvwDevice.SelectedNode = Node
            End If

            Me.img_Node.ResumeLayout()

            ' The entry was removed above when present, so a fresh watcher thread starts for the
            ' selected list.
            If Not Me.dic.ContainsKey(ButtonSelect.PhotoLib) Then
                Dim m_Thread As Thread = New Thread(New ParameterizedThreadStart(AddressOf Me.WatchImageThread))
                m_Thread.IsBackground = True
                Me.dic.Add(ButtonSelect.PhotoLib, m_Thread)

                Dim lvwPhoto As tbListView = Me.GetListView()
                m_Thread.Start(lvwPhoto)
            End If
        End Sub

        ''' <summary>
        ''' Finds the tree node for the album named by the localized default name, creating the
        ''' album in mPhotoDB and its node when the album does not exist yet.
        ''' </summary>
        Private Function GetDefaultAlbumNode() As Welmero.Components.tbTreeNode
            Dim Node As Welmero.Components.tbTreeNode = Nothing
            Dim strName As String = Language.GetString("")
            Dim folder As PhotoAlbum = Me.mPhotoDB.GetFolder(strName)

            If folder IsNot Nothing Then
                ' If the album exists but no child node has exactly that text, the function
                ' returns Nothing.
                For Each childNode As Welmero.Components.tbTreeNode In Me.img_Node.ChildNodes
                    If childNode.Text = strName Then
                        Node = childNode
                        Exit For
                    End If
                Next
            Else
                ' A newly added folder gets its node through the same helper used for parsed
                ' albums, which returns it.
                folder = Me.mPhotoDB.AddFolder(strName)
                Node = Me.CreateOrGetSubNode_AlbumC(folder)
            End If

            Return Node
        End Function

    End Class

End Namespace
