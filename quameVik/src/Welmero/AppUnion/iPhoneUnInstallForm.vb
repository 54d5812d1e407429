' Declares the designer half of an uninstall form: its WithEvents controls, its private state
' fields, and a Dispose override that releases the designer's component container before the base
' form cleans up.
Imports PkgInstaller.ServiceReference1
Imports Welmero.Components


Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IAppleIntelligenceBackup

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are declared WithEvents, any handler bound with Handles attaches again
    ''' whenever one of these fields is reassigned.
    ''' </summary>
    Friend WithEvents btnUnInstall As Components.tbButton
    Friend WithEvents btnRefresh As Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents menuItemShareApp As System.Windows.Forms.ToolStripMenuItem

#Region "成员"

    Private m_updateHandler As iPhoneUnInstallForm.UpdateHandler
    Private m_finishHandler As iPhoneUnInstallForm.FinishHandler

    Private Const unInstalling As String = "unInstalling"
    Private Const backuping As String = "backuping"

    Private dataGridView1 As Welmero.Components.tbDataGridView
    Private m_result As Object
    Private m_data As Object
    Private m_input As Object
    ''' <summary>
    ''' Both queues hold grid rows and release them first in, first out.
    ''' </summary>
    Private queue_input As Queue(Of DataGridViewRow)
    Private queue_result As Queue(Of DataGridViewRow)
    Private backupThread As Threading.Thread
    Private loadingThread As Threading.Thread
    Private isloading As Boolean
    Private isWorking As Boolean
    Private loadingNotice As String
    Private backupNotice As String
    Private isCancel As Boolean                                     '是否是终止
    Private currentSearchText As String                             '当前搜索的关键字
    Private isCancelSearch As Boolean
    ''' <summary>
    ''' Dictionary keys must be unique, so calling Add twice with the same string key throws.
    ''' </summary>
    Private unInstallDict As Dictionary(Of String, String)          '卸载中
    Private backupAdvancedBackupForm As iPhoneSoftAdvanceBackupForm
    Private hasperformed As Boolean
    Private cancelCount As Boolean
    Private m_installHelper As iPhoneInstallHelper
    Private msgForm As MessageForm
    Private IApp As IApplication
    Private m_iPhone As Device.iPhoneDevice



#End Region

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not on the finalizer path,
        ' and is skipped when it was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup always runs, and runs last, so the form's own resources are released even
        ' without a container.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
