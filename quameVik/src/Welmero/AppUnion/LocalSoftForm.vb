' Declares the designer-managed part of a form class. It has a Dispose override that releases the
' component container before the base form. It also declares context menus and a button with
' WithEvents, so Handles clauses in the class can bind to them. The rest are fields for a package
' reader, threads, a tree node, device and application references, and string and device-family
' lists; nothing here assigns them.
Imports Welmero.Utils
Imports Welmero.CoreFoundation
Imports PkgInstaller
Imports Welmero.Installer
Imports System.Threading
Imports Welmero.Device
Imports Welmero.MobileDevice
Imports Welmero.Components

Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LocalSoftForm
    Inherits tbBaseGuiForm

    'Form 覆写 Dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False (finalizer path), managed members are left alone; components
        ' stays Nothing if the designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs last, after this form's container is released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these menus and items.
    ''' </summary>
    Friend WithEvents menuDownloadDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuAppleId As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuDirectory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCracked As Welmero.Components.tbButton
    Friend WithEvents menuCracked As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuCrackInfoAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuCrackInfoCraked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCrackInfoUnCraked As System.Windows.Forms.ToolStripMenuItem

    Protected _packageReader As IApplePackageReader

    Protected _tdLoadPackageSoft As Thread
    Protected _tdSearch As Thread
    Protected _NodeLocalSoft As tbTreeNode

    Private _isLoadiPhone As Boolean
    Private _isAddedyTunesCategory As Boolean
    Private _isLoadingSoftList As Boolean

    Protected _application As IApplication
    Protected _iPhone As iPhoneDevice

    Private _SimLabel As Boolean

    ''' <summary>
    ''' These fields start at their defaults: each List is Nothing and the Size is zero by zero
    ''' until assigned.
    ''' </summary>
    Private _currentImageSize As Size
    Private _ListUIDeviceFamily As List(Of UIDeviceFamily)
    Private _ListDeviceType As List(Of String)
    Private _ListDownloadDate As List(Of String)
    Private _ListAppleId As List(Of String)

End Class
End Namespace
