Imports System.IO


Namespace Welmero.AppUnion
''' <summary>
''' 搜索结构
''' </summary>
Public Class SearchPara
    ''' <summary>
    ''' 搜索路径（必须）
    ''' </summary>
    Public Property SearchPath As String

    ''' <summary>
    ''' 搜索文本
    ''' </summary>
    Public Property SearchText As String

    ''' <summary>
    ''' 包括目录
    ''' </summary>
    Public Property SearchFolder As Boolean

    ''' <summary>
    ''' 包括目录
    ''' </summary>
    Public Property SearchFolderTop As Boolean

    ''' <summary>
    ''' app中搜索
    ''' </summary>
    Public Property SearchApp As Boolean = True

    Public Sub New(ByVal searchPath As String, ByVal searchText As String, ByVal searchFolder As Boolean, ByVal searchFolderTop As Boolean, ByVal searchApp As Boolean)
        Me.SearchPath = searchPath
        Me.SearchText = searchText
        Me.SearchFolder = searchFolder
        Me.SearchFolderTop = searchFolderTop
        Me.SearchApp = searchApp
    End Sub

End Class
''' <summary>
''' 文件改变事件
''' </summary>
Public Class FileWatcher
    Implements IDisposable
    ''' <summary>
    ''' 文件列表
    ''' </summary>
    Private files As List(Of WatcherFileInfo)
    ''' <summary>
    ''' 计时器
    ''' </summary>
    Private tick As System.Windows.Forms.Timer

    Private TempLockStatus As Boolean

    ''' <summary>
    ''' 文件改变事件
    ''' </summary>
    Public Event Changed(ByVal file As WatcherFileInfo)

    ''' <summary>
    ''' Starts with an empty list and checks it once a second.
    ''' </summary>
    Public Sub New()
        files = New List(Of WatcherFileInfo)
        tick = New System.Windows.Forms.Timer()
        tick.Interval = 1000
        AddHandler tick.Tick, AddressOf Check
        tick.Start()
    End Sub

    ''' <summary>
    ''' 添加监控文件
    ''' </summary>
    ''' <param name="file">监控文件</param>
    Public Sub Add(ByVal file As WatcherFileInfo)

        Dim info As FileInfo

        TempLockStatus = True

        info = New FileInfo(file.FileOnPC)

        ' Storing the current write time means a file that is merely added does not raise Changed
        ' on the next check.
        file.UpdateTime = info.LastWriteTime

        files.Add(file)

        TempLockStatus = False

    End Sub
    ''' <summary>
    ''' 移除监控文件
    ''' </summary>
    ''' <param name="file">监控文件</param>
    Public Sub Remove(ByVal file As WatcherFileInfo)
        For Each item As WatcherFileInfo In files
            ' Entries match by iPhone path, not by reference, and only the first match is removed;
            ' returning at once stops the loop over the changed list.
            If file.FileOniPhone = item.FileOniPhone Then
                files.Remove(item)
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' 检查变化
    ''' </summary>
    Private Sub Check(ByVal sender As Object, ByVal e As EventArgs)
        If Not app.checked(916) Then
            Return
        End If

        If TempLockStatus Then
            Return
        End If

        If files Is Nothing OrElse files.Count <= 0 Then
            Return
        End If

        For Each item As WatcherFileInfo In files

            ' Entries keeping the default empty PC path are never checked.
            If Not item.FileOnPC.Length > 0 Then
                Continue For
            End If

            Dim info As FileInfo
            info = New FileInfo(item.FileOnPC)

            ' Only files last written today can raise Changed; a file whose last write is before
            ' today is skipped even if it differs from UpdateTime.
            If info.LastWriteTime < DateTime.Today Then
                Continue For
            End If

            If info.LastWriteTime <> item.UpdateTime Then
                ' UpdateTime is stored before raising the event, so each write time raises Changed
                ' once. Handlers must not call Add or Remove, because the list is being enumerated
                ' here.
                item.UpdateTime = info.LastWriteTime
                RaiseEvent Changed(item)
            End If

        Next

    End Sub
    ''' <summary>
    ''' 销毁类
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposed Then
            Return
        End If
        Try
            '停止更新检查
            If Not tick Is Nothing Then
                tick.Stop()
            End If
            tick.Dispose()
        Catch ex As Exception

        End Try
        ' Later calls to Dispose return at once.
        disposed = True
    End Sub

    Private disposed As Boolean = False
    ''' <summary>
    ''' 销毁类
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Call Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
''' <summary>
''' 监控文件
''' </summary>
Public Class WatcherFileInfo
    ''' <summary>
    ''' pc中路径
    ''' </summary>
    Public Property FileOnPC As String = ""

    ''' <summary>
    ''' iPhone中路径
    ''' </summary>
    Public Property FileOniPhone As String = ""

    ''' <summary>
    ''' 更新时间
    ''' </summary>
    Public Property UpdateTime As DateTime

End Class
''' <summary>
''' The program's on/off options, kept by number in the config file's Option section; an option
''' nobody turned off is on.
''' </summary>
Public Module app
    Public Function checked(ByVal id As Integer) As Boolean
        Return Welmero.CoreFoundation.IniClass.GetIniSectionKey("Option", id.ToString(), Welmero.CoreFoundation.Folder.ConfigIniFile) <> "False"
    End Function
End Module
End Namespace
