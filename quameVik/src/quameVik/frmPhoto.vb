' Sets up a photo form with three list views (camera, photo library, wallpaper), each with its own
' large and small image lists, plus a device tree and a hidden panel in the main layout that hosts
' two wallpaper forms. Setup runs through the overridden CheckInit, InitControls and SetInterface,
' each calling its base version first. InitControls builds the list views, the local wallpaper
' form and the tree nodes before it starts a background thread, because that thread reads the
' wallpaper node and the local wallpaper form. The thread hands its work to the UI thread, which
' fills in iPhone and iPad picture counts.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Threading
Imports Welmero.Device
Imports System.Data.SQLite
Namespace quameVik

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    Private mLogShow As Boolean
    Private mlvwCamera As Welmero.Components.tbListView
    Private mImlCameraLarge As ImageList
    Private mImlCameraSmall As ImageList
    Private mCameraLoaded As Boolean
    Private mlvwPhotoLib As Welmero.Components.tbListView
    Private mImlPhotoLibLarge As ImageList
    Private mImlPhotoLibSmall As ImageList
    Private mPhotoLibLoaded As Boolean
    Private mlvwWallpaper As Welmero.Components.tbListView
    Private mImlWallpaperLarge As ImageList
    Private mImlWallpaperSmall As ImageList
    Private mWallpaperLoaded As Boolean
    Private mblnLoading As Boolean
    Private mblnCancel As Boolean

#Region "数组"
    Private mDictFiles As Dictionary(Of String, String)

    Private mCacheFolder As String

    Private mDownloadFolder As String

    Private mIndex As Integer
    Private mListWallpaper As List(Of String)
    Private WaitingDownloadFiles As List(Of String)

    Private mDictThreads As Dictionary(Of ButtonSelect, System.Threading.Thread)
    Private mLastTime As DateTime
    Private mListDelete As List(Of String)
    Private mNodeSelected As Welmero.Components.tbTreeNode
    ''' <summary>
    ''' Wallpaper root node. It stays Nothing unless the app runs in China, and in that case
    ''' LoadWallpaperThread does nothing.
    ''' </summary>
    Private mNodeWallpaper As Welmero.Components.tbTreeNode
    Private mNodeDevice As Welmero.Components.tbTreeNode

#End Region

    Private mThreadLoad As Threading.Thread
    Private mFrmWallpaper As frmWallpaper
    ''' <summary>
    ''' Holds both frmWallpaper and frmWallpaperLocal. InitListViews places it in column 2 of
    ''' tlpMain, spanning three rows, and starts it hidden.
    ''' </summary>
    Private mPnlWallpaper As Panel
    Private mFrmWallpaperLocal As frmWallpaperLocal

#Region "壁纸加载"

    Private mThreadWallpaper As Threading.Thread
    Private mblnDownloading As Boolean
    Private mQueue As Queue(Of Object)
    Private mblnStop As Boolean

    ''' <summary>
    ''' Started as a background thread from InitControls. Its only work is to re-enter itself on the
    ''' UI thread.
    ''' </summary>
    Private Sub LoadWallpaperThread()
        '加载壁纸窗体
        If mNodeWallpaper IsNot Nothing Then
            ' Invoke is synchronous, so the background thread blocks until this same method has
            ' run on the UI thread. That second pass takes the Else branch and touches the
            ' controls safely.
            If Me.InvokeRequired Then
                '跨线程访问窗体控件
                Me.Invoke(New System.Threading.ThreadStart(AddressOf LoadWallpaperThread))

            Else
                ' Each child node is looked up by key and passed with its device type, so the
                ' local form can show the picture count for that node.
                mFrmWallpaperLocal.LoadPicCount(WallpaperLoaclType.iPhone, mNodeWallpaper.ChildNodes.Item(quameVik.GetRes(218156)))

                '加载ipad壁纸
                mFrmWallpaperLocal.LoadPicCount(WallpaperLoaclType.iPad, mNodeWallpaper.ChildNodes.Item(quameVik.GetRes(218172)))
            End If
        End If
    End Sub

#End Region

#Region "SetVisible"

    ''' <summary>
    ''' Creates the image lists and list views for the camera, photo library and wallpaper views,
    ''' then embeds frmWallpaper in the wallpaper panel behind other content.
    ''' </summary>
    Private Sub InitListViews()
        InitImageList(mImlCameraLarge, mImlCameraSmall)
        InitImageList(mImlPhotoLibLarge, mImlPhotoLibSmall)
        InitImageList(mImlWallpaperLarge, mImlWallpaperSmall)

        mlvwCamera = CreateListView(mImlCameraLarge, mImlCameraSmall)
        mlvwPhotoLib = CreateListView(mImlPhotoLibLarge, mImlPhotoLibSmall)
        mlvwWallpaper = CreateListView(mImlWallpaperLarge, mImlWallpaperSmall)

        mFrmWallpaper = New frmWallpaper(mApplication, mDevice)
        ' Gives the wallpaper form a back-reference to this form.
        mFrmWallpaper.mfrmPhoto = Me
        Utility.AddForm2Panel(mFrmWallpaper, mPnlWallpaper, False)
        mFrmWallpaper.SendToBack()
        mFrmWallpaper.Dock = DockStyle.Fill

        ' This guard keeps the panel from being added to tlpMain twice if initialization runs
        ' again.
        If Not tlpMain.Controls.Contains(mPnlWallpaper) Then
            '分组显示
            tlpMain.Controls.Add(mPnlWallpaper, 2, 0)
            tlpMain.SetRowSpan(mPnlWallpaper, 3)
            mPnlWallpaper.Dock = DockStyle.Fill
            mPnlWallpaper.Margin = Padding.Empty
            mPnlWallpaper.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Resets the selection to the camera view and marks the camera and photo library as not
    ''' loaded. The tree is disabled here and is re-enabled in InitTreeViewNodes only when there is
    ''' no device.
    ''' </summary>
    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()

        If mDevice IsNot Nothing Then
            ' Removing the handler before adding it keeps it from firing twice when CheckInit runs
            ' more than once.
            RemoveHandler CType(mDevice, DeviceFunction).AddWallpaperFiles, AddressOf OnAddWallpaper
            AddHandler CType(mDevice, DeviceFunction).AddWallpaperFiles, AddressOf OnAddWallpaper
        End If

        mLogShow = False
        mCameraLoaded = False

        mPhotoLibLoaded = False
        Me.mButtonSelect = ButtonSelect.Camera
        Me.btnCamera.Checked = True     '当轻触显示Form的时，焦点自动转入第1个CheckBox，所以必须添加此代码

        Me.tvwDevice.Enabled = False

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' Order matters here. The list views and wallpaper panel come first, then the local
        ' wallpaper form, then the tree nodes, and the thread starts last because
        ' LoadWallpaperThread reads mFrmWallpaperLocal and mNodeWallpaper.
        InitListViews()

        InitWallpaperLocal()

        Me.InitTreeViewNodes()
        Me.SetFormStatus(True)

        If Me.Parent IsNot Nothing Then
            Me.tlpMain.Dock = DockStyle.Fill
        End If

        ' Keeps the loading panel on top of the other controls.
        Me.pnlLoading.BringToFront()
        Try
            ' Failures to create or start the thread are swallowed, which leaves the wallpaper
            ' counts unloaded.
            mThreadWallpaper = New Threading.Thread(AddressOf LoadWallpaperThread)

            With mThreadWallpaper
                .IsBackground = True
                .Start()
            End With

        Catch ex As Exception

        End Try

        If mDevice IsNot Nothing Then
            ' Same remove-then-add pattern, so a repeated InitControls does not subscribe twice.
            RemoveHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
            AddHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
        End If

    End Sub

    ''' <summary>
    ''' Adds the local wallpaper form to the same panel as frmWallpaper and gives it a
    ''' back-reference to this form. It must run before the wallpaper thread starts.
    ''' </summary>
    Private Sub InitWallpaperLocal()

        '添加wallpaper窗体
        mFrmWallpaperLocal = New frmWallpaperLocal(mApplication, mDevice, FunctionKey.Wallpaper)
        mFrmWallpaperLocal.photoForm = Me
        Utility.AddForm2Panel(mFrmWallpaperLocal, mPnlWallpaper, False)
        mFrmWallpaperLocal.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Each caption is a resource key passed through Language.GetString, which gives the text for
    ''' the current language.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        '界面文字
        Me.btnImport.Text = Language.GetString(quameVik.GetRes(218184))
        Me.btnExport.Text = Language.GetString(quameVik.GetRes(218226))
        Me.btnDelete.Text = Language.GetString(quameVik.GetRes(218268))

        '刷新
        Me.btnRefresh.Text = Language.GetString(quameVik.GetRes(218298))

        '右键菜单
        Me.tsmiImportFile.Text = Language.GetString(quameVik.GetRes(218344))
        Me.tsmiImportFolder.Text = Language.GetString(quameVik.GetRes(218394))
        Me.tsmiExport.Text = Language.GetString(quameVik.GetRes(218442))
        Me.tsmiRefresh.Text = (Language.GetString(quameVik.GetRes(218484)))

        Me.tsmiDelete.Text = Language.GetString(quameVik.GetRes(218530))

        Me.tsmiImportFileButton.Text = Language.GetString(quameVik.GetRes(218560))
        Me.tsmiRemoveFromPhotoLib.Text = Language.GetString(quameVik.GetRes(218610))

        '窗体标题
        Me.Text = Language.GetString(quameVik.GetRes(218658))
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch. It adds an optional wallpaper group, then the device node.
    ''' </summary>
    Private Sub InitTreeViewNodes()
        Dim TreeNode_I As tbTreeNode
        Dim WallpaperNode_I As tbTreeNode
        Dim FormatString As String

        MyBase.InitTreeView()

        tvwDevice.SuspendLayout()
        tvwDevice.Nodes.Clear()

        ' The wallpaper group and its iPhone and iPad children exist only in this case. Both child
        ' captions share one localized format string, each filled with a different argument.
        If Welmero.CoreFoundation.Common.RunInChina Then
            mNodeWallpaper = New tbTreeNode(quameVik.GetRes(218696), Language.GetString(quameVik.GetRes(218714)), System.Drawing.Color.FromArgb(119, 143, 178), True)
            mNodeWallpaper.CanCollapse = False
            tvwDevice.Nodes.Add(mNodeWallpaper)

            FormatString = Language.GetString(quameVik.GetRes(218758))

            '添加iphone壁纸
            WallpaperNode_I = New Welmero.Components.tbTreeNode(quameVik.GetRes(218816), String.Format(FormatString, quameVik.GetRes(218832)))
            WallpaperNode_I.NodeIcon = My.Resources.tvw_iphone_2
            WallpaperNode_I.NodeIconState = Welmero.Components.ImageState.Close
            mNodeWallpaper.ChildNodes.Add(WallpaperNode_I)

            '添加ipad壁纸
            TreeNode_I = New tbTreeNode(quameVik.GetRes(218848), String.Format(FormatString, quameVik.GetRes(218860)))
            TreeNode_I.NodeIcon = My.Resources.tvw_ipad_2
            TreeNode_I.NodeIconState = ImageState.Close
            mNodeWallpaper.ChildNodes.Add(TreeNode_I)
        End If

        '设备节点
        Dim DeviceText As String = String.Empty
        ' With a device, the caption combines a localized label and the device name. Without one,
        ' a localized placeholder text is shown.
        If mDevice IsNot Nothing Then
            DeviceText = String.Format(quameVik.GetRes(218872), Language.GetString(quameVik.GetRes(218894)), mDevice.DeviceName)
        Else
            DeviceText = Language.GetString(quameVik.GetRes(218936))
        End If

        mNodeDevice = New tbTreeNode(quameVik.GetRes(218998), DeviceText, System.Drawing.Color.FromArgb(119, 143, 178), True)
        mNodeDevice.CanCollapse = False
        tvwDevice.Nodes.Add(mNodeDevice)

        ' Without a device, layout resumes here, a node is selected by key, and the tree that
        ' CheckInit disabled is enabled. With a device, further setup is left to LoadDeviceNodes.
        If mDevice Is Nothing Then
            tvwDevice.ResumeLayout()
            tvwDevice.SelectedNode = tvwDevice.Nodes.Item(quameVik.GetRes(219014))
            tvwDevice.Enabled = True
        Else
            Me.LoadDeviceNodes()
        End If
    End Sub

End Class
End Namespace
