' Declares the state this form keeps (browser controls by string key, a downloader, a search
' thread and flags) and releases its designer components when it is disposed.
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Welmero.Components
Imports quameVik.Core

Namespace quameVik
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSite
    Inherits frmDeviceBase

    Private _history As Dictionary(Of String, tbWebBrowserEx)

    Private _dw As Welmero.CoreFoundation.MultiThreadDownload

    Private _firstCal As Boolean
    Private _isFirst As Boolean
    Private _table As DataTable
    Private _key As String
    Private _currUrl As String
    Private _pnlDtl As tbWebBrowserEx

    Private _exploreNode As tbTreeNode

    Private _searchKey As String
    Private _thdSearch As Thread

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup always runs last, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
