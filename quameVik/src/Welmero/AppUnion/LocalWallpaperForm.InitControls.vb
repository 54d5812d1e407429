' Prepares the wallpaper form: it fills in localized text, lines up buttons, builds image lists
' and list views for local, iPhone and iPad wallpapers, watches the wallpaper folder tree for file
' changes, and handles select-all and invert-selection. InitControls must run in a set order: the
' image lists are created first, then the list views that use them, then the ActiveTypes entries,
' and only then InitList. SetInterface places each toolbar button from the position of the one
' placed just before it. BeforeFormClose marks the form as closed.
Imports System.IO
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion

    Partial Public Class LocalWallpaperForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Sets all the text first, then the layout, because placement depends on control sizes.
        ''' </summary>
        Protected Overrides Sub SetInterface()
            Me.SetButtonStyle()

            '菜单
            Me.tsmiSelectAll.Text = Me.Language.GetString("SysSelectAll")
            Me.tsmiRefresh.Text = Me.Language.GetString("")
            Me.tsmiOpenExplorer.Text = Me.Language.GetString("")
            Me.tsmiDelete.Text = Me.Language.GetString("")
            Me.tsmiSelectRev.Text = Me.Language.GetString("")

            '设置按钮文字
            Me.btnSyncToDevice.Text = Me.Language.GetString("")
            Me.btnDelete.Text = Me.Language.GetString("")
            Me.btnAllSelect.Text = Me.Language.GetString("")
            Me.btnSelectRev.Text = Me.Language.GetString("")
            Me.btnRefresh.Text = Me.Language.GetString("")

            '设置标题
            Me.lblWallpaperTitle.Text = Me.Language.GetString("WallpaperTitle")

            '设置说明
            Me.lblWallpaperDescription.Text = Me.Language.GetString("WallpaperGetDescription")

            '设置标签
            Me.lblWallpaper.Text = Me.Language.GetString("WallpaperGetLookWallpaper")
            Me.lblDescription.Text = Me.Language.GetString("")
            '设置获取墙纸标签
            Me.lblGetWallpaper.Text = Me.Language.GetString("WallpaperGetIphoneWallpaper")

            '获取墙纸按钮
            Me.btnGetIWallpaper.Left = Me.lblGetWallpaper.Right + 3
            ' Lines up the button's bottom edge with the label's bottom edge. For example, a label
            ' at Top 100 with Height 20 and a button of Height 16 gives Top 104, so both bottoms
            ' sit at 120.
            Me.btnGetIWallpaper.Top = Me.lblGetWallpaper.Top + (Me.lblGetWallpaper.Height - Me.btnGetIWallpaper.Height)

            '刷新按钮
            Me.btnRefresh.Location = New System.Drawing.Point(Me.Right - Me.btnRefresh.Width - 10, Me.btnSyncToDevice.Top)

            ' Each button goes 10 pixels to the left of the button placed before it, so these
            ' lines must stay in this order. For example, Refresh at Left 710 and Invert Selection
            ' 60 wide gives 710 - 60 - 10 = 640.
            Me.btnSelectRev.Location = New System.Drawing.Point(Me.btnRefresh.Left - Me.btnSelectRev.Width - 10, Me.btnSelectRev.Top)
            Me.btnAllSelect.Location = New System.Drawing.Point(Me.btnSelectRev.Left - Me.btnAllSelect.Width - 10, Me.btnAllSelect.Top)

            '删除按钮
            Me.btnDelete.Location = New System.Drawing.Point(Me.btnAllSelect.Left - Me.btnDelete.Width - 10, Me.btnDelete.Top)

        End Sub

        ''' <summary>
        ''' Calls the base setup first, then builds the controls that the rest of the form relies
        ''' on.
        ''' </summary>
        Protected Overrides Sub InitControls()
            MyBase.InitControls()
            ' Checks each wallpaper folder before the lists load anything from it.
            Welmero.CoreFoundation.Folder.CheckFolder(CStr(Me.mPathWallpaper))
            '锁机墙纸目录
            Welmero.CoreFoundation.Folder.CheckFolder(CStr(Me.mPathLockWallpaper))
            Welmero.CoreFoundation.Folder.CheckFolder(CStr(Me.mPathHomeWallpaper))
            ' The large image size is 156x255 for phone-shaped and local wallpapers, and 156x179
            ' for iPad ones.
            Dim lvwSize As New System.Drawing.Size(156, 255)
            Dim lvwPadSize As New System.Drawing.Size(156, 179)

            ' InitImageList replaces these fields through ByRef, so the list views built below get
            ' the new instances.
            Me.InitImageList(Me.imLocalList, Me.imLocalLargeList, lvwSize)
            Me.InitImageList(Me.imiPhoneList, Me.imiPhoneLargeList, lvwSize)
            Me.InitImageList(Me.imiPadList, Me.imiPadLargeList, lvwPadSize)

            '本地墙纸
            Me.lvwLocalWallpaper = Me.NewListView(Me.imLocalList, Me.imLocalLargeList, New System.Drawing.Size(156, 234))
            Me.lvwiPhoneWallpaper = Me.NewListView(Me.imiPhoneList, Me.imiPhoneLargeList, New System.Drawing.Size(156, 234))
            Me.lvwiPadWallpaper = Me.NewListView(Me.imiPadList, Me.imiPadLargeList, New System.Drawing.Size(156, 156))
            ' All three views fill the same panel.
            Me.pnl_Container.Controls.Add(Me.lvwLocalWallpaper)
            Me.pnl_Container.Controls.Add(Me.lvwiPhoneWallpaper)
            Me.pnl_Container.Controls.Add(Me.lvwiPadWallpaper)

            ' Looks up the device manager through mApp as a service provider. DirectCast throws if
            ' mApp does not implement IServiceProvider.
            Me.mDeviceManager = DirectCast(DirectCast(Me.mApp, IServiceProvider).GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
            Me.tssSync = New System.Windows.Forms.ToolStripSeparator()
            Me.pnl_Container.ContextMenuStrip = Me.menuWallpaper

            ' Each Tag holds the wallpaper kind its button stands for.
            Me.btnLocal.Tag = WallpaperType.Local
            Me.btniPhone.Tag = WallpaperType.iPhone
            Me.btniPad.Tag = WallpaperType.iPad
            Me.btnLocal.Visible = False

            Me.mSelectedIcon = My.Resources.wallpaper_selected_icon
            Me.mUnselectedIcon = My.Resources.wallpaper_unselected_icon

            ' Every kind starts out as not active.
            Me.ActiveTypes.Add(WallpaperType.Local, False)
            Me.ActiveTypes.Add(WallpaperType.iPhone, False)
            Me.ActiveTypes.Add(WallpaperType.iPad, False)

            ' Runs only after the list views exist and every wallpaper kind has an entry in
            ' ActiveTypes.
            Me.InitList()

            ' The constructor throws if the watch path does not exist. Its events run on
            ' thread-pool threads, because no SynchronizingObject is set.
            Me.mFileSystemWatcher = New FileSystemWatcher(CStr(Me.mWatchPath))
            Me.mFileSystemWatcher.Filter = ""
            Me.mFileSystemWatcher.IncludeSubdirectories = True
            Me.mFileSystemWatcher.EnableRaisingEvents = True
            ' Removing each handler before adding it stops it from being attached twice if this
            ' setup runs again. Removing a handler that is not attached does nothing.
            RemoveHandler Me.mFileSystemWatcher.Renamed, AddressOf Me.mfileWatcher_Renamed
            AddHandler Me.mFileSystemWatcher.Renamed, AddressOf Me.mfileWatcher_Renamed
            RemoveHandler Me.mFileSystemWatcher.Created, AddressOf Me.mfileWatcher_Created
            AddHandler Me.mFileSystemWatcher.Created, AddressOf Me.mfileWatcher_Created
            RemoveHandler Me.mFileSystemWatcher.Deleted, AddressOf Me.mfileWatcher_Deleted
            AddHandler Me.mFileSystemWatcher.Deleted, AddressOf Me.mfileWatcher_Deleted

            Try
                Me.lblWallpaperTitle.Font = New System.Drawing.Font("", 28.0F)
            Catch ex As Exception
                Me.lblWallpaperTitle.Font = New System.Drawing.Font("", 28.0F)
            End Try

            ' The iPhone button takes the hidden iPhone 4 button's place. The iPad button then
            ' sits 10 pixels to its right, and Sync sits 30 pixels right of iPad, so these lines
            ' depend on this order.
            Me.btniPhone4.Visible = False
            Me.btniPhone.Location = Me.btniPhone4.Location
            Me.btniPad.Location = New System.Drawing.Point(Me.btniPhone.Right + 10, Me.btniPad.Top)
            Me.btnSyncToDevice.Location = New System.Drawing.Point(Me.btniPad.Right + 30, Me.btniPad.Top)

        End Sub

        ''' <summary>
        ''' 创建图片列表
        ''' </summary>
        ''' <param name="imList"></param>
        ''' <param name="imLargeList"></param>
        ''' <param name="iSz"></param>
        ''' <remarks></remarks>
        Private Sub InitImageList(ByRef imList As ImageList, ByRef imLargeList As ImageList, ByVal iSz As System.Drawing.Size)
            ' The arguments are ByRef, so the caller's fields get the new lists.
            imList = New ImageList()
            imLargeList = New ImageList()

            With imList
                .ColorDepth = ColorDepth.Depth32Bit
                ' The small icon size is always 75x75, whatever iSz is.
                .ImageSize = New Size(75, 75)
            End With

            With imLargeList
                .ColorDepth = ColorDepth.Depth32Bit
                .ImageSize = iSz
            End With

        End Sub

        ''' <summary>
        ''' 创建一个list视图
        ''' </summary>
        ''' <param name="imList"></param>
        ''' <param name="imLargeList"></param>
        Private Function NewListView(ByVal imList As ImageList, ByVal imLargeList As ImageList, ByVal sz As Size) As tbListView
            ' Builds a multi-select large-icon view with these image lists and hooks up its
            ' events.
            Dim lvwfun As tbListView = New tbListView()

            With lvwfun
                '清空数据
                .Items.Clear()
                .Columns.Clear()
                .GridLines = False
                .FullRowSelect = True
                .HideSelection = False
                .MultiSelect = True
                .Dock = DockStyle.Fill
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .View = View.LargeIcon
                .LargeImageList = imLargeList
                .SmallImageList = imList
                ' With OwnerDraw on, items are drawn by lvw_DrawItem instead of by the default
                ' rendering.
                .OwnerDraw = True
            End With

            '列表间距
            lvwfun.SetIconSpacing(New System.Drawing.Size(0, 20))

            '双击
            RemoveHandler lvwfun.DoubleClick, AddressOf Me.lvwWallpaper_Click
            ' A double-click goes to lvwWallpaper_Click. The handler is removed first so it is
            ' never attached twice.
            AddHandler lvwfun.DoubleClick, AddressOf Me.lvwWallpaper_Click

            '滚动
            RemoveHandler lvwfun.ScrollChanged, AddressOf Me.lvwToolWallpaper_scroll
            AddHandler lvwfun.ScrollChanged, AddressOf Me.lvwToolWallpaper_scroll

            '事件
            RemoveHandler lvwfun.DrawItem, AddressOf Me.lvw_DrawItem
            AddHandler lvwfun.DrawItem, AddressOf Me.lvw_DrawItem

            '列表上的大小改动
            RemoveHandler lvwfun.SizeChanged, AddressOf Me.lvwSizeChanged
            AddHandler lvwfun.SizeChanged, AddressOf Me.lvwSizeChanged

            Return lvwfun
        End Function

        ''' <summary>
        ''' Selects every item in the current list. Does nothing when GetCurList returns Nothing.
        ''' </summary>
        Private Sub cklSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click
            Dim lvw As tbListView = Me.GetCurList()
            If lvw Is Nothing Then
                Exit Sub
            End If
            For Each it As ListViewItem In lvw.Items
                it.Selected = True
            Next
        End Sub

        '选择反向
        Private Sub cklSelectRev(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectRev.Click
            Dim lvw As tbListView = Me.GetCurList()
            If lvw Is Nothing Then
                Exit Sub
            End If
            '反向选定
            For Each it As ListViewItem In lvw.Items
                ' Flips each item's selection, so selected items become unselected and the rest
                ' become selected.
                it.Selected = Not it.Selected
            Next
        End Sub

        ''' <summary>
        ''' IsClosed is set after the base call, even if the base sets pblnCancelClose.
        ''' </summary>
        Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
            MyBase.BeforeFormClose(pblnCancelClose)
            Me.IsClosed = True
        End Sub

    End Class

End Namespace
