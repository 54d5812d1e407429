' Declares the designer-generated part of a partial music form built on tbBaseGuiForm. It holds a
' Dispose override that releases the designer's component container, plus the events and the grid,
' menu, thread, plugin and layout fields shared across the class.
Imports System.Threading

Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BaseMusicForm
    Inherits tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' explicitly. components stays Nothing if the designer added no components, so the check
        ' avoids a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs whether or not disposing is True, so the base form always cleans up its
        ' own resources, and it does so after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

#Region "Declarations..."
    Public Event PlayStatusChanged As PlayStatusChangeHandler
    Public Event WebMusicPlay As WebMusicPlayHandler
    Public Event MuiscOrder As MuiscModHandler
    Public Event MuiscDel As MuiscDelHandler
    Public Event PlayPrev As EventHandler
    Friend dgvMusic As tbDataGridView
    Protected mApplication As IApplication
    ''' <summary>
    ''' A Boolean field defaults to False, so dropping is off until code sets this field.
    ''' </summary>
    Protected mCanDrop As Boolean
    Private mDeviceManager As IMobileDeviceManager

    Private mInfo As MusicInfo
    Private mAPlayer As IPluginPlayer
    Private mRadio As IPluginRadio
    Private mMusicDB As MusicDB
    Private mLastSearchString As String
    Private mSearchThread As Thread
    Private mSearchActive As Boolean
    ''' <summary>
    ''' Both fields are declared on one line, and each holds DateTime.MinValue until it is first
    ''' assigned.
    ''' </summary>
    Private tmrFireCommand As DateTime, tmrFireSearch As DateTime
    Protected mAllowShowRightInfo As Boolean '是否允许显示右边信息
    Private mPnlRightContainerWidth As Double '容器大小，为了比例显示使用
    Private mCollapse As Boolean '右边信息收缩

    Private mFormMusicBase As MusicBaseInfoForm
    Private mBaseTip As TipsForm

    Private mMusicImageList As ImageList
    Private mLoadWebMusicThread As Thread

    Private mPluginSineWeibo As PluginSinaWeiBo '新浪微博
    Private mDownImg As Image '下载的专辑图片
    Private menuGrid As ContextMenuStrip
    Private tsmiMakeRingstone As ToolStripMenuItem
    Protected tsmiRingstoneMaker As ToolStripMenuItem
    Private tsmiFree As ToolStripMenuItem
    Protected tsmiDeleteFromDisk As ToolStripMenuItem
    Private tsMenu3 As ToolStripSeparator
    Private tsMenu4 As ToolStripSeparator
    Private tsMenu5 As ToolStripSeparator
    Protected tss4 As ToolStripSeparator
    Private miSelectCount As Integer
    Private mTableColumn As List(Of String)
    Private gbIsVerysort As Boolean

    Private mContextMenu As ContextMenuStrip
    Private mBtnShowCommand As tbButton
    Private gbIsUpdate As Boolean
#End Region

End Class
End Namespace
