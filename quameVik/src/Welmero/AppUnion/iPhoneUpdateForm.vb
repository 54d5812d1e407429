' Declares the designer half of a form: its Dispose override, plus the private state the rest of
' the class relies on, namely worker thread references, boolean busy flags, and dictionaries and
' lists keyed by package, icon and display-name data.
Imports System.Threading
Imports Welmero.Utils
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class iPhoneUpdateForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so managed components are released
        ' only then and never during finalization.
        If disposing Then
            ' components stays Nothing when the designer registered no container components, so it
            ' must be checked before use.
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        ' The base dispose runs on both paths so that inherited resources are released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

#Region "Variables"
    Private _updateForm As iPhoneUpdateWebForm
    Private softListViewItems As SoftListViewItem
    Private dgvSoft As Welmero.Components.tbDataGridView

    Private itemTag As Object
    Private pluginDownloadManager As Components.IPluginDownloadManager
    Private checkUpdateThread As Thread
    Private searchListThread As Thread
    Private parseIconThread As Thread
    Private checkDownloadQueueThread As Thread

    Private isCheckingUpdate As Boolean
    Private isCheckQueueIng As Boolean

    Private isParsingSoftList As Boolean
    Private isParseIconIng As Boolean
    Private isCheckUpdateList As Boolean

    Private Const SoftPkgFileName As String = ".soft"

    Private Const INSTALLEDSUCCEED As String = "InstalledSucceed"

    Private displayNameDict As Dictionary(Of String, String)

    ''' <summary>
    ''' Each package key maps to a list of update parameters.
    ''' </summary>
    Private packageSoftListDict As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))

    Private packageInfoList As List(Of FileSharingPackageInfo)

    Private updateMenuContainer As ContextMenuStrip
#End Region

    Private __iPhoneInstallHelper As iPhoneInstallHelper

    Private iconFileMap As Dictionary(Of String, IconFileInfoPara)

    Private ipaAppleIdMap As Dictionary(Of String, String)

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private hasIconParsed, isTableCreated As Boolean

    Private _currentApp As IApplication

    Private _iPhone As iPhoneDevice
End Class
End Namespace
