' Static forwarding helpers for the note form, each taking loosely typed Object arguments,
' converting them with DirectCast to the concrete control, dialog, note, worker or string type it
' needs, then making one call or property access. The helpers keep no state of their own; anything
' they change lives in the object passed in, such as a grid row, a dialog or the form's save
' worker. Several route back into frmNote instance members (export, save, load, titles, safe file
' names, button updates), so a caller holding only an Object reference to the form can still reach
' them. A wrong runtime type makes DirectCast throw InvalidCastException before the target call
' runs.
Imports System.IO
Imports System.Text
Imports System.Runtime.CompilerServices
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmNote
    Inherits frmDeviceBase

    ''' <summary>
    ''' NoInlining keeps this wrapper, and every helper below that carries the same attribute, as
    ''' its own method frame that the JIT will not fold into the caller. Both arguments must really
    ''' be tbDataGridView and tbDataGridViewRow.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub GridAddRemoveRow(ByVal grid As Object, ByVal row As Object)
        DirectCast(grid, tbDataGridView).AddRemoveRow(DirectCast(row, tbDataGridViewRow))
    End Sub

    ''' <summary>
    ''' Resets the Visual Basic Err object so a later test of Err.Number does not see an error left
    ''' over from earlier On Error handling.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ClearError()
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Looks a cell up by its column name; an unknown name makes DataGridViewCellCollection throw
    ''' ArgumentException rather than return Nothing.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCellByName(ByVal cells As Object, ByVal name As Object) As Object
        Return DirectCast(cells, DataGridViewCellCollection)(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCellValue(ByVal cell As Object, ByVal value As Object)
        DirectCast(cell, DataGridViewCell).Value = value
    End Sub

    ''' <summary>
    ''' TextLength counts characters without first building the Text string.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextLength(ByVal textBox As Object) As Integer
        Return DirectCast(textBox, RichTextBox).TextLength
    End Function

    ''' <summary>
    ''' If path2 is rooted, Path.Combine returns it unchanged, so Combine("C:\notes", "D:\a.txt")
    ''' gives "D:\a.txt" and the folder is dropped.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CombinePath(ByVal path1 As Object, ByVal path2 As Object) As Object
        Return Path.Combine(DirectCast(path1, String), DirectCast(path2, String))
    End Function

    ''' <summary>
    ''' The extension keeps its leading dot, so "memo.txt" gives ".txt"; comparisons must include
    ''' the dot.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileExtension(ByVal filePath As Object) As Object
        Return Path.GetExtension(DirectCast(filePath, String))
    End Function

    ''' <summary>
    ''' File.Exists returns False instead of throwing for Nothing, a malformed path, a directory or
    ''' a file the caller cannot read.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FileExists(ByVal filePath As Object) As Boolean
        Return File.Exists(DirectCast(filePath, String))
    End Function

    ''' <summary>
    ''' Returns the non-generic IEnumerator; MoveNext must be called before Current is read. A list
    ''' of Nothing fails with NullReferenceException on the GetEnumerator call.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEnumeratorOf(ByVal list As Object) As Object
        Return DirectCast(list, IEnumerable).GetEnumerator()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallExportNote(ByVal form As Object, ByVal note As Object, ByVal filePath As Object) As Boolean
        Return DirectCast(form, frmNote).ExportNote(DirectCast(note, Note), DirectCast(filePath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowVisible(ByVal row As Object, ByVal visible As Boolean)
        DirectCast(row, tbDataGridViewRow).Visible = visible
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowVisible(ByVal row As Object) As Boolean
        Return DirectCast(row, tbDataGridViewRow).Visible
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlEnabled(ByVal ctrl As Object, ByVal enabled As Boolean)
        DirectCast(ctrl, Control).Enabled = enabled
    End Sub

    ''' <summary>
    ''' Writes the dialog's Operate choice; GetFileExistOperate reads the same property back.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFileExistOperate(ByVal dialog As Object, ByVal value As FileOperate)
        DirectCast(dialog, frmFileExist).Operate = value
    End Sub

    ''' <summary>
    ''' String.Concat treats a Nothing argument as empty, so ConcatTwo("a", Nothing) gives "a"
    ''' rather than failing.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatTwo(ByVal str1 As Object, ByVal str2 As Object) As Object
        Return String.Concat(DirectCast(str1, String), DirectCast(str2, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileExistUnPrompt(ByVal dialog As Object) As Boolean
        Return DirectCast(dialog, frmFileExist).UnPrompt
    End Function

    ''' <summary>
    ''' Writes onto the conflict event args; SetConflictSelectType sets the other field on the same
    ''' object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetConflictUnPrompt(ByVal args As Object, ByVal unPrompt As Boolean)
        DirectCast(args, SyncConflictEventArgs).UnPrompt = unPrompt
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileExistOperate(ByVal dialog As Object) As FileOperate
        Return DirectCast(dialog, frmFileExist).Operate
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetConflictSelectType(ByVal args As Object, ByVal value As SelectType)
        DirectCast(args, SyncConflictEventArgs).SelectType = value
    End Sub

    ''' <summary>
    ''' The row must belong to this collection; Remove throws for a row that does not.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveGridRow(ByVal rows As Object, ByVal row As Object)
        DirectCast(rows, DataGridViewRowCollection).Remove(DirectCast(row, DataGridViewRow))
    End Sub

    ''' <summary>
    ''' The options value is passed through unchanged to PinYinClass.MakePinYin.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function MakePinYin(ByVal text As Object, ByVal options As PinYinOptions) As Object
        Return PinYinClass.MakePinYin(DirectCast(text, String), options)
    End Function

    ''' <summary>
    ''' Trim strips leading and trailing whitespace only, so "  a b " becomes "a b".
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimText(ByVal text As Object) As Object
        Return DirectCast(text, String).Trim()
    End Function

    ''' <summary>
    ''' Control.Invoke runs the delegate synchronously on the thread that owns the control's handle
    ''' and blocks the caller until it finishes. The Object() items must match the delegate's
    ''' parameters in order, and the result is the delegate's return value, Nothing for a Sub.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function InvokeOnControl(ByVal ctrl As Object, ByVal method As Object, ByVal args As Object) As Object
        Return DirectCast(ctrl, Control).Invoke(DirectCast(method, [Delegate]), DirectCast(args, Object()))
    End Function

    ''' <summary>
    ''' Row styles are indexed from zero; an index past the end throws ArgumentOutOfRangeException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowStyle(ByVal styles As Object, ByVal index As Integer) As Object
        Return DirectCast(styles, TableLayoutRowStyleCollection)(index)
    End Function

    ''' <summary>
    ''' Height is read according to the style's SizeType: pixels for Absolute, a percentage for
    ''' Percent, ignored for AutoSize.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowStyleHeight(ByVal style As Object, ByVal height As Single)
        DirectCast(style, RowStyle).Height = height
    End Sub

    ''' <summary>
    ''' DateTime.Today is the local date with its time set to midnight.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToday() As DateTime
        Return DateTime.Today
    End Function

    ''' <summary>
    ''' Argument is the value the worker's RunWorkerAsync call received, or Nothing if it received
    ''' none.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWorkArgument(ByVal args As Object) As Object
        Return DirectCast(args, System.ComponentModel.DoWorkEventArgs).Argument
    End Function

    ''' <summary>
    ''' Exception.ToString includes the type, message, stack trace and any inner exceptions, not
    ''' just Message.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ExceptionToString(ByVal ex As Object) As Object
        Return DirectCast(ex, Exception).ToString()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumnByName(ByVal columns As Object, ByVal name As Object) As Object
        Return DirectCast(columns, DataGridViewColumnCollection)(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallShowState(ByVal form As Object, ByVal text As Object)
        DirectCast(form, frmNote).ShowState(DirectCast(text, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallFormatDate(ByVal form As Object, ByVal value As DateTime) As Object
        Return DirectCast(form, frmNote).FormatDate(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowCells(ByVal row As Object) As Object
        Return DirectCast(row, DataGridViewRow).Cells
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallLoadNotes(ByVal form As Object)
        DirectCast(form, frmNote).LoadNotes()
    End Sub

    ''' <summary>
    ''' Hands out the form's bgwSave field so CancelWorker can be applied to it.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSaveWorker(ByVal form As Object) As Object
        Return DirectCast(form, frmNote).bgwSave
    End Function

    ''' <summary>
    ''' CancelAsync only sets CancellationPending; the DoWork code must poll that flag to stop. It
    ''' throws InvalidOperationException when WorkerSupportsCancellation is False.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CancelWorker(ByVal worker As Object)
        DirectCast(worker, System.ComponentModel.BackgroundWorker).CancelAsync()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNoteContentType(ByVal note As Object) As ContentType
        Return DirectCast(note, Note).ContentType
    End Function

    ''' <summary>
    ''' Right equals Left plus Width, in the parent's client coordinates, as does Top below.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlRight(ByVal ctrl As Object) As Integer
        Return DirectCast(ctrl, Control).Right
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlTop(ByVal ctrl As Object) As Integer
        Return DirectCast(ctrl, Control).Top
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallUpdateButtons(ByVal form As Object)
        DirectCast(form, frmNote).UpdateButtons()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallGetNoteTitle(ByVal form As Object, ByVal text As Object) As Object
        Return DirectCast(form, frmNote).GetNoteTitle(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallGetSafeFileName(ByVal form As Object, ByVal name As Object) As Object
        Return DirectCast(form, frmNote).GetSafeFileName(DirectCast(name, String))
    End Function

    ''' <summary>
    ''' FileNames holds every selected path; with Multiselect off it still has one element.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileNames(ByVal dialog As Object) As Object
        Return DirectCast(dialog, FileDialog).FileNames
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CheckFileEncoding(ByVal filePath As Object) As Object
        Return Utility.CheckFileEncoding(DirectCast(filePath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FormatText(ByVal text As Object, ByVal length As Integer, ByVal isAddEllipsis As Boolean, ByVal isWideDouble As Boolean) As Object
        Return Common.StringFormat(DirectCast(text, String), length, isAddEllipsis, isWideDouble)
    End Function

    ''' <summary>
    ''' Culture-sensitive IndexOf returning -1 when not found, so IndexOfText("Note: x", ":") gives
    ''' 4.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IndexOfText(ByVal text As Object, ByVal value As Object) As Integer
        Return DirectCast(text, String).IndexOf(DirectCast(value, String))
    End Function

    ''' <summary>
    ''' Only the given characters are removed from the end: "abc" &amp; vbCrLf trimmed with {vbCr,
    ''' vbLf} gives "abc". A Nothing array trims trailing whitespace instead.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimEndChars(ByVal text As Object, ByVal chars As Object) As Object
        Return DirectCast(text, String).TrimEnd(DirectCast(chars, Char()))
    End Function

    ''' <summary>
    ''' owner is forwarded as Object, untyped, to tbMessageBox.Show.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowMessage(ByVal owner As Object, ByVal text As Object, ByVal caption As Object, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return tbMessageBox.Show(owner, DirectCast(text, String), DirectCast(caption, String), buttons, icon)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDialogFileName(ByVal dialog As Object, ByVal fileName As Object)
        DirectCast(dialog, FileDialog).FileName = DirectCast(fileName, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDialogInitialDirectory(ByVal dialog As Object, ByVal directory As Object)
        DirectCast(dialog, FileDialog).InitialDirectory = DirectCast(directory, String)
    End Sub

    ''' <summary>
    ''' ShowDialog is called without an owner window.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowCommonDialog(ByVal dialog As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog()
    End Function

    ''' <summary>
    ''' id and note are forwarded as String and Note to the form's SaveNote, whose Boolean is
    ''' returned as is.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallSaveNote(ByVal form As Object, ByVal id As Object, ByVal note As Object) As Boolean
        Return DirectCast(form, frmNote).SaveNote(DirectCast(id, String), DirectCast(note, Note))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedPath(ByVal dialog As Object) As Object
        Return DirectCast(dialog, FolderBrowserDialog).SelectedPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatFour(ByVal str1 As Object, ByVal str2 As Object, ByVal str3 As Object, ByVal str4 As Object) As Object
        Return String.Concat(DirectCast(str1, String), DirectCast(str2, String), DirectCast(str3, String), DirectCast(str4, String))
    End Function

    ''' <summary>
    ''' Encoding.UTF8 writes a byte order mark when a StreamWriter built with it starts a file.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetUtf8Encoding() As Object
        Return Encoding.UTF8
    End Function

    ''' <summary>
    ''' Write adds no line ending, and the text stays in the writer's buffer until it is flushed or
    ''' disposed.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteText(ByVal writer As Object, ByVal text As Object)
        DirectCast(writer, StreamWriter).Write(DirectCast(text, String))
    End Sub

    ''' <summary>
    ''' SendToBack moves the control to the end of its parent's z-order, so siblings draw over it.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SendControlToBack(ByVal ctrl As Object)
        DirectCast(ctrl, Control).SendToBack()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDeviceIdentifier(ByVal device As Object) As Object
        Return DirectCast(device, iPhoneDevice).Identifier
    End Function

    ''' <summary>
    ''' Stores the flag under the device identifier, as GetDeviceIdentifier returns it from an
    ''' iPhoneDevice.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetShowiCloudNoteNotify(ByVal identifier As Object, ByVal isShowiCloudNoteNotify As Boolean)
        IniSetting.SetShowiCloudNoteNotify(DirectCast(identifier, String), isShowiCloudNoteNotify)
    End Sub

    ''' <summary>
    ''' Delegate shapes fit for InvokeOnControl; their parameters go into its Object() argument in
    ''' the order declared.
    ''' </summary>
    Private Delegate Sub SetEnabledHandler(ByVal enabled As Boolean)
    Private Delegate Function AddNoteRowHandler(ByVal note As Note, ByVal isNew As Boolean, ByVal index As Integer) As tbDataGridViewRow
    Private Delegate Sub UpdateNoteRowHandler(ByVal note As Note, ByVal row As tbDataGridViewRow)

End Class
End Namespace
