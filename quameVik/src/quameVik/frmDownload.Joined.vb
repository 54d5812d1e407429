Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmDownload

    ''' <summary>
    ''' The pieces name the one download manager myInstance, m_Download, m_downloader, _download
    ''' (and objDw, set when the controls are made), and the one list of the task ids shown
    ''' m_liSharedTasks and m_downloadIDs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        myInstance = tbPlugins.DownloadManager
        m_Download = myInstance
        m_downloader = myInstance
        _download = myInstance
        m_liSharedTasks = New List(Of Long)
        m_downloadIDs = m_liSharedTasks
        Size_Icon = New Size(40, 40)
    End Sub

    ''' <summary>The names of the list's columns (those InitDatagrid makes) and the keys of its texts.</summary>
    Private NotInheritable Class ServerParameter
        Public Const Column_Name_TaskName As String = "Text"
        Public Const ColumnName_ExportInfo As String = "Text"
        Public Const ColumnName_TaskAction As String = "Process"
        Public Const ColumnName_Progress As String = "Progressbar"
        Public Const ds_0_start_download As String = "ds_0_start_download"
        Public Const ds_0_pause_download As String = "ds_0_pause_download"
        Public Const ds_100_paused As String = "ds_100_paused"
        Public Const ds_110_pause_downloading As String = "ds_110_pause_downloading"
        Public Const ds_112_downlaod_later As String = "ds_112_downlaod_later"
        Public Const ds_115_uninstall As String = "ds_115_uninstall"
        Public Const ds_178_initializing As String = "ds_178_initializing"
    End Class

    ''' <summary>The keys of the window's messages in the language file.</summary>
    Private NotInheritable Class LanguageKey
        Public Const Hint As String = "Hint"
        Public Const Confirm As String = "Confirm"
        Public Const [Error] As String = "Error"
        Public Const SelectNoTaskForStart As String = "SelectNoTaskForStart"
        Public Const SelectNoTaskForStop As String = "SelectNoTaskForStop"
        Public Const SeletecNoTaskForDelete As String = "SeletecNoTaskForDelete"
        Public Const SelectNoTaskForOpen As String = "SelectNoTaskForOpen"
        Public Const DeleteTaskConfirm As String = "DeleteTaskConfirm"
        Public Const FileHasDeleted As String = "FileHasDeleted"
    End Class

    ''' <summary>What a row's task is doing (kept in its status cell's Tag).</summary>
    Private Enum RunStatus
        Normal
        Waiting
        Downloading
        Paused
        Stopped
    End Enum

    Private Delegate Sub DownloadAddHandler(ByRef list As List(Of MultiThreadDownloadItem), ByVal reversi As Boolean)
    Private Delegate Sub DownloadAddOneItemHandler(ByVal item As MultiThreadDownloadItem, ByVal rowIndex As Integer)

    ''' <summary>The column of the progress, speed and time of a row's task.</summary>
    Private ReadOnly Property mColDowloadStatus As DataGridViewColumn
        Get
            Return dgvTask.Columns(ServerParameter.ColumnName_Progress)
        End Get
    End Property

    ''' <summary>The column of a row's start/pause button.</summary>
    Private ReadOnly Property mColDowloadProgress As DataGridViewColumn
        Get
            Return dgvTask.Columns(ServerParameter.ColumnName_TaskAction)
        End Get
    End Property

    Private ReadOnly Property mColDowloadSize As DataGridViewColumn
        Get
            Return dgvTask.Columns("Size")
        End Get
    End Property

    ''' <summary>Loads the list again from the download manager.</summary>
    Private Sub RefreshTaskList()
        dgvTask.Rows.Clear()
        m_liSharedTasks.Clear()
        l_ControlInit = False
        LoadData()
    End Sub

    ''' <summary>Starts the tasks of the rows selected (as the start button does).</summary>
    Private Sub StartSelectedTasks()
        btnStart_Click(dgvTask, EventArgs.Empty)
    End Sub

    ''' <summary>Takes the finished downloads off the list and the download manager (their files stay).</summary>
    Private Sub ClearTaskList()
        For Each item As MultiThreadDownloadItem In myInstance.GetItems(ResourceClass.All, ResourceType.All, TaskState.Completed)
            myInstance.Delete(item, False)
        Next
    End Sub

    ''' <summary>Whether the task's link waits in the download manager's queue.</summary>
    Private Function GetTaskLinkState(ByVal info As MultiThreadDownloadItemInfo) As Boolean
        Return myInstance.IsWaiting(info.Url)
    End Function

    ''' <summary>What the connected devices are doing, as the list asks it.</summary>
    Private ReadOnly Property iTodDevice As DeviceWork
        Get
            Return New DeviceWork()
        End Get
    End Property

    Private NotInheritable Class DeviceWork
        ''' <summary>SyncToiPod while a connected device is being synced (its sync lock is held), else "".</summary>
        Public ReadOnly Property WorkingState As String
            Get
                For Each device As iPhoneDevice In MobileDeviceManager.Instance().ConnectedDevices
                    If device.IsSyncing Then Return TaskState.SyncToiPod.ToString()
                Next
                Return String.Empty
            End Get
        End Property
    End Class

End Class
End Namespace
