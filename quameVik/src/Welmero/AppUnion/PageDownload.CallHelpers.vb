' Thin shared wrappers that take loosely typed Object arguments, cast each to a concrete type with
' DirectCast, and forward to a single member, conversion or runtime helper. They cover reading
' download progress and completion results, reading and writing grid cells, moving work onto a
' control's UI thread through InvokeRequired and Invoke, logging, and late-bound member access
' through NewLateBinding. The wrappers share no state and need no call order, but a value of the
' wrong runtime type makes its cast throw InvalidCastException.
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
    ''' NoInlining keeps this wrapper as its own call frame instead of merging it into the caller,
    ''' and every method in this class carries the same attribute.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ChooseValue(ByVal condition As Boolean, ByVal trueValue As Object, ByVal falseValue As Object) As Object
        ' IIf is an ordinary function, so both trueValue and falseValue are evaluated before the
        ' choice is made. For example, ChooseValue(False, "a", "b") returns "b".
        Return IIf(condition, trueValue, falseValue)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetItemProgress(ByVal itemInfo As Object) As Integer
        ' Anything other than a MultiThreadDownloadItemInfo fails the cast, and Nothing fails on
        ' the property read.
        Return DirectCast(itemInfo, MultiThreadDownloadItemInfo).Progress
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatStrings(ByVal first As Object, ByVal second As Object) As Object
        ' DirectCast to String lets Nothing through, and & treats it as an empty string, so
        ' ConcatStrings(Nothing, "x") returns "x".
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FormatSize(ByVal byteCount As Long) As Object
        Return Utility.FormatFileSize(byteCount)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsInvokeRequired(ByVal targetControl As Object) As Boolean
        ' InvokeRequired is True when the caller runs on a thread other than the one that created
        ' the control's handle, which is the case where InvokeOnControl is needed.
        Return DirectCast(targetControl, Control).InvokeRequired
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEnumeratorCurrent(ByVal enumerator As Object) As Object
        ' Current is only meaningful after MoveNext on the same enumerator has returned True.
        Return DirectCast(enumerator, IEnumerator).Current
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCellValue(ByVal cell As Object, ByVal value As Object)
        DirectCast(cell, DataGridViewCell).Value = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function InvokeOnControl(ByVal targetControl As Object, ByVal handler As Object, ByVal handlerArgs As Object) As Object
        ' Control.Invoke blocks until the delegate has run on the control's UI thread and then
        ' returns the delegate's result. handlerArgs must be an Object array matching the
        ' delegate's parameters, and any exception the delegate throws comes back to this caller.
        Return DirectCast(targetControl, Control).Invoke(DirectCast(handler, [Delegate]), DirectCast(handlerArgs, Object()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub UpdateItemRow(ByVal downloadPage As Object, ByVal itemInfo As Object, ByVal message As Object)
        ' All three casts must succeed before SetRowStatusText runs on the given page instance.
        DirectCast(downloadPage, PageDownload).SetRowStatusText(DirectCast(itemInfo, MultiThreadDownloadItemInfo), DirectCast(message, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlDisposed(ByVal targetControl As Object) As Boolean
        ' Invoking on a disposed control throws, so this check belongs before InvokeOnControl.
        Return DirectCast(targetControl, Control).IsDisposed
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowCells(ByVal row As Object) As Object
        ' The returned collection is what GetCellByName expects as its first argument.
        Return DirectCast(row, DataGridViewRow).Cells
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatObjects(ByVal first As Object, ByVal second As Object) As Object
        ' Unlike ConcatStrings, the operands stay Object, so & is resolved at run time and
        ' converts non-strings. For example, ConcatObjects("Size: ", 5) gives "Size: 5".
        Return first & second
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCellByName(ByVal cells As Object, ByVal columnName As Object) As Object
        ' Cells are looked up by column Name rather than header text, and a name with no matching
        ' column raises an exception.
        Return DirectCast(cells, DataGridViewCellCollection)(DirectCast(columnName, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCompletedProgress(ByVal completedArgs As Object) As Integer
        Return DirectCast(completedArgs, MultiThreadDownloadCompletedEventArgs).Progress
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetObjectValueOf(ByVal value As Object) As Object
        ' Returns the argument unchanged.
        Return value
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsCompletedCancelled(ByVal completedArgs As Object) As Boolean
        ' Cancel is read from the completion arguments as is, and Progress and ResourceSize sit
        ' beside it on the same arguments.
        Return DirectCast(completedArgs, MultiThreadDownloadCompletedEventArgs).Cancel
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCompletedResourceSize(ByVal completedArgs As Object) As Long
        Return DirectCast(completedArgs, MultiThreadDownloadCompletedEventArgs).ResourceSize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RestartMusicSearch(ByVal musicManager As Object)
        DirectCast(musicManager, IMusicManager).RestartSearch()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTypeFromHandle(ByVal typeHandle As RuntimeTypeHandle) As Type
        ' Turns a runtime type handle into a Type, such as the instanceType that LateCallMethod
        ' and LateGetMember take.
        Return Type.GetTypeFromHandle(typeHandle)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub InvokeShowStatusMsg(ByVal downloadPage As Object, ByVal message As Object)
        DirectCast(downloadPage, PageDownload).ShowStatusMsg(DirectCast(message, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IntegerToString(ByVal number As Integer) As Object
        ' CStr(42) returns "42".
        Return CStr(number)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadDB() As Object
        ' The shared instance is returned as Object, so the caller must cast it back to
        ' MultiThreadDownloadDB.
        Return MultiThreadDownloadDB.GetInstance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowControl(ByVal targetControl As Object)
        DirectCast(targetControl, Control).Show()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlWidth(ByVal targetControl As Object) As Integer
        ' Width and height are read separately, so a resize on another thread between the two
        ' calls can leave them from different moments.
        Return DirectCast(targetControl, Control).Width
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlHeight(ByVal targetControl As Object) As Integer
        Return DirectCast(targetControl, Control).Height
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsNetworkAvailable(ByVal networkInfo As Object) As Boolean
        ' The argument must be a Microsoft.VisualBasic.Devices.Network object, and IsAvailable
        ' reports whether any network connection is up.
        Return DirectCast(networkInfo, Microsoft.VisualBasic.Devices.Network).IsAvailable
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetThreadBackground(ByVal targetThread As Object, ByVal value As Boolean)
        ' A background thread does not keep the process running once every foreground thread has
        ' ended.
        DirectCast(targetThread, System.Threading.Thread).IsBackground = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateIndexGetValue(ByVal instance As Object, ByVal arguments As Object, ByVal argumentNames As Object) As Object
        ' The index arguments are applied to whatever default or indexed member the instance's
        ' runtime type offers, and argumentNames, when given, names those arguments.
        Return NewLateBinding.LateIndexGet(instance, DirectCast(arguments, Object()), DirectCast(argumentNames, String()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ObjectToString(ByVal value As Object) As Object
        ' The conversion follows Visual Basic rules, so CStr(True) gives "True".
        Return CStr(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ExceptionToString(ByVal ex As Object) As Object
        ' Exception.ToString includes the exception type, its message and its stack trace, not
        ' only the message.
        Return DirectCast(ex, Exception).ToString()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteLog(ByVal message As Object)
        Common.Log(DirectCast(message, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CheckNetDisk(ByVal url As Object) As NetDiskSource
        Return Utility.CheckUrlIsNetDisk(DirectCast(url, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteLogException(ByVal message As Object)
        ' Unlike WriteLog, this sends the text through Common.LogException.
        Common.LogException(DirectCast(message, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMethodParameters(ByVal targetMethod As Object) As Object
        ' GetParameters returns the parameters as ParameterInfo objects in declaration order.
        Return DirectCast(targetMethod, System.Reflection.MethodBase).GetParameters()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStringLength(ByVal value As Object) As Integer
        ' A Nothing string passes the cast but throws NullReferenceException on Length.
        Return DirectCast(value, String).Length
    End Function

    ''' <summary>
    ''' Each array argument must be an array of the cast type or Nothing, namely Object for
    ''' arguments, String for names, Type for type arguments and Boolean for copyBack.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateCallMethod(ByVal instance As Object, ByVal instanceType As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object, ByVal ignoreReturn As Boolean) As Object
        ' The member is resolved by name at run time, and a missing member throws
        ' MissingMemberException; ignoreReturn discards the return value.
        Return NewLateBinding.LateCall(instance, instanceType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()), ignoreReturn)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateGetMember(ByVal instance As Object, ByVal instanceType As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
        ' LateGet returns the value of the named property, field or function, while LateCallMethod
        ' can discard the result.
        Return NewLateBinding.LateGet(instance, instanceType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
    End Function

    ''' <summary>
    ''' With textCompare False the comparison is binary, so "ABC" and "abc" differ, but numbers are
    ''' widened first, so ObjectsEqual(1, 1.0, False) is True.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ObjectsEqual(ByVal first As Object, ByVal second As Object, ByVal textCompare As Boolean) As Boolean
        ' When textCompare is True, strings are compared as text, so "ABC" and "abc" are equal.
        Return Operators.ConditionalCompareObjectEqual(first, second, textCompare)
    End Function
End Class
End Namespace
