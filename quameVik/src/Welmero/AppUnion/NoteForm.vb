' Declares the controls, device references, close-state flags, export settings and mouse-tracking
' fields of a form derived from tbBaseGuiForm, and releases the designer's components when the
' form is disposed.
Imports Welmero.Components

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NoteForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the partial class bind to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents pnlBolder As tbPanel
    Friend WithEvents pnliCloudNotify As tbPanel
    Friend WithEvents lbliCloudNotify As System.Windows.Forms.Label
    Friend WithEvents piciCloud As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvContacts As tbDataGridView

    Private _parentApplication As IApplication ' 父级窗体
    Private _phone As Device.iPhoneDevice ' 设备
    Private _iNote As Device.iPhoneNote

    Private _applicationClosing As Boolean ' 程序是否正在关闭
    Private _formClosing As Boolean ' 窗体是否正在关闭

    Private _export As NoteForm.tbExport
    Private _savePath As String ' 导出路径

    Private _progress As Integer
    Private _updatingProgress As Boolean
    Private _msgForm As MessageForm
    Private _currentNode As tbTreeNode

    ''' <summary>
    ''' These message constants, together with p and l_Move below, hold the state used while the
    ''' mouse moves the window.
    ''' </summary>
    Private Const WM_LEFTUP As Integer = 206
    '定义左键弹起的消息
    Private Const WM_LEFTDOWN As Integer = 201
    '定义左键按下的消息
    Private Const WM_MOVE As Integer = 186
    '定义鼠标移动的消息
    Private Const WM_CapChange As Integer = 187
    '定义鼠标移动到窗体外的消息
    Private p As Point
    '记录鼠标按下的位置
    Private l_Move As Boolean
    '鼠标移动窗体标记

    Private _selectedRow As Integer

    Private _webBrowser As WebBrowser

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point; every argument after the handle
    ''' is passed as a plain Integer.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32 " (ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer) As IntPtr

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are released only on an explicit Dispose call, not during finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base cleanup runs whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
End Namespace
