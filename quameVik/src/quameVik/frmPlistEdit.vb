' Partial form class that releases its designer component container on disposal and holds the
' form's state: a file path and name, a device, a changed flag, rich-text search options and an
' application reference. It also imports Win32 SendMessage with edit-control message codes for
' asking a text box about its lines.
Imports Welmero.Device
Imports System.ComponentModel


Namespace quameVik
''' <summary>
''' Plist窗体
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "字段"
    Private filePath As String
    Private fileName As String
    Private _device As iPhoneDevice
    Private fileChanged As Boolean
    ''' <summary>
    ''' RichTextBoxFinds flags such as MatchCase, WholeWord or Reverse can be combined with Or to
    ''' set RichTextBox.Find options.
    ''' </summary>
    Private finder As RichTextBoxFinds
    Private app As Welmero.Components.IApplication
#End Region

    Private _tbateOld As IntPtr

    ''' <summary>
    ''' These are the standard Win32 edit-control message codes: first visible line (206), line
    ''' containing a character index (201), line count (186), and character index where a line
    ''' starts (187).
    ''' </summary>
    Private Const EM_GETFIRSTVISIBLELINE As Integer = 206
    Private Const EM_LINEFROMCHAR As Integer = 201
    Private Const EM_GETLINECOUNT As Integer = 186
    Private Const EM_LINEINDEX As Integer = 187

    ''' <summary>
    ''' Auto picks the ANSI or Unicode entry point, and the Integer wParam and lParam carry the line
    ''' and character indices these messages use.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32 " (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr

End Class
End Namespace
