' Declares the designer-side half of a partial form class that derives from a shared base form. It
' holds fixed state and source tags, references to the current device, several background threads,
' and install and uninstall queues of grid rows. The Dispose override frees the designer component
' container before handing cleanup to the base form.
Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    'Windows 窗体设计器所必需的

    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Fixed lowercase tags for operations in progress; any comparison against them depends on this
    ''' exact spelling.
    ''' </summary>
    Private Const STR_STATE_INSTALLING As String = "installing"
    Private Const STR_STATE_INSTALLFAIL As String = "installfail"
    Private Const STR_STATE_UNINSTALLING As String = "uninstalling"
    Private Const STR_STATE_BACKUPING As String = "backuping"
    Private Const STR_APP_SOURCE_LOCAL As String = "localapp"
    Private Const STR_APP_SOURCE_DEVICE As String = "deviceapp"
    Private Const STR_APP_STATE_INSTALLED As String = "installed"
    Private Const STR_APP_STATE_NOTINSTALL As String = "notinstall"
    Private m_appPackage As Welmero.Components.IApplication 'App包
    Private m_Grid As frmApp
    Private m_dgvDeviceApp As tbDataGridViewEx
    Private m_CurDevice As Welmero.Device.iPhoneDevice
    Private m_threadGetInstalledApps As System.Threading.Thread
    Private m_threadRecvInstallInfo As System.Threading.Thread
    Private m_threadOpInstallQueue As System.Threading.Thread
    Private m_threadOpUninstallQueue As System.Threading.Thread
    Private m_StrInfo As String
    ''' <summary>
    ''' Pending work is queued as grid rows, so rows come out in the order they were added.
    ''' </summary>
    Private m_queueInstall As Queue(Of DataGridViewRow)
    Private m_queueUninstall As Queue(Of DataGridViewRow)
    Private m_objInstallState As Object
    Private m_objUninstallState As Object
    Private m_listInstalledApps As List(Of String)
    Private m_strLanguage As String
    Private m_listAppBundleIDs As List(Of String)
    Private m_LoadLocalApp As Boolean
    Private m_frmBackup As frmDeviceAppBackup
    Private m_bPerformInstall As Boolean
    Private m_bPerformUnInstall As Boolean
    Private m_bCmdExcuted As Boolean
    Private m_Bpinstall As iPhoneInstallHelper
    Private m_RowIndex As Integer

    Private m_backupDgvSize As Size
    Private m_backupPadding As Padding
    Private m_backupImage As Image

    Private m_auth As Welmero.Device.AuthorizeHelper

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is Nothing when the designer added no components, and it is released only
        ' on an explicit dispose, not from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base form always does its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
