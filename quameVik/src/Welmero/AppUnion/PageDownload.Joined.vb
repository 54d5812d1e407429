Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The download page (funcWebSite's "AllPageDownload"): the list of the download manager's tasks
''' with progress, start, stop, delete, move up and down, search, and the folders of the finished
''' downloads. Its pieces name the application and the download manager under several names; the
''' constructor gives each of them the same object.
''' </summary>
Partial Public Class PageDownload

    ' Columns of the task list (InitDownloadGrid), by the names the handlers use.
    Private Const COLUMN_IMAGE As String = "DownloadButtonColumn"
    Private Const COLUMN_INFO As String = "Title"
    Private Const COLUMN_PROGRESS As String = "ProgressColumn"
    Private Const COLUMN_STATUS As String = "NameColumn"
    Private Const COLUMN_PER As String = "OperateColumn"
    Private Const COLUMN_SIZE As String = "file"

    ' Keys of the tree nodes the page reports to, and of its texts.
    Private Const NODE_DOWNLOAD_KEY As String = "Download"
    Private Const NODE_DOWNLOADING_KEY As String = "downloadmgr"
    Private Const NODE_TIP_KEY As String = "downloadmgr"
    Private Const KEY_STATUS_WAITING As String = "Type_Downloading"

    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey, ByVal name As String)
        InitializeComponent()
        Me.Name = name
        Me.FunctionMappingKey = key
        Me.Language = application.Language
        Me.CanbeMove = False

        im_App = application
        m_App = application
        _app = application
        app = application
        m_application = application

        Dim manager As MultiThreadDownload = CType(CType(application, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload)
        mMultiThreadDownload = manager
        m_MultiThreadDownload = manager
        download = manager
        downloader = manager
        m_multiDownload = manager

        mlt_trash = New List(Of Long)
        reallyDeleteQueue = New List(Of Long)
        tasks = New Queue(Of MultiThreadDownloadItem)
        fileTypes = New List(Of String)
        m_quqDownloadTempTrash = New Queue(Of MultiThreadDownloadItem)
        m_listTaskInGrid = New List(Of Long)
        taskIDList = New List(Of Long)
        downloadRequestQueue = New Queue(Of MultiThreadDownloadItem)
        m_dataTransferTick = New List(Of Long)
        m_dataTransfering = New List(Of Long)
        m_dataCreateQueue = New Queue(Of MultiThreadDownloadItem)

        dgvTask = New tbDataGridView()
        dgvTask.Bounds = pnlMain.Bounds
        dgvTask.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvTask.AllowUserToAddRows = False
        dgvTask.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        InitDownloadGrid()
        dgvTask.BringToFront()

        AddHandler manager.TaskAdd, AddressOf objItemInfo_StateChanged
        AddHandler manager.TaskStart, AddressOf MultiThreadDownload_TaskChanged
        AddHandler manager.TaskChanged, AddressOf MultiThreadDownload_TaskChanged
        AddHandler manager.TaskDelete, AddressOf RemoveTaskFromGrid
        AddHandler manager.DownloadItemCallBack, AddressOf MultiThreadDownload_ProgressManual
        AddHandler manager.DownloadItemCompleted, AddressOf multiDownload_DownloadCompleted
        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf tvwManage_SelectedIndexChanged
        AddHandler Me.FormClosing, AddressOf OnDownloadFormClosing
        AddHandler btnStart.Click, AddressOf btnStart_Click
        AddHandler btnMoveDown.Click, AddressOf tsmiUpMoveItem_Click
        AddHandler btnDelete.Click, AddressOf tsmiDeleteItem_Click
        AddHandler btnOpen.Click, AddressOf tsmiOpenFolder_Click
        AddHandler tsmiOpenExplorer.Click, AddressOf tsmiOpenFolder_Click
        AddHandler btnOpenSoft.Click, AddressOf btnOpenNodeA_Click
        AddHandler btnOpenRingtone.Click, AddressOf btnSearch_btnAll_Click_Click
        AddHandler btnOpenVideo.Click, AddressOf btnOpenNodeB_Click
    End Sub

    ''' <summary>The picture of a task that waits for its turn.</summary>
    Private ReadOnly Property HOME_BUTTON_PAUSE_NORMAL_IMAGE As Image
        Get
            Return My.Resources.dgv_waiting
        End Get
    End Property

    ''' <summary>The install tasks of the packages being downloaded.</summary>
    Private ReadOnly Property DownloadDB As MultiThreadDownloadDB
        Get
            Return CType(GetDownloadDB(), MultiThreadDownloadDB)
        End Get
    End Property

    ''' <summary>What the page may do on the network: report the packages it fetched.</summary>
    Private ReadOnly Property DeviceConfiguration As DownloadConfiguration
        Get
            Return New DownloadConfiguration()
        End Get
    End Property

    Private Class DownloadConfiguration
        Public ReadOnly Property Network As Boolean
            Get
                Return My.Computer.Network.IsAvailable
            End Get
        End Property
    End Class

    ''' <summary>Fills the list again from the download manager.</summary>
    Private Sub ReloadDownloadList()
        isCurrentPage = True
        dgvTask.Rows.Clear()
        m_listTaskInGrid.Clear()
        m_btContinue = False
        LoadData()
    End Sub

    Private Sub RefreshDownloadList()
        ReloadDownloadList()
    End Sub

    ''' <summary>Shows the list's changes and the number of tasks on the tree node.</summary>
    Private Sub RefreshGrid()
        dgvTask.Invalidate()
        UpdateDownloadCount()
    End Sub

    ''' <summary>Puts a task that failed back in line.</summary>
    Private Sub TaskRefresh(ByVal info As MultiThreadDownloadItemInfo, ByVal index As Integer)
        For Each item As MultiThreadDownloadItem In m_MultiThreadDownload.GetItems(ResourceClass.All, ResourceType.All, TaskState.All)
            If item.ItemInfo.TaskID = info.TaskID Then
                m_MultiThreadDownload.Start(item)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>A finished package goes to the packages waiting to be installed.</summary>
    Private Sub AddInstallingItem(ByVal item As MultiThreadDownloadItem, ByVal index As Integer)
        AddPackage2Install(item)
    End Sub

    ''' <summary>Shows the text on the main window's status bar.</summary>
    Private Sub ShowMainStatusMsg(ByVal msg As String)
        m_application.SetMainBalloonTipText(msg, 0, True)
    End Sub

    Private Sub ShowStatusMsg(ByVal msg As String)
        ShowMainStatusMsg(msg)
    End Sub

    ''' <summary>Puts the text in the status column of the task's row.</summary>
    Private Sub SetRowStatusText(ByVal info As MultiThreadDownloadItemInfo, ByVal text As String)
        For Each row As DataGridViewRow In dgvTask.Rows
            If CType(row.Tag, MultiThreadDownloadItem).ItemInfo.TaskID = info.TaskID Then
                row.Cells(COLUMN_STATUS).Value = text
                Exit For
            End If
        Next
    End Sub

    ''' <summary>"received / total" of a task that ended.</summary>
    Private Shared Function GetSizeStringFromByte(ByVal e As MultiThreadDownloadCompletedEventArgs) As String
        Return Utility.FormatFileSize(e.ReceiveSize) & "/" & Utility.FormatFileSize(e.ResourceSize)
    End Function

    Private Shared Function SingleLanguageKeys(ByVal lang As LanguageInterface, ByVal key As String) As String
        Return lang.GetString(key)
    End Function

End Class
End Namespace
