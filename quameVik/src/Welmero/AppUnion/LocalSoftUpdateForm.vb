' Declares the designer-side part of a form that implements the local software update check plugin
' interface. It releases the designer component container on disposal and holds the panel, button,
' icon and label controls. It also holds fields for grid data, a package-id to binding map, worker
' threads, package counts, the download manager, list sorting, per-status counts, and the two
' interface events.
Imports System.Threading
Imports PkgInfo = Welmero.CoreFoundation.PackageInfo
Imports FilePkgInfo = Welmero.CoreFoundation.FileSharingPackageInfo



Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LocalSoftUpdateForm
    Inherits Components.tbBaseGuiForm
    Implements Components.IPluginCheckLocalSoftUpdate

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, when disposing is
        ' True; the finalizer path passes False and skips them, and a form with no designer
        ' components leaves components as Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs in both paths, after this form's own components.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents btnBack As Components.tbButton
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblSoftInfo As System.Windows.Forms.Label

#Region "Members"

#Region "DataGridView源列表数据"
    ''' <summary>
    ''' tbDataGridView使用的可视数据
    ''' </summary>
    Private dgvDataSource As Components.tbDataGridView
    ''' <summary>
    ''' 包的数据
    ''' </summary>
    Private processDataSource As Object
    ''' <summary>
    ''' 数据源的pkid与pkbind绑定表
    ''' </summary>
    Private PKBindList As Dictionary(Of String, String)

#End Region

#Region "更新曾有线程"
    ''' <summary>
    ''' 用于更新显示用户在ListView添加的包的线程
    ''' </summary>
    Private UpdateSoftListViewThread As Thread
    ''' <summary>
    ''' 用于判断Installer是否在安装
    ''' </summary>
    Private IsInstallThreadStarted As Boolean

    ''' <summary>
    ''' 线程：监控软件包是否有更新的线程
    ''' </summary>
    Private CheckUpdateThread As Threading.Thread
    Private ShowUpdateThread As Threading.Thread
#End Region


#Region "安装信息"
    ''' <summary>
    ''' 计算软件包中的应用个数
    ''' </summary>
    Private PKGAppCount As Dictionary(Of String, PkgInfo)
    ''' <summary>
    ''' Each file-sharing package maps to its own list of update parameters.
    ''' </summary>
    Private Apps As Dictionary(Of FilePkgInfo, List(Of CoreFoundation.SoftUpdatePara))


#End Region

#Region "软件源下载"
    ''' <summary>
    ''' 下载插件DownloadManagerPlugin
    ''' </summary>
    Private downloadman As Components.IPluginDownloadManager
#End Region


    ''' <summary>
    ''' 显示成功标识
    ''' </summary>
    Private Const SucceedMark As String = "Succeed"

    Private m_Dialog As Boolean

    Private m_ContextMenu As ContextMenuStrip

    ''' <summary>
    ''' 保持ListView按Status排序
    ''' </summary>
    Private LocalSoftUpdateSorter As ListViewStatusSorter

    ''' <summary>
    ''' Declared with Implements, so callers holding the interface can subscribe to it.
    ''' </summary>
    Public Event UpdateLoalSoftUpdateCount As Components.IPluginCheckLocalSoftUpdate.UpdateLoalSoftUpdateCountEventHandler Implements Components.IPluginCheckLocalSoftUpdate.UpdateLoalSoftUpdateCount

    Private StatusCount As Dictionary(Of String, SoftUpdateStatus.StatusCountInfo)

    Public Event HasUpdateLocalSoftUpdate As Components.IPluginCheckLocalSoftUpdate.HasUpdateLocalSoftUpdateEventHandler Implements Components.IPluginCheckLocalSoftUpdate.HasUpdateLocalSoftUpdate
#End Region


End Class
End Namespace
