Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The updates of the apps kept on this computer (IPluginCheckLocalSoftUpdate, registered by the
''' main window): the packages of the local library are sent to the update service, the newer
''' versions it names are listed, and one is downloaded on request. Its pieces name the
''' application, the list and the row records under several names; the constructor gives each
''' name the same object.
''' </summary>
Partial Public Class LocalSoftUpdateForm

    Public Sub New(ByVal application As IApplication)
        InitializeComponent()
        Me.Name = "LocalSoftUpdate"
        Me.Language = application.Language
        Me.CanbeMove = False

        mApplication = application
        m_application = application
        _application = application
        mainApp = application

        Dim grid As New tbDataGridView()
        grid.Dock = DockStyle.Fill
        grid.AllowUserToAddRows = False
        _dgv = grid
        updateGrid = grid
        dgvSoftUpdate = grid
        m_dataGridView = grid
        dgvDataSource = grid

        _lock = New Object()
        _dictImageDownLoading = New Dictionary(Of String, String)
        _dictPackage = New Dictionary(Of String, PackageInfo)
        _dict = New Dictionary(Of String, LocalSoftRowInfo)
        updateItems = _dict
        PKBindList = New Dictionary(Of String, String)
        PKGAppCount = New Dictionary(Of String, PackageInfo)
        Apps = New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
        appUpdates = Apps
        m_softUpdateList = Apps
        m_DownLoadListPara = _dictImageDownLoading
        m_fullPackageList = _dictPackage
        mApps = New Dictionary(Of String, SoftUpdateList.AppEntry)
    End Sub

    Private Delegate Function InsertRow_S1(ByVal e As FileSharingPackageInfo, ByVal lstPara As List(Of SoftUpdatePara), ByRef m_exist As Boolean) As Boolean
    Private Delegate Sub LoadList_S1(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
    Private Delegate Sub doUpdateIconHandler(ByVal filepath As String, ByVal iconPath As String)

    ''' <summary>The download manager whose tasks the list follows.</summary>
    Private m_DownloadManager As MultiThreadDownload

    ''' <summary>The update list.</summary>
    Private ReadOnly Property dgvSoftList As tbDataGridView
        Get
            Return _dgv
        End Get
    End Property

    ''' <summary>The icons of the apps the list shows, fetched once.</summary>
    Private ReadOnly Property AppIconFolder As String
        Get
            Dim iconFolder As String = IO.Path.Combine(CoreFoundation.Folder.CacheFolder, "AppIcon")
            IO.Directory.CreateDirectory(iconFolder)
            Return iconFolder
        End Get
    End Property

    ''' <summary>Lists what the check found; checks the local packages while none was done (again when forced).</summary>
    Private Sub CalculateList(ByVal force As Boolean)
        If force Then m_hasLoadLocalSoftUpdate = False
        If m_hasLoadLocalSoftUpdate Then
            LoadList(m_softUpdateList)
        Else
            Start2CheckUpdate()
        End If
    End Sub

    ''' <summary>The record of the row.</summary>
    Private Function GetItemByRow(ByVal row As tbDataGridViewRow) As LocalSoftRowInfo
        For Each item As LocalSoftRowInfo In _dict.Values
            If item.Row Is row Then Return item
        Next
        Return New LocalSoftRowInfo(row, Nothing, Nothing)
    End Function

    ''' <summary>Downloads the newest version the service offers for the row (batch update).</summary>
    Private Sub UpdateSoftRow(ByVal row As tbDataGridViewRow)
        Dim item As LocalSoftRowInfo = GetItemByRow(row)
        If item.lstUpdatePara Is Nothing OrElse item.lstUpdatePara.Count = 0 Then Return
        analyInstallDownloadUrl(item.lstUpdatePara(0), row)
    End Sub

    Private Shared Function IsGroupRow(ByVal row As tbDataGridViewRow) As Boolean
        Return row IsNot Nothing AndAlso row.isGroup
    End Function

    ''' <summary>The progress cell's text: what is left to fetch.</summary>
    Private Shared Sub SetLeftFileSize(ByVal cell As tbDataGridViewProgressCell, ByVal text As String)
        cell.tbLeftFileSize = text
    End Sub

    ''' <summary>The progress cell shows why the download stopped.</summary>
    Private Shared Sub ShowFailedText(ByVal cell As tbDataGridViewProgressCell, ByVal text As String)
        cell.tbIsInstallFailed = True
        cell.tbInstallFailedText = text
    End Sub

    ''' <summary>The progress cell shows no progress (visible False) or keeps its value.</summary>
    Private Shared Sub HideProgress(ByVal cell As tbDataGridViewProgressCell, ByVal visible As Boolean)
        cell.tbIsInstallFailed = False
        cell.tbInstallFailedText = ""
        cell.tbLeftFileSize = ""
        If Not visible Then cell.Value = -1
    End Sub

End Class

''' <summary>Tells that the list of the form's packages changed.</summary>
Friend Delegate Sub SoftListChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

''' <summary>A row of the update list: its package and the updates the service offers for it.</summary>
Public Class LocalSoftRowInfo
    Public ReadOnly Row As tbDataGridViewRow
    Public ReadOnly Package As FileSharingPackageInfo
    Public ReadOnly lstUpdatePara As List(Of SoftUpdatePara)

    Public Sub New(ByVal row As tbDataGridViewRow, ByVal package As FileSharingPackageInfo, ByVal lstPara As List(Of SoftUpdatePara))
        Me.Row = row
        Me.Package = package
        Me.lstUpdatePara = lstPara
    End Sub

    Public Function GetRow() As tbDataGridViewRow
        Return Row
    End Function

    Public Function GetPackageInfo() As FileSharingPackageInfo
        Return Package
    End Function

    ''' <summary>The service offers a version newer than the package's.</summary>
    Public ReadOnly Property IsUpdate As Boolean
        Get
            If lstUpdatePara Is Nothing OrElse Package Is Nothing Then Return False
            For Each para As SoftUpdatePara In lstUpdatePara
                If VersionCompare.CompareVersion(para.Version, Package.Version) = para.Version AndAlso para.Version <> Package.Version Then Return True
            Next
            Return False
        End Get
    End Property
End Class

''' <summary>Keeps rows in the order of their status (the "Status" cell), then of their names.</summary>
Public Class ListViewStatusSorter
    Implements IComparer(Of DataGridViewRow)

    Public Function Compare(ByVal x As DataGridViewRow, ByVal y As DataGridViewRow) As Integer Implements IComparer(Of DataGridViewRow).Compare
        Dim byStatus As Integer = String.Compare(CStr(x.Cells("Status").Value & ""), CStr(y.Cells("Status").Value & ""), StringComparison.Ordinal)
        If byStatus <> 0 Then Return byStatus
        Return String.Compare(CStr(x.Cells(1).Value & ""), CStr(y.Cells(1).Value & ""), StringComparison.CurrentCulture)
    End Function
End Class

''' <summary>How many rows of the update list are in each state.</summary>
Public Class SoftUpdateStatus
    Public Class StatusCountInfo
        Public Property Status As String
        Public Property Count As Integer
    End Class
End Class
End Namespace

Namespace SoftUpdateList
    ''' <summary>What the update list keeps of an app by its identifier (the form's mApps).</summary>
    Friend Class AppEntry
        Public Property Identifier As String
    End Class
End Namespace
