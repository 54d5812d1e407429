' Declares part of a form class built on tbBaseGuiForm, with fields for a file watcher, a
' directory path, a string list and a thread, and a Dispose override that releases the designer
' container before base cleanup.
Imports System.Threading
Imports System.IO
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.Utilities
Imports Welmero.Core
Imports Welmero.Options
Imports Welmero

Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LocalVideoForm
    Inherits tbBaseGuiForm
    Private components As System.ComponentModel.IContainer
    Private m_app As IApplication
    Private m_FileWatcher As FileSystemWatcher
    Private m_LocalDir As String

    #Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True and the container exists.
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        ' Base cleanup runs whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub


    #End Region

    Private m_DeviceManager As IMobileDeviceManager
    Private m_lstItems_video As Welmero.Components.tbDataGridView
    Private m_MediaLibraryFiles As List(Of String)
    Private m_LoadMetadataThread As Thread


End Class
End Namespace
