Imports System.Runtime.CompilerServices

Imports Welmero.WorkFlow
Imports Welmero.HandleBook
Imports Welmero.AppStorage
Imports Welmero.Services
Imports Welmero.Components
Imports Welmero.Bookmark
Imports Welmero.BackupRestore
Imports Welmero.CoreFoundation
Imports Welmero.ResourcesManager
Imports Welmero.ResourcesManage
Imports Welmero.iMediaSync
Imports Welmero.SuperBackup
Imports Welmero.Compression

Namespace Welmero.AppUnion
    Partial Public Class iPodManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Each helper below takes its argument as Object and casts it with CType, so a value of
        ''' any other type throws InvalidCastException at the call. NoInlining keeps every helper a
        ''' separate method on the stack.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetProgressValue(ByVal e As Object) As Integer
            Return CType(e, ConvertProgressArgs).ProgressValue
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetFileM4r(ByVal e As Object) As Object
            Return CType(e, RingMaster).FileM4r
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileWav(ByVal e As Object, ByVal m As Object)
            ' CStr converts a non-string value, so a number is stored as its text form under the
            ' current culture.
            CType(e, RingMaster).FileWav = CStr(m)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetNodeText(ByVal e As Object, ByVal m As Object)
            CType(e, tbTreeNode).Text = m
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub NavigateWebSite(ByVal e As Object, ByVal m As Object)
            CType(e, PluginWebSite).NavigateInTonbutui(CStr(m))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetButtonEnabled(ByVal e As Object) As Boolean
            Return CType(e, tbButton).Enabled
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetItemType(ByVal e As Object) As ResourceType
            Return CType(e, MultiThreadDownloadItemInfo).Type
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetResourceSize(ByVal e As Object) As Long
            Return CType(e, MultiThreadDownloadCompletedEventArgs).ResourceSize
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetItemClass(ByVal e As Object) As ResourceClass
            Return CType(e, MultiThreadDownloadItemInfo).Class
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub RemoveDownloadItemCallBack(ByVal e As Object, ByVal m As Object)
            ' Only a handler equal to one that was added, with the same method and target, is
            ' detached; any other delegate leaves the subscription in place.
            RemoveHandler CType(e, MultiThreadDownload).DownloadItemCallBack, CType(m, MultiThreadDownloadHandler)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetPluginsFolder() As Object
            Return Folder.Plugins
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetShowVideoPluginNotify(ByVal e As Object, ByVal isShowVideoPluginNotify As Boolean)
            IniSetting.SetShowVideoPluginNotify(CStr(e), isShowVideoPluginNotify)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub RemoveDownloadItemCompleted(ByVal e As Object, ByVal m As Object)
            RemoveHandler CType(e, MultiThreadDownload).DownloadItemCompleted, CType(m, MultiThreadDownloadCompletedHandler)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetExceptionText(ByVal e As Object) As Object
            ' ToString gives the type, message, stack trace and inner exceptions, not just
            ' Message, so the logged text carries the full detail.
            Return CType(e, Exception).ToString()
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub LogExceptionText(ByVal e As Object)
            ' e must already be text: pass the result of GetExceptionText, since CStr on an
            ' Exception object throws InvalidCastException.
            Common.LogException(CStr(e))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetRowCells(ByVal e As Object) As Object
            ' The cell collection comes back as Object, so callers must cast it before indexing.
            Return CType(e, DataGridViewRow).Cells
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellValue(ByVal e As Object, ByVal m As Object)
            CType(e, DataGridViewCell).Value = m
        End Sub

        Private Delegate Sub SetStateHandler(ByVal value As Boolean)
        Private Delegate Sub SetOtherStateHandler(ByVal value As Boolean)
        Private Delegate Sub ProgressHandler(ByVal text As String, ByVal current As Long, ByVal total As Long, ByVal action As ProgressAction)
        Private Delegate Sub AddFilesHandler(ByVal files As String(), ByVal node As tbTreeNode, ByVal type As SharePodLib.Parsers.iTunesDB.MediaType)
        Private Delegate Sub SetTextHandler(ByVal text As String)
        Private Delegate Sub AddListViewItemsHandler(ByVal lvw As ListView, ByVal lstLvwItem As List(Of ListViewItem), ByVal value As Boolean)
    End Class
End Namespace
