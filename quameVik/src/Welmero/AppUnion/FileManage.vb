' Declares the designer-generated half of a form class built on tbBaseGuiForm: its child controls,
' a context menu and its items, image lists, and a block of private state fields. The only logic
' here is Dispose, which releases the designer's component container before handing off to the
' base form. The controls are declared WithEvents, so handlers elsewhere in the class can bind to
' them with Handles clauses. Other parts of the partial class can see every field here, so they
' all share these fields as state.
Imports System.Data.SQLite
Imports System.Diagnostics
Imports Welmero.Components
Imports Microsoft.Win32.SafeHandles
Imports System.Threading
Imports Welmero.CoreFoundation
Imports System.Runtime.InteropServices


Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization. components
        ' stays Nothing when the designer registered no container-owned components, so the check
        ' avoids a null dereference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every path, including finalization, so its own cleanup runs
        ' whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves any Handles-bound
    ''' event handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents lblTotalCount As Welmero.Components.tbLabel
    Friend WithEvents lblFilePath As Welmero.Components.tbLabel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents tvwLeft As System.Windows.Forms.TreeView
    Friend WithEvents pic_Review As System.Windows.Forms.PictureBox
    Friend WithEvents munOperate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadToPhone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDownLoadToPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlShowProgress As Welmero.Components.tbPanel
    Friend WithEvents pbarShowProgress As Welmero.Components.tbProgressBar
    Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Friend WithEvents lblTransSize As Welmero.Components.tbLabel
    Friend WithEvents tsmiSelectInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblOtherAppTitle As Welmero.Components.tbLabel
    Friend WithEvents lblDownloadApp As System.Windows.Forms.Label
    Friend WithEvents btnDownloadApp As Welmero.Components.tbButton
    Friend WithEvents txtSearchApp As Welmero.Components.tbSearch
    Friend WithEvents pnlLoadAfcFailure As Welmero.Components.tbPanel
    Friend WithEvents lblLoadAfcFailure As System.Windows.Forms.Label

#Region "声明变量"
    ''' <summary>
    ''' Held behind the IApplication interface, so this form depends only on that contract and not
    ''' on a concrete host type.
    ''' </summary>
    Private mApplication As Welmero.Components.IApplication

    Private iPhoneDevice As Welmero.Device.iPhoneDevice
    Private drgDropedData As DataObject

    Private MsgForm As MessageForm

    '线程字典，每一个node起一个线程，只有一个线程被使用，其他的线程挂起（但是没有被kill）
    Private DictThread As Dictionary(Of TreeNodeType, System.Threading.Thread)
    ''' <summary>
    ''' Keyed by String rather than by node type, so its entries are independent of DictThread.
    ''' </summary>
    Private ThreadPool As Dictionary(Of String, System.Threading.Thread)
    Private DeviceThread As System.Threading.Thread
    ''' <summary>
    ''' Four separate tbListView references are declared in one statement. Each starts as Nothing
    ''' until it is assigned.
    ''' </summary>
    Private ListSelectedMainTab As tbListView, ListSelectedRingTab As tbListView, ListSelectedSmsTab As tbListView, ListSelectedVoiceTab As tbListView
    Private VoiceDataBase As VoiceMemosDB


    Private OverviewAutoSync As Boolean
    Private dicShortCut As Dictionary(Of Object, Object)
    Private currentView As View
    Private currentLeftSelectNodeType As TreeNodeType
    Private smallIcon As ImageList
    Private smallIcon_16 As ImageList
    Private largeIcon As ImageList
    Private largeIcon_32 As ImageList
    Private bTuiStatusChanged As Boolean
    Private bNotify As Boolean
    Private sAppName As String
    Private sReviewinappsUrl As String
    Private sReviewInAppStoreUrl As String
    ''' <summary>
    ''' Friend rather than Private, so other code in the same assembly can read or replace the
    ''' current selection directly.
    ''' </summary>
    Friend m_CurrentSmsNumber As SmsNumberInfo
    Friend m_CurrentSmsSelList As List(Of String)
    Private isCancel As Boolean
    Private currentErrorType As Welmero.Device.ErrorType
    Private hasShowProcess As Boolean
    ''' <summary>
    ''' Declared as Int64 so that this field and the two below can hold values above Int32's limit
    ''' of about 2.1 billion without overflow.
    ''' </summary>
    Private total As Int64
    Private bytessofar As Int64
    Private speedSofar As Int64
    Private currentTaskFileName As String
    Private sErrorMessage As String
    Private sShowProcessInProgress As String
    Private sCopyingFiles As String
    Private sDeletingFiles As String
    Private sMovingFiles As String
    Private strCurrentAPPName As String
    Private strCurrentAPPVersion As String
    Private strCurrentCategory As String
    Private strCurrentMsgType As String
    Private strCurrentEmail As String
    Private strCurrentGuid As String
    Private strCurrentExtendInfo As String
    Private sSelectFileIsNoExist As String
    Private pluginWeiBo As PluginSinaWeiBo
    Private currentMusicDB As Welmero.CoreFoundation.MusicDB
    Private currentFileWatcher As FileWatcher
    Private currentImage As Image
    Private bStartUseApp As Boolean
    Private currentDocumentListView As tbListView
    Private bStartDocumentBackup As Boolean
    Private bDoubleClickLeftNode As Boolean
    Private m_sDevId As String
    ''' <summary>
    ''' This handle and iOperateAppLeftSelectNodeHandle start as IntPtr.Zero until they are
    ''' assigned.
    ''' </summary>
    Private m_iCurrentAfcSelectNodeHandle As IntPtr
    Private FileSharingPackageId As String
    Private dicFileSharingPath As Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    Private currentTuixianView As View
    Private sFileSharingFolderPath As String
    Private bCheckeditiTuneShare As Boolean
    ''' <summary>
    ''' Maps each AppNodeType to a single string. A duplicate key passed to Add throws an exception.
    ''' </summary>
    Private dicAppNodeName As Dictionary(Of AppNodeType, String)
    Private CurrentAppLeftTreeNode As AppNodeType
    Private iOperateAppLeftSelectNodeHandle As IntPtr
    Private loadHiplayRoot As String
    Private bIsClearing As Boolean
    Private strAppName As String
    Private bisAppFailure As Boolean
    Private bIsReLoad As Boolean
    Private tipLabels As ToolTip
    Private toopTipText As String
    Private pMousePosition As Point
    Private bShowTip As Boolean
    Private lastselectIndex As Integer

#End Region

End Class
End Namespace
