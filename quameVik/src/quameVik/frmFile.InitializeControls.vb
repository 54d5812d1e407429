' Builds the file form's layout for the current mFormType and switches it from the loading state
' to its final view. InitializeControls picks which explorer list views are created and added to
' pnl_Container, and which tlpMain rows and columns, panels and buttons are collapsed or hidden,
' while pnlTopLoading stays visible on top. StartLoadFileListThread later runs
' ShowEmptyTuiWhenSomethingWrong on a background thread, which moves to the UI thread and applies
' the per-mode final fill. BindApplePackageReader attaches this form's handlers to shared helper
' instances.
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region "控件"

    ''' <summary>
    ''' Created in every mode handled by InitializeControls, always from the ipl image lists rather
    ''' than the mIml ones.
    ''' </summary>
    Private mSearchListView As tbListView         '列表
    ''' <summary>
    ''' Only created in FileSystem mode, so it stays Nothing in every other mode.
    ''' </summary>
    Private mFavoriteListView As tbListView         '列表
    ''' <summary>
    ''' InitializeControls sets this to LargeIcon only in Document mode, together with checking
    ''' btnViewLargeIcon.
    ''' </summary>
    Private mViewType As View             '试图的模式
    Private mImlSmall As ImageList      ' 小图标
    Private mImlLarge As ImageList      ' 大图标
    ''' <summary>
    ''' The ipl image lists are passed only to the search list views.
    ''' </summary>
    Private iplLarge As ImageList      ' 大图标
    Private iplSmall As ImageList      ' 小图标
    ''' <summary>
    ''' Holds a tbListView; it is created for Document, FileSharing, Video, EBook and FileSystem,
    ''' and stays Nothing for UDisk and FileSharingApp.
    ''' </summary>
    Private mSharingTreeView As tbListView

    ''' <summary>
    ''' Only allocated in FileSharing mode; in other modes it stays Nothing.
    ''' </summary>
    Private mSharingType As Dictionary(Of FileSharingType, String)

    ''' <summary>
    ''' Also acts as the guard of BindApplePackageReader: once set, later calls return without
    ''' rebinding.
    ''' </summary>
    Private mMultiThreadDownload As MultiThreadDownload

    Private mAppPkgReader As ApplePackageReader

#End Region


#Region "初始化 视图类型 一些需要自动更新的线程"

    ''' <summary>
    ''' Runs the one-time layout for the form type, showing pnlTopLoading first so the loading panel
    ''' covers the form until ShowEmptyTuiWhenSomethingWrong or SetloadingTreeVisible hides it.
    ''' </summary>
    Private Sub InitializeControls()

        Me.pnlTopLoading.Visible = True
        Me.pnlTopLoading.BringToFront()

        ' pnlNoApp is placed in row 1 of tlpMain across all columns and docked to fill it, but
        ' stays hidden until some other code shows it.
        Me.tlpMain.Controls.Add(Me.pnlNoApp, 0, 1)
        Me.tlpMain.SetColumnSpan(Me.pnlNoApp, Me.tlpMain.ColumnCount)
        Me.pnlNoApp.Margin = System.Windows.Forms.Padding.Empty
        Me.pnlNoApp.Size = Me.tlpMain.Size
        Me.pnlNoApp.Dock = DockStyle.Fill
        Me.lblNoApp.Font = Common.CreateFont("", 12.0F, FontStyle.Bold)
        Me.lblNoAppInfo.Font = Common.CreateFont("", 12.0F, FontStyle.Regular)
        Me.pnlNoApp.Visible = False

        Select Case Me.mFormType

            Case FileFormType.UDisk, FileFormType.FileSharingApp
                Me.mListView = GetFileExplorerControl(TreeNodeType.Other, Me.mImlSmall, Me.mImlLarge, Nothing, True)
                Me.mSearchListView = GetFileExplorerControl(TreeNodeType.FileSearch, Me.iplLarge, Me.iplSmall, Nothing, True)

                Me.pnl_Container.Controls.Add(Me.mListView)
                Me.pnl_Container.Controls.Add(Me.mSearchListView)
                ' Zero heights collapse rows 0 and 2 of tlpMain, so only row 1 keeps visible
                ' space.
                Me.tlpMain.RowStyles(0).Height = 0
                Me.tlpMain.RowStyles(2).Height = 0
                Me.pnlFileEmpty.Visible = False
                Me.txtSearchFile.ShowMore = False

            ' Document mode shows the search and sharing views, hides the left tree, disables
            ' search and ends on the centered empty panel.
            Case FileFormType.Document
                Me.mViewType = View.LargeIcon
                Me.btnViewLargeIcon.Checked = True
                Me.mListView = GetFileExplorerControl(TreeNodeType.Other, Me.mImlSmall, Me.mImlLarge, Nothing, True)
                Me.mSearchListView = GetFileExplorerControl(TreeNodeType.FileSearch, Me.iplLarge, Me.iplSmall, Nothing, True)
                Me.mSharingTreeView = GetFileExplorerControl(TreeNodeType.FileSharing, Me.mImlSmall, Me.mImlLarge, Nothing, True)

                Me.pnl_Container.Controls.Add(Me.mSearchListView)
                Me.pnl_Container.Controls.Add(Me.mSharingTreeView)

                ' 没有App目录
                Me.tlpMain.RowStyles(0).Height = 0
                Me.tlpMain.RowStyles(2).Height = 0
                Me.tvwLeft.Visible = False
                Me.txtSearchFile.Enabled = False
                Me.SetTuiBackground()
                Me.pnltbTuiBackground.Dock = DockStyle.Fill
                Me.ShowFileEmpty()

            Case FileFormType.FileSharing
                Me.mSearchListView = GetFileExplorerControl(TreeNodeType.FileSearch, Me.iplLarge, Me.iplSmall, Nothing, True)
                Me.mSharingTreeView = GetFileExplorerControl(TreeNodeType.FileSharing, Me.mImlSmall, Me.mImlLarge, Nothing, True)

                Me.pnl_Container.Controls.Add(Me.mSearchListView)
                Me.pnl_Container.Controls.Add(Me.mSharingTreeView)

                ' FileSharing is the only mode here that keeps row 0 open, at 33 pixels, and it
                ' moves btnGoUpControl into pnlTopLoading.
                Me.tlpMain.RowStyles(0).Height = 33
                Me.tlpMain.RowStyles(2).Height = 0
                Me.pnlSelectApp.Visible = False
                Me.tvwLeft.Visible = False
                Me.txtSearchFile.ShowMore = False
                Me.pnl_Container.Dock = DockStyle.Fill

                mSharingType = New Dictionary(Of FileSharingType, String)
                Me.pnlTopLoading.Controls.Add(Me.btnGoUpControl)

                Me.pnlControl.Dock = DockStyle.Fill
                Me.lblFileSharingNotify.Visible = True
                Me.lblFileSharingNotify.BringToFront()
                Me.ToggleFilePathTuiShow()

                ' In FileSharing mode the four toolbar buttons are all set to tbReadOnly.
                Me.btnNewFolder.tbReadOnly = True
                Me.btnGoUpControl.tbReadOnly = True
                Me.btnRefresh.tbReadOnly = True
                Me.btnDelete.tbReadOnly = True

            ' Video and EBook modes also zero the first two tlpMain columns and hide the path
            ' panel, app picker, search box and left tree.
            Case FileFormType.Video, FileFormType.EBook
                Me.btnGoUpControl.Enabled = False
                Me.mSearchListView = GetFileExplorerControl(TreeNodeType.FileSearch, Me.iplLarge, Me.iplSmall, Nothing, True)
                Me.mSharingTreeView = GetFileExplorerControl(TreeNodeType.FileSharing, Me.mImlSmall, Me.mImlLarge, Nothing, True)

                Me.pnl_Container.Controls.Add(Me.mSearchListView)
                Me.pnl_Container.Controls.Add(Me.mSharingTreeView)

                Me.tlpMain.RowStyles(0).Height = 0
                Me.tlpMain.RowStyles(2).Height = 0
                Me.tlpMain.ColumnStyles(0).Width = 0
                Me.tlpMain.ColumnStyles(1).Width = 0
                Me.pnlFilePath.Visible = False
                Me.pnlSelectApp.Visible = False

                Me.txtSearchFile.ShowMore = False
                Me.ToggleFilePathTuiShow()
                Me.txtSearchFile.Visible = False
                Me.tvwLeft.Visible = False

                ' Shifts the three buttons right by the gap between the search box's right edge
                ' and the large-icon button's right edge, keeping their spacing. Example:
                ' txtSearchFile.Right 600 and btnViewLargeIcon.Right 520 give offset 80, so a
                ' button at Left 490 moves to 570 and ends at 600.
                Dim offset As Integer = Me.txtSearchFile.Right - Me.btnViewLargeIcon.Right
                Me.btnViewLargeIcon.Location = New Point(Me.btnViewLargeIcon.Left + offset, Me.btnViewLargeIcon.Top)
                Me.btnViewList.Location = New Point(Me.btnViewList.Left + offset, Me.btnViewList.Top)
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Left + offset, Me.btnRefresh.Top)
                Me.ShowFileEmpty()

            ' FileSystem mode adds all four views, then builds the tree before loading the root;
            ' this order is kept here.
            Case FileFormType.FileSystem
                Me.mListView = GetFileExplorerControl(TreeNodeType.Other, Me.mImlSmall, Me.mImlLarge, Nothing, True)
                Me.mSearchListView = GetFileExplorerControl(TreeNodeType.FileSearch, Me.iplLarge, Me.iplSmall, Nothing, True)
                Me.mFavoriteListView = GetFileExplorerControl(TreeNodeType.MyFavorite, Me.imlSmall, Me.imlLarge, Nothing, True)
                Me.mSharingTreeView = GetFileExplorerControl(TreeNodeType.FileSharing, Me.mImlSmall, Me.mImlLarge, Nothing, True)

                Me.pnl_Container.Controls.Add(Me.mListView)
                Me.pnl_Container.Controls.Add(Me.mSearchListView)
                Me.pnl_Container.Controls.Add(Me.mFavoriteListView)
                Me.pnl_Container.Controls.Add(Me.mSharingTreeView)
                Me.tlpMain.RowStyles(0).Height = 0
                Me.tlpMain.RowStyles(2).Height = 0
                Me.pnlFileEmpty.Visible = False
                Me.pnl_Container.Dock = DockStyle.Fill

                Me.InitFileSystemTree()
                Me.LoadFileSystemRoot()

        End Select

    End Sub

    ''' <summary>
    ''' Centers pnlFileEmpty in pnl_Container. Example: container 800×500 and panel 300×200 give
    ''' (250, 150); with width 801 the 250.5 is rounded by CInt to the even 250.
    ''' </summary>
    Private Sub ShowFileEmpty()
        Me.pnl_Container.Controls.Add(Me.pnlFileEmpty)
        Me.pnlFileEmpty.Location = New Point(CInt((Me.pnl_Container.Width - Me.pnlFileEmpty.Width) / 2), CInt((Me.pnl_Container.Height - Me.pnlFileEmpty.Height) / 2))
        Me.pnlFileEmpty.Visible = True
        Me.pnlFileEmpty.BringToFront()
    End Sub

    ''' <summary>
    ''' Runs on the thread started by StartLoadFileListThread. Invoke is synchronous, so the
    ''' background thread waits while the UI-thread call finishes, and then returns.
    ''' </summary>
    Private Sub ShowEmptyTuiWhenSomethingWrong()
        If Me.InvokeRequired Then
            Me.Invoke(New VoidHandler(AddressOf ShowEmptyTuiWhenSomethingWrong))
            Return
        End If

        Try
            Select Case Me.mFormType

                Case FileFormType.UDisk
                    Me.FillPnlListWithListView()
                    Me.pnlTopLoading.Visible = False
                    Me.pnlTopLoading.SendToBack()

                ' DoEvents lets pending UI messages run before the tree fill.
                Case FileFormType.FileSystem
                    Application.DoEvents()
                    Me.FillPnlListWithTree()
                    Me.pnlTopLoading.Visible = False
                    Me.pnlTopLoading.BringToFront()

                ' Document and FileSharingApp only fill their own view here.
                Case FileFormType.Document
                    Me.FillFilePathTui()
                    Me.pnlTopLoading.Visible = False
                    Me.pnlTopLoading.BringToFront()
                    Exit Sub

                ' FileSharing, Video and EBook end through FileLoadEnd(False) instead of hiding
                ' pnlTopLoading directly.
                Case FileFormType.FileSharing
                    Me.FileLoadEnd(False)

                Case FileFormType.FileSharingApp
                    Me.FillAppTui()
                    Exit Sub

                Case FileFormType.Video, FileFormType.EBook
                    Me.FileLoadEnd(False)

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Marshals to the UI thread if needed. A shown loading panel is brought to the front to cover
    ''' the content, and a hidden one is sent to the back.
    ''' </summary>
    Private Sub SetloadingTreeVisible(ByVal isVisible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetloadingTreeVisibleDelegate(AddressOf SetloadingTreeVisible), isVisible)
            Return
        End If

        Me.pnlTopLoading.Visible = isVisible

        If Me.pnlTopLoading.Visible Then
            Me.pnlTopLoading.BringToFront()
        Else
            Me.pnlTopLoading.SendToBack()
        End If

    End Sub

    ''' <summary>
    ''' Background thread, so it does not keep the process alive on exit. Its only work is
    ''' marshalling ShowEmptyTuiWhenSomethingWrong back to the UI thread.
    ''' </summary>
    Private Sub StartLoadFileListThread()
        Dim thd As Thread
        thd = New Thread(New ThreadStart(AddressOf ShowEmptyTuiWhenSomethingWrong))
        thd.IsBackground = True
        thd.Start()
    End Sub

    ''' <summary>
    ''' Binds once per form: it gets the shared download, update, package-reader and device install
    ''' helpers, then wires this form's handlers to their events.
    ''' </summary>
    Private Sub BindApplePackageReader()
        If Me.mMultiThreadDownload IsNot Nothing Then
            Return
        End If

        Me.mMultiThreadDownload = MultiThreadDownload.Instance()
        Me.mCoreUpdateHelper = CoreUpdateHelper.Instance()

        ' The install helper is fetched for mDevice, so it depends on the device set when binding
        ' first runs.
        Me.mInstallHelper = iPhoneInstallHelper.GetInstance(Me.mDevice)

        Me.mAppPkgReader = ApplePackageReader.Instance()

        ' Each RemoveHandler before AddHandler keeps a handler from being attached twice; in VB,
        ' removing a handler that is not attached does nothing.
        RemoveHandler Me.mMultiThreadDownload.TaskAdd, AddressOf Me.OnTaskAdd
        AddHandler Me.mMultiThreadDownload.TaskAdd, AddressOf Me.OnTaskAdd

        RemoveHandler Me.mMultiThreadDownload.TaskUpdate, AddressOf Me.OutputUpdate
        AddHandler Me.mMultiThreadDownload.TaskUpdate, AddressOf Me.OutputUpdate

        RemoveHandler Me.mMultiThreadDownload.TaskStart, AddressOf Me.OnTaskStart
        AddHandler Me.mMultiThreadDownload.TaskStart, AddressOf Me.OnTaskStart

        RemoveHandler Me.mMultiThreadDownload.TaskExist, AddressOf Me.OnTaskExist
        AddHandler Me.mMultiThreadDownload.TaskExist, AddressOf Me.OnTaskExist

        RemoveHandler Me.mMultiThreadDownload.DownloadItemStart, AddressOf DownloadItemStart
        AddHandler Me.mMultiThreadDownload.DownloadItemStart, AddressOf DownloadItemStart

        RemoveHandler Me.mMultiThreadDownload.TaskDelete, AddressOf Me.DeleteItem
        AddHandler Me.mMultiThreadDownload.TaskDelete, AddressOf Me.DeleteItem

        RemoveHandler Me.mMultiThreadDownload.DownloadItemCompleted, AddressOf Me.CompleteForOne
        AddHandler Me.mMultiThreadDownload.DownloadItemCompleted, AddressOf Me.CompleteForOne

        RemoveHandler Me.mMultiThreadDownload.TaskHasDownloadSucceed, AddressOf Me.OnTaskHasDownloadSucceed
        AddHandler Me.mMultiThreadDownload.TaskHasDownloadSucceed, AddressOf Me.OnTaskHasDownloadSucceed

        RemoveHandler Me.mCoreUpdateHelper.CheckDownloadEventHandler, AddressOf mCoreUpdateHelper_CheckDownloadEventHandler
        AddHandler Me.mCoreUpdateHelper.CheckDownloadEventHandler, AddressOf mCoreUpdateHelper_CheckDownloadEventHandler

        RemoveHandler Me.mCoreUpdateHelper.CombineSingling, AddressOf Me.mCoreUpdateHelper_CombineSingling
        AddHandler Me.mCoreUpdateHelper.CombineSingling, AddressOf Me.mCoreUpdateHelper_CombineSingling

        RemoveHandler Me.mInstallHelper.InstallEventHandler, AddressOf InstallEventHandler
        AddHandler Me.mInstallHelper.InstallEventHandler, AddressOf InstallEventHandler

        RemoveHandler Me.mAppPkgReader.PackageReloadCompleted, AddressOf PackageLoad
        AddHandler Me.mAppPkgReader.PackageReloadCompleted, AddressOf PackageLoad

    End Sub

#End Region
End Class
End Namespace
