' Holds the designer-side state of a download page form: a multi-thread download engine, start and
' waiting flags, a notification thread, two lists of Long values, add and update handlers, a queue
' of download items and a file type list. Only Dispose has logic, and it releases designer
' components before the base form disposes.
Imports System
Imports System.Collections.Generic
Imports System.Threading
Imports System.Windows.Forms
Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PageDownload
    Inherits Components.tbBaseGuiForm

#Region "设计器变量"

    Private components As System.ComponentModel.IContainer

#End Region

    Private im_App As Components.IApplication
    Dim mMultiThreadDownload As CoreFoundation.MultiThreadDownload

    Dim bl_isStarted As Boolean, bl_holding As Boolean '是否在等待队列（默认开启下载为否）

    Dim downPage As SoftwareDownloadNotifyForm

    '任务队列通知线程
    Dim notifyThread As Threading.Thread

    Dim mlt_trash As List(Of Long)

    Dim reallyDeleteQueue As List(Of Long)

    '增加下载任务触发添加显示项
    Private [addHandler] As DownloadAddHandler
    '更新任务触发添加显示项
    Private updateHandler As DownloadUpdateHandler

    '文件队列
    Dim tasks As Queue(Of CoreFoundation.MultiThreadDownloadItem)

    '文件类型列表,文件最后查看时选择打开相应类型
    Private fileTypes As List(Of String)

    ''' <summary>
    ''' Shared, so one value serves every instance of the form.
    ''' </summary>
    Private Shared sharedFlag As Boolean

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer, and are
        ' skipped when the container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case, so the base form's own cleanup still happens.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
