' Declares the controls and working state of a device-bound update form derived from
' frmDeviceBase, and releases the designer's component container when the form is disposed. The
' WithEvents controls, timer and two BackgroundWorkers can be wired to handlers through Handles
' clauses. The private fields hold the package lists, threads, helpers and flags that the form's
' other partial code works with.
Imports System.Threading
Imports Welmero.CoreFoundation
Imports PkgInstaller
Imports System.Web
Imports Welmero.Components
Imports quameVik.Core

Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUpdate
    Inherits frmDeviceBase

#Region "成员变量"
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, handlers can attach with Handles clauses, and
    ''' swapping an instance moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents pnlContainer As tbPanel
    Friend WithEvents menuUpdate As tbContextMenuStrip
    Friend WithEvents tsmiGoToiTunes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiIgnore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttbtnBackupApp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ttbtnUpdateSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

    '刷新应用列表
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer

    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip
    Friend WithEvents tpnlContent As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTop As tbPanel
    Friend WithEvents btnIngore As Welmero.Components.tbButton
    Friend WithEvents btnUpdateAll As Welmero.Components.tbButton
    Friend WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Friend WithEvents btnViewList As Welmero.Components.tbRadioButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    ''' <summary>
    ''' Each BackgroundWorker can run its work off the UI thread and report back through its events,
    ''' so the form stays responsive.
    ''' </summary>
    Friend WithEvents bgwGetDeviceApp As System.ComponentModel.BackgroundWorker
    Friend WithEvents menuUpdateAll As Welmero.Components.tbContextMenuStrip
    Friend WithEvents bgwUpdateAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents tsmShowInFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private LocalUpdateCache As frmApp
    Private Const strCacheCatName As String = "LocalUpdate" '关联文件夹
    Private BinDgv As tbDataGridViewEx
    ''' <summary>
    ''' The keys are strings, so two packages with the same key cannot both be held here.
    ''' </summary>
    Private dctUpdateApp As Dictionary(Of String, Welmero.CoreFoundation.UpdatePackageInfo)
    Private lUpateList As List(Of Welmero.CoreFoundation.UpdatePackageInfo)
    Private b_IsUpdate As Boolean

    Private b_IsUpdateAll As Boolean

    ''' <summary>
    ''' These threads are kept as fields so other members can check or stop them after they start.
    ''' </summary>
    Private GetInfoThread As System.Threading.Thread
    Private linfo As ApplePackageReader
    Private GetAllUpdateThread As System.Threading.Thread
    Private DeviceProductName As String
    Private FormIgnore As frmUpdateIgnore
    Private refresh As CoreUpdateHelper
    Private OnlineResources As Welmero.CoreFoundation.MultiThreadDownload
    Private udtSoft As iPhoneInstallHelper
    Private IsCheckUpdateInOtherForm As Boolean
    Private LstUpdateAll As List(Of String)
    Private LoadFinish As Boolean
    Private IsClose As Boolean
#End Region

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' directly and not from a finalizer.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on both paths, so its own cleanup still runs when disposing
        ' is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
