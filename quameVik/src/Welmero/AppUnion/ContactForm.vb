' Declares the designer half of a partial form class based on tbBaseGuiForm. It holds the
' WithEvents menu items, background worker, panel, label and picture box, a set of private state
' fields, and the Dispose override. Dispose releases the designer's component container and then
' hands off to the base form. The fields have no initializers, so each starts at its type default
' (Nothing, False or 0) until other code assigns it.
Imports Welmero.Components
Imports System.Runtime.InteropServices
Imports Welmero
Imports Welmero.Device
Imports Welmero.Tools
Imports Welmero.Debug
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports Welmero.SyncData.DataBase
Imports Welmero.AppUnion.Services
Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tsmiExportTovCardSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportTovCardTotal As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared WithEvents so handler methods can attach to its events through Handles clauses;
    ''' assigning a new worker to this field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents bgwLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnliCloudNotify As Components.tbPanel
    Friend WithEvents lbliCloudNotify As System.Windows.Forms.Label
    Friend WithEvents piciCloud As System.Windows.Forms.PictureBox

    Dim application As Components.IApplication
    Dim curDevice As iPhoneDevice
    Dim curContact As iPhoneContact
    Dim dataIndex As Integer
    Dim cmsTree As ContextMenuStrip

    Dim bWaitingVcards As Boolean
    Dim bWaitingOutlookData As Boolean

    Dim ImageType As IMG_TYPE
    Dim sTempImagePath As String

    Dim index As Integer
    Dim bTempImage As Boolean
    Dim frmConCnf As ContactConfirm

    Dim selectedGroup As tbTreeNode

    ''' <summary>
    ''' 拖动列表后，是否需要刷新列表
    ''' </summary>
    ''' <remarks></remarks>
    Dim bNeedReload As Boolean

    ' Variables' declarations
    Private bShouldDrag As Boolean
    Private bIsDragging As Boolean
    Private DragStartLocation As Point

    Dim bCMSAdd As Boolean

    ''' <summary>
    ''' 载入联系人列表页面时，当前选择了分组的索引（第一个为0）
    ''' </summary>
    ''' <remarks></remarks>
    Dim iGroupIndex As Integer
    ''' <summary>
    ''' 快速添加的分组名称（当添加分组后，修改该值后才显示到界面上）
    ''' </summary>
    ''' <remarks></remarks>
    Dim sSelectGroupText As String
    ''' <summary>
    ''' 班级通讯录联系人与iCloud联系人合并标记
    ''' </summary>
    ''' <remarks></remarks>
    Dim iShowiCloudNotify As Integer

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container stays Nothing when the designer added no components that need
            ' disposal, so it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the disposing value is, so the base form's own cleanup also happens when
        ' managed components are skipped.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
