' Declares the designer-side part of a form, built on tbBaseGuiForm, that holds the state for
' managing a connected device's media: device and iPod handles, a media type, a data grid, two
' thread references, Long size counters, path and file lists and many Boolean flags. It also
' disposes the designer component container with the form.
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib.Parsers
Imports System.Threading
Imports System.Runtime.InteropServices
Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this grid's events, and assigning a new grid to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents dgvDetail As Components.tbDataGridView

    Private mApplication As Components.IApplication
    Private mDevice As Device.iPhoneDevice
    Private mIPod As IPod
    Private mMediaType As MediaType

    Private mFlag1 As Boolean

    Private mMessageForm As MessageForm

    Private mFlag2 As Boolean

    Private mErrorType As Device.ErrorType

    Private mFlag3 As Boolean

    Private mFlag4 As Boolean

    Private mSizeTotal As Long

    Private mSizeDone As Long

    Private mSizeCurrent As Long

    Private mSelectedNode As Components.tbTreeNode
    Private mFlag5 As Boolean
    Private mFlag6 As Boolean
    Private mCurrentPath As String
    Private mCurrentTrack As Track

    Private mProgress As Double

    Private mCount As Integer

    Private mFlag7 As Boolean

    Private mFlag8 As Boolean

    Private mFlag9 As Boolean

    Private mFlag10 As Boolean

    Private mWorkThread As System.Threading.Thread

    Private mPluginDownloadManager As PluginDownloadManager

    Private mFlag11 As Boolean

    Private mVideoMaster As CoreFoundation.VideoMaster

    Private mLoadThread As System.Threading.Thread

    Private mFileList As List(Of String)

    Private mVoiceMemosDB As VoiceMemosDB

    Private mFlag12 As Boolean

    Private mMousePoint As System.Drawing.Point

    Private mFlag13 As Boolean

    Private mIndex As Integer

    Private mPathList As List(Of String)

    Private mFlag14 As Boolean

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose, not from the finalizer, where
        ' managed objects may already be finalized.
        If disposing Then
            ' components stays Nothing when the designer created no components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths so its own resources are always released.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
