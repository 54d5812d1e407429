Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.CompilerServices

Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Mov.UI
Imports System.Web
Imports Welmero.Mov

Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' NoInlining keeps each wrapper as its own stack frame, so a failed cast in any helper below
    ''' shows this method in the stack trace.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ChooseValue(ByVal e As Boolean, ByVal m As Object, ByVal o As Object) As Object
        ' IIf is an ordinary function call, so both branch values are already evaluated before the
        ' choice is made, and the result comes back as Object.
        Return IIf(e, m, o)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetItemProgress(ByVal e As Object) As Integer
        Return DirectCast(e, MultiThreadDownloadItemInfo).Progress
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatStrings(ByVal e As Object, ByVal m As Object) As Object
        ' Both arguments must be String or Nothing, or DirectCast throws InvalidCastException; a
        ' Nothing operand joins as an empty string.
        Return DirectCast(e, String) & DirectCast(m, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FormatSize(ByVal e As Long) As Object
        Return Utility.FormatFileSize(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsInvokeRequired(ByVal e As Object) As Boolean
        ' InvokeRequired is False when the control has no window handle yet, even on a background
        ' thread, so a False result does not prove this is the UI thread.
        Return DirectCast(e, Control).InvokeRequired
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEnumeratorCurrent(ByVal e As Object) As Object
        ' Current has no defined value before the first MoveNext or after MoveNext returns False.
        Return DirectCast(e, IEnumerator).Current
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCellValue(ByVal e As Object, ByVal m As Object)
        DirectCast(e, DataGridViewCell).Value = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function InvokeOnControl(ByVal e As Object, ByVal m As Object, ByVal o As Object) As Object
        ' Invoke blocks the calling thread until the delegate has run on the control's thread, and
        ' it throws if the control's handle is gone, so callers should check IsControlDisposed
        ' first.
        Return DirectCast(e, Control).Invoke(DirectCast(m, [Delegate]), DirectCast(o, Object()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub UpdateItemRow(ByVal e As Object, ByVal m As Object, ByVal o As Object)
        DirectCast(e, PageDownload).SetRowStatusText(DirectCast(m, MultiThreadDownloadItemInfo), DirectCast(o, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlDisposed(ByVal e As Object) As Boolean
        Return DirectCast(e, Control).IsDisposed
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowCells(ByVal e As Object) As Object
        Return DirectCast(e, DataGridViewRow).Cells
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatObjects(ByVal e As Object, ByVal m As Object) As Object
        ' Late-bound concatenation converts both operands to strings at run time, and Nothing
        ' counts as an empty string; for example, 42 & "%" gives "42%".
        Return e & m
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCellByName(ByVal e As Object, ByVal m As Object) As Object
        ' The string indexer matches on the column name and throws ArgumentException when no
        ' column has that name.
        Return DirectCast(e, DataGridViewCellCollection)(DirectCast(m, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCompletedProgress(ByVal e As Object) As Integer
        Return DirectCast(e, MultiThreadDownloadCompletedEventArgs).Progress
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetObjectValueOf(ByVal e As Object) As Object
        Return e
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsCompletedCancelled(ByVal e As Object) As Boolean
        Return DirectCast(e, MultiThreadDownloadCompletedEventArgs).Cancel
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCompletedResourceSize(ByVal e As Object) As Long
        Return DirectCast(e, MultiThreadDownloadCompletedEventArgs).ResourceSize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RestartMusicSearch(ByVal e As Object)
        DirectCast(e, IMusicManager).RestartSearch()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTypeFromHandle(ByVal e As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub InvokeShowStatusMsg(ByVal e As Object, ByVal m As Object)
        DirectCast(e, PageDownload).ShowStatusMsg(DirectCast(m, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IntegerToString(ByVal e As Integer) As Object
        Return CStr(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadDB() As Object
        Return MultiThreadDownloadDB.GetInstance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowControl(ByVal e As Object)
        DirectCast(e, Control).Show()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlWidth(ByVal e As Object) As Integer
        Return DirectCast(e, Control).Width
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlHeight(ByVal e As Object) As Integer
        Return DirectCast(e, Control).Height
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsNetworkAvailable(ByVal e As Object) As Boolean
        ' This only tells whether any network connection is up, not whether a remote host can be
        ' reached.
        Return DirectCast(e, Microsoft.VisualBasic.Devices.Network).IsAvailable
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetThreadBackground(ByVal e As Object, ByVal m As Boolean)
        ' A background thread does not keep the process alive after the last foreground thread
        ' ends.
        DirectCast(e, System.Threading.Thread).IsBackground = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateIndexGetValue(ByVal e As Object, ByVal m As Object, ByVal o As Object) As Object
        Return NewLateBinding.LateIndexGet(e, DirectCast(m, Object()), DirectCast(o, String()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ObjectToString(ByVal e As Object) As Object
        ' CStr(Nothing) returns Nothing rather than an empty string.
        Return CStr(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ExceptionToString(ByVal e As Object) As Object
        Return DirectCast(e, Exception).ToString()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteLog(ByVal e As Object)
        Common.Log(DirectCast(e, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CheckNetDisk(ByVal e As Object) As NetDiskSource
        Return Utility.CheckUrlIsNetDisk(DirectCast(e, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteLogException(ByVal e As Object)
        Common.LogException(DirectCast(e, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMethodParameters(ByVal e As Object) As Object
        Return DirectCast(e, System.Reflection.MethodBase).GetParameters()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStringLength(ByVal e As Object) As Integer
        Return DirectCast(e, String).Length
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateCallMethod(ByVal instance As Object, ByVal instanceType As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object, ByVal ignoreReturn As Boolean) As Object
        ' The member is resolved by name at run time, and a missing member throws
        ' MissingMemberException; ignoreReturn discards the return value.
        Return NewLateBinding.LateCall(instance, instanceType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()), ignoreReturn)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateGetMember(ByVal instance As Object, ByVal instanceType As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
        Return NewLateBinding.LateGet(instance, instanceType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ObjectsEqual(ByVal e As Object, ByVal m As Object, ByVal o As Boolean) As Boolean
        ' When o is True, strings are compared as text, so "ABC" and "abc" are equal.
        Return Operators.ConditionalCompareObjectEqual(e, m, o)
    End Function
End Class
End Namespace
