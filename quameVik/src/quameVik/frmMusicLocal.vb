' Designer-side declarations for a local-music form derived from frmDeviceBase: the events it can
' raise, the grid, the content context-menu items, and the thread, path, timing and import state
' fields. Dispose is the only method with a body; it releases the designer component container
' before handing off to the base form.
Imports Welmero.Components
Imports quameVik.Data.DAL
Imports System.Runtime.InteropServices

Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Subscribers attach with AddHandler or a WithEvents reference, and receive arguments shaped
    ''' by each event's delegate type.
    ''' </summary>
    Public Event PlayStatusChanged As PlayStatusChangeHandler '播放状态改变 
    Public Event PlayListChanged As MuiscModHandler '播放列表被修改
    Public Event PlayListNeedDel As MuiscDelHandler '播放列表需要删除

    Public Event ImportFilesing As EventHandler '正在导入文件
    Public Event AddMusicFile As AddMusicFileHandler

    Friend dgvMusicLocal As tbDataGridViewEx

    ''' <summary>
    ''' Protected so derived forms can read and set it directly.
    ''' </summary>
    Protected mCanDrop As Boolean
    Private mMobileDeviceManager As Welmero.Device.IMobileDeviceManager
    Private MusicSelected As Welmero.CoreFoundation.MusicInfo
    Protected mMusicDB As Welmero.CoreFoundation.MusicDB
    Private mCurrentPath As String

    Private mInitial_Threading As Threading.Thread

    Private mInitial_GetSizeStatus As Boolean


    Private mCurrentTime As DateTime
    Private _oldTime As DateTime
    Protected mAllowShowRightInfo As Boolean
    Private mIsSettingPath As Boolean
    Private mfrmMusicInfo As frmMusicInfo
    Private mImagelist As ImageList
    Private mLoadThread As Threading.Thread

    Private mUsbImage As Image


    '内容栏右键菜单
    Private mCmsContent As tbContextMenuStrip
    ''' <summary>
    ''' The menu items and separators are Protected so subclasses can reach individual entries of
    ''' the content menu.
    ''' </summary>
    Protected tsmiPlay As ToolStripMenuItem '音乐播放
    Protected tsmiRingstoneMaker As ToolStripMenuItem '铃声制作
    Protected tsmiDelete As ToolStripMenuItem '删除
    Protected tsmiOpenExplorer As ToolStripMenuItem '打开资源管理器
    Protected tsmiEdit As ToolStripMenuItem '修改信息

    Protected tss1 As ToolStripSeparator
    Protected tss2 As ToolStripSeparator
    Protected tss3 As ToolStripSeparator
    Protected tss4 As ToolStripSeparator


    Private _musicImporting As Integer '音乐导入中
    Private mFilesToImport As List(Of String)
    Private _filteredSize As Boolean
    Private mFrmMusic As frmMusic
    Private mMusicManage As Welmero.CoreFoundation.MusicManage
    Private iPlayer As IPluginPlayer

    Private isPlaylistPageNeedRefresh As Boolean

    Private mSplitMusicInfos As List(Of Welmero.CoreFoundation.MusicInfo)

    Private mMediaType As SharePodLib.Parsers.iTunesDB.MediaType

    Private _enlarged As Boolean

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing when no designer components exist. When disposing is False (a
        ' finalizer call), other managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in both cases, so frmDeviceBase still releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
