' Declares delegate signatures for the media form, plus a holder class that bundles the inputs of
' an add-media request. MediaEventArgs carries the same three values as AddMediaOKHandler's
' parameters (file paths, target tree node and media type), so one object can stand in for that
' argument list.
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports quameVik.Forms


Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

    Protected Delegate Sub AddMediaOKHandler(ByVal strFiles() As String, ByVal node As tbTreeNode, ByVal type As SharePodLib.Parsers.iTunesDB.MediaType)

    Private Delegate Sub AddListViewItemsHandler(ByVal lvw As ListView, ByVal lstLvwItem As List(Of ListViewItem), ByVal blnValue As Boolean)

    ''' <summary>
    ''' Progress is passed as a current and a total count, both Long, together with a ProgressAction
    ''' value.
    ''' </summary>
    Private Delegate Sub ShowProgressHandler(ByVal strText As String, ByVal lngCurrent As Long, ByVal lngTotal As Long, ByVal action As ProgressAction)

    Private Delegate Sub SetEnabledHandler(ByVal blnEnabled As Boolean)

    Private Delegate Sub SetStatusHandler(ByVal strText As String)

End Class


#Region "自定义事件参数：MediaEventArgs"

''' <summary>
''' 自定义事件参数，当需要添加媒体文件的时候，触发事件。为解决复杂的问题，添加此类
''' </summary>
''' <remarks></remarks>
Public Class MediaEventArgs
    ''' <summary>
    ''' Stores the caller's array reference itself, with no copy or check, so later changes to that
    ''' array show through here and Nothing is accepted.
    ''' </summary>
    Private Files_ As String()
    ''' <summary>
    ''' 设需要的媒体文件集合
    ''' </summary>
    Public Property Files() As String()
        Get
            Return Me.Files_
        End Get
        Set(ByVal value As String())
            Me.Files_ = value
        End Set
    End Property


    Private p_Node As tbTreeNode
    ''' <summary>
    ''' 获取媒体文件要添加的目标节点
    ''' </summary>
    Public Property Node() As tbTreeNode
        Get
            Return Me.p_Node
        End Get
        Set(ByVal value As tbTreeNode)
            Me.p_Node = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the enum's zero value until set, since no constructor assigns it.
    ''' </summary>
    Private p_Type As SharePodLib.Parsers.iTunesDB.MediaType
    ''' <summary>
    ''' 获取媒体文件的类型
    ''' </summary>
    Public Property Type() As SharePodLib.Parsers.iTunesDB.MediaType
        Get
            Return Me.p_Type
        End Get
        Set(ByVal value As SharePodLib.Parsers.iTunesDB.MediaType)
            Me.p_Type = value
        End Set
    End Property
End Class
#End Region
End Namespace
