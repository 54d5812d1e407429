' Gives the rest of the iPodManage form loosely typed access to members of other components. Each
' Friend Shared helper takes its arguments as Object, converts them with CType or CStr to the
' concrete type, then reads one property, sets one property, calls one method or detaches one
' event handler. Passing the wrong type throws InvalidCastException at the cast rather than at the
' caller. GetExceptionText and LogExceptionText work as a pair, as do GetRowCells and
' SetCellValue. The private delegates at the end give callback signatures for the form's state,
' progress, file-adding and list-view updates.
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
        ''' NoInlining keeps the JIT from inlining this helper, and every helper below carries it
        ''' too, so each one runs as its own stack frame.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetProgressValue(ByVal progressArgs As Object) As Integer
            Return CType(progressArgs, ConvertProgressArgs).ProgressValue
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetFileM4r(ByVal ringtoneMaker As Object) As Object
            ' FileM4r comes back as Object, so the caller must convert it again before using it as
            ' text.
            Return CType(ringtoneMaker, RingMaster).FileM4r
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileWav(ByVal ringtoneMaker As Object, ByVal value As Object)
            ' CStr turns a non-string value into text before it is stored in FileWav; for example,
            ' the number 5 becomes "5".
            CType(ringtoneMaker, RingMaster).FileWav = CStr(value)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetNodeText(ByVal node As Object, ByVal value As Object)
            ' value is assigned without an explicit conversion, so the conversion to the Text
            ' property's type happens implicitly.
            CType(node, tbTreeNode).Text = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub NavigateWebSite(ByVal webSite As Object, ByVal url As Object)
            CType(webSite, PluginWebSite).NavigateInTonbutui(CStr(url))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetButtonEnabled(ByVal targetButton As Object) As Boolean
            Return CType(targetButton, tbButton).Enabled
        End Function

        ''' <summary>
        ''' GetItemType and GetItemClass read two separate properties of the same download item,
        ''' Type and Class.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetItemType(ByVal itemInfo As Object) As ResourceType
            Return CType(itemInfo, MultiThreadDownloadItemInfo).Type
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetResourceSize(ByVal completedArgs As Object) As Long
            Return CType(completedArgs, MultiThreadDownloadCompletedEventArgs).ResourceSize
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetItemClass(ByVal itemInfo As Object) As ResourceClass
            Return CType(itemInfo, MultiThreadDownloadItemInfo).Class
        End Function

        ''' <summary>
        ''' RemoveHandler only detaches a delegate that matches one already subscribed; with any
        ''' other delegate the original handler stays attached.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub RemoveDownloadItemCallBack(ByVal downloader As Object, ByVal handler As Object)
            RemoveHandler CType(downloader, MultiThreadDownload).DownloadItemCallBack, CType(handler, MultiThreadDownloadHandler)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetPluginsFolder() As Object
            Return Folder.Plugins
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetShowVideoPluginNotify(ByVal deviceId As Object, ByVal isShowVideoPluginNotify As Boolean)
            ' deviceId is converted to text with CStr before it is used to save the per-device
            ' video plugin notice flag.
            IniSetting.SetShowVideoPluginNotify(CStr(deviceId), isShowVideoPluginNotify)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub RemoveDownloadItemCompleted(ByVal downloader As Object, ByVal handler As Object)
            ' Like RemoveDownloadItemCallBack, this needs the delegate that was attached to
            ' DownloadItemCompleted.
            RemoveHandler CType(downloader, MultiThreadDownload).DownloadItemCompleted, CType(handler, MultiThreadDownloadCompletedHandler)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetExceptionText(ByVal ex As Object) As Object
            ' Exception.ToString includes the exception type, its message and its stack trace, so
            ' this gives more than ex.Message alone.
            Return CType(ex, Exception).ToString()
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub LogExceptionText(ByVal message As Object)
            ' message must already be text: pass the result of GetExceptionText, since CStr on an
            ' Exception object throws InvalidCastException.
            Common.LogException(CStr(message))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetRowCells(ByVal row As Object) As Object
            ' The Cells collection is returned untyped; its cells are then passed to SetCellValue.
            Return CType(row, DataGridViewRow).Cells
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellValue(ByVal cell As Object, ByVal value As Object)
            CType(cell, DataGridViewCell).Value = value
        End Sub

        ''' <summary>
        ''' SetStateHandler and SetOtherStateHandler have the same signature but are separate
        ''' delegate types, so an instance of one cannot be assigned to the other.
        ''' </summary>
        Private Delegate Sub SetStateHandler(ByVal value As Boolean)
        Private Delegate Sub SetOtherStateHandler(ByVal value As Boolean)
        ''' <summary>
        ''' current and total are Long, which allows progress counts above the Integer range.
        ''' </summary>
        Private Delegate Sub ProgressHandler(ByVal text As String, ByVal current As Long, ByVal total As Long, ByVal action As ProgressAction)
        Private Delegate Sub AddFilesHandler(ByVal files As String(), ByVal node As tbTreeNode, ByVal type As SharePodLib.Parsers.iTunesDB.MediaType)
        Private Delegate Sub SetTextHandler(ByVal text As String)
        Private Delegate Sub AddListViewItemsHandler(ByVal lvw As ListView, ByVal lstLvwItem As List(Of ListViewItem), ByVal value As Boolean)
    End Class
End Namespace
