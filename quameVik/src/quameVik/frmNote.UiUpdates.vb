' Holds the note form's UI helpers, which lock and unlock controls, show progress, format note
' dates and text, match notes against a search keyword, and resolve save conflicts through a
' file-exists prompt. A save or import is started by setting _SyncType and calling
' UpdateUIAfterProcess. That method shows the progress row, disables the controls and hands its
' argument to bgwSave. bgwSave_DoWork then reads the same _SyncType to choose between SaveToDevice
' and ImportFromFiles. Conflict callbacks may arrive off the UI thread, so Item_Resotore and
' ShowRingProgress marshal themselves back through Invoke.
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmNote
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set to the inverse of the enable flag in SetControlEnable, so it is True while the controls
    ''' are locked for a save.
    ''' </summary>
    Dim _Changed As Boolean
    Private oiPhoneNote As iPhoneNote
    ''' <summary>
    ''' If the file exist operate should apply for all of file.
    ''' </summary>
    ''' <remarks></remarks>
    Dim FileExistPrompt As frmFileExist
    ''' <summary>
    ''' Must be set before UpdateUIAfterProcess or SaveNote runs, because both the progress label
    ''' and bgwSave_DoWork branch on it.
    ''' </summary>
    Private _SyncType As OperateType
    Dim _NoteChanged As Boolean

#Region "Methods"

    ''' <summary>
    ''' tlpMain, btnAbrot and btnCancel are only ever switched off here; passing True leaves them as
    ''' they are, so other code has to re-enable them.
    ''' </summary>
    Private Sub SetControlEnable(ByVal Enable As Boolean)
        Me.ActiveControl = Me.dgvContacts
        _Changed = Not Enable

        Me.btnAdd.Enabled = Enable
        Me.btnDelete.Enabled = Enable

        Me.btnExport.Enabled = Enable
        Me.btnImport.Enabled = Enable
        Me.btnRefresh.Enabled = Enable

        If Not Enable Then
            Me.tlpMain.Enabled = Enable
            Me.btnAbrot.Enabled = Enable
            Me.btnCancel.Enabled = Enable
        End If

        Me.rtbContent.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Re-invokes itself on the UI thread, then asks the user how to handle an existing note and
    ''' copies the answer into e. The prompt is created lazily with Skip as its default. Once the
    ''' user ticks UnPrompt, later conflicts reuse the stored Operate without showing the dialog
    ''' again. bgwSave_DoWork clears the prompt for each Add or Save run, so that choice lasts only
    ''' for one run.
    ''' </summary>
    Private Sub Item_Resotore(ByVal e As SyncConflictEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New SyncConflictEventHandler(AddressOf Item_Resotore), e)
            Exit Sub
        End If

        If FileExistPrompt Is Nothing Then
            FileExistPrompt = New frmFileExist(Me.mApplication)
            FileExistPrompt.UnPrompt = False
            FileExistPrompt.Operate = FileOperate.Skip
        End If

        Dim DesData = CType(e.DesData, Note)

        With Me.FileExistPrompt
            .Path = Welmero.CoreFoundation.Common.StringFormat(DesData.Subject, 40)
        End With

        If Me.FileExistPrompt.UnPrompt = False Then
            Me.FileExistPrompt.ShowDialog()
        End If

        e.UnPrompt = Me.FileExistPrompt.UnPrompt
        ' Maps the dialog choice onto the sync choice; CopyNew becomes KeepBoth and CopyAndReplace
        ' becomes Replace.
        Select Case Me.FileExistPrompt.Operate
            Case FileOperate.Skip
                e.SelectType = SelectType.Skip
            Case FileOperate.Cancel
                e.SelectType = SelectType.Cancel
            Case FileOperate.CopyAndReplace
                e.SelectType = SelectType.Replace
            Case FileOperate.CopyNew
                e.SelectType = SelectType.KeepBoth
            Case FileOperate.None
                e.SelectType = SelectType.None
        End Select
    End Sub

    ''' <summary>
    ''' Commits the note in the current row. If its trimmed content is empty, the row is removed and
    ''' the note is saved as a Delete. _NoteChanged becomes True only when that note had no pending
    ''' change before.
    ''' </summary>
    Private Sub UpdateDataGrid()
        Me._NoteChanged = False

        Dim Row As tbDataGridViewRow = CType(Me.dgvContacts.CurrentRow, tbDataGridViewRow)
        Dim Note As Note = CType(Row.Tag, Note)

        If Me.IsSubjectChanged(Note, Note.Subject) Then
            Me.UpdateNoteContent(CType(Row.Tag, Note), Row)
        End If

        If Me.rtbContent.Text.Trim.Length <= 0 Then
            Me.dgvContacts.Rows.Remove(Row)
            If Note.ChangeType = ChangeType.None Then
                _NoteChanged = True
            End If

            Note.ChangeType = ChangeType.Delete
        End If

        Dim Notes = New List(Of Note)

        Notes.Add(Note)

        ' Set before SaveNote so the status label and the worker treat this as an Add.
        Me._SyncType = OperateType.Add
        Me.SaveNote(Notes)
        Me.RefreshStatus()

        ' Deleted notes have lost their row, so the cell refresh below is skipped for them.
        If Note Is Nothing OrElse Note.ChangeType = ChangeType.Delete Then Exit Sub

        Row.Cells("colSubject").Value = Note.Subject
        ' colDate gets the friendly label from LetterToUpper, while colDateModified keeps the full
        ' timestamp.
        Row.Cells("colDate").Value = Me.LetterToUpper(Note.DateModified)
        Row.Cells("colDateModified").Value = Note.DateModified.ToString()
    End Sub

    ''' <summary>
    ''' Passing False to ShowRingProgress shows the progress panel, because the parameter means
    ''' hide. RunWorkerAsync raises InvalidOperationException if bgwSave is still busy.
    ''' </summary>
    Private Sub UpdateUIAfterProcess(ByVal o As Object)
        Me.ShowRingProgress(False)

        Select Case Me._SyncType
            Case OperateType.Import
                Me.lblCurrentFile.Text = Language.GetString("Notes.Importing")
            Case OperateType.Add
                Me.lblCurrentFile.Text = Language.GetString("Notes.Add")
            Case OperateType.Save
                Me.lblCurrentFile.Text = Language.GetString("Notes.Saving")
            Case Else
                Me.lblCurrentFile.Text = Language.GetString("Progress.CurrentFile")
        End Select

        Me.SetControlEnable(False)

        Me.bgwSave.RunWorkerAsync(o)
    End Sub

    ''' <summary>
    ''' The first check is a plain, case-sensitive substring test on subject or content. Failing
    ''' that, the keyword is compared case-insensitively as a prefix of the first-letter pinyin of
    ''' the subject, then of the content.
    ''' </summary>
    Private Function IsMatch(ByVal Note As Note, ByVal KeyWord As String) As Boolean
        If Note.Subject.Contains(KeyWord) OrElse Note.Content.Contains(KeyWord) Then
            Return True
        End If

        Dim PinYin = Welmero.CoreFoundation.PinYinClass.MakePinYin(Note.Subject, Welmero.CoreFoundation.PinYinOptions.FirstLetterOnly)

        Dim ContentPinYin = Welmero.CoreFoundation.PinYinClass.MakePinYin(Note.Content, Welmero.CoreFoundation.PinYinOptions.FirstLetterOnly)

        If PinYin.StartsWith(KeyWord, StringComparison.OrdinalIgnoreCase) Then
            Return True
        Else
            If ContentPinYin.StartsWith(KeyWord, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the first line that is not blank. Splitting on LF and trimming also removes a
    ''' trailing CR. For example, "\r\n  Shopping list\r\nEggs" gives "Shopping list", and all-blank
    ''' text gives "".
    ''' </summary>
    Private Function GenNoteText(ByVal Text As String) As String
        Dim Notes() As String = Text.Split(ControlChars.Lf)

        Dim NoteContent As String = ""
        For Each Item In Notes
            If Item.Trim.Length > 0 Then
                NoteContent = Item.Trim
                Exit For
            End If
        Next

        Return NoteContent.Replace(vbCrLf, "").Replace(Chr(10), "")
    End Function

    Private Sub ShowRingProgress(ByVal Hide As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf ShowRingProgress), Hide)
            Exit Sub
        End If

        Me.pnlProgress.Visible = Not Hide

        If Me.pnlProgress.Visible Then
            With Me.tlpMain
                ' Row 3 of tlpMain holds the progress panel; a height of 30 shows it and a height
                ' of 0 collapses it.
                .RowStyles(3).SizeType = SizeType.Absolute
                .RowStyles(3).Height = 30
            End With
        Else
            With Me.tlpMain
                .RowStyles(3).SizeType = SizeType.Absolute
                .RowStyles(3).Height = 0
            End With
            Me.pgbProgress.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A non-empty message is shown first and WaitSeconds(3) is called, then the label is
    ''' overwritten with the note count. With no oiPhoneNote loaded, the label is cleared.
    ''' </summary>
    Private Sub ShowCount(ByVal Str As String)
        If Not String.IsNullOrEmpty(Str) Then
            Me.lblContent.Text = Str
            Welmero.CoreFoundation.Utility.WaitSeconds(3)
        End If

        If Me.oiPhoneNote Is Nothing Then
            Me.lblContent.Text = ""
        Else
            Me.lblContent.Text = String.Format(Me.Language.GetString("Progress.NumberOfNotes"), Me.oiPhoneNote.Notes.Count)
        End If
    End Sub

    ''' <summary>
    ''' Day gaps are measured from midnight of the note's date. A note from yesterday at 23:00,
    ''' viewed today at 08:00, gives Days = 1 and shows "Yesterday". Gaps of 2 to 6 days show the
    ''' weekday name, today shows 24-hour H:mm, and anything older or in the future shows
    ''' yyyy/MM/dd.
    ''' </summary>
    Private Function LetterToUpper(ByVal time As Date) As String
        '比较时间间隔
        Dim timespan As TimeSpan = Date.Now - time.Date
        Dim result As String
        result = ""
        If time.Date = Date.Today Then
            '今天
            result = time.ToString("H:mm")
        ElseIf (timespan.Days = 1) Then
            result = Language.GetString("Notes.Yesterday")
        ElseIf timespan.Days >= 2 AndAlso (timespan.Days <= 6) Then  '2~6天内
            Dim i As Integer
            i = time.DayOfWeek
            Select Case i
                Case 0 '星期天
                    result = Language.GetString("Notes.Sunday")
                Case 1 '星期一
                    result = Language.GetString("Notes.Monday")
                Case 2 '星期二
                    result = Language.GetString("Notes.Tuesday")
                Case 3 '星期三
                    result = Language.GetString("Notes.Wednesday")
                Case 4 '星期四
                    result = Language.GetString("Notes.Thursday")
                Case 5 '星期五
                    result = Language.GetString("Notes.Friday")
                Case 6 '星期六
                    result = Language.GetString("Notes.Saturday")
            End Select
        Else
            result = time.ToString("yyyy/MM/dd")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Export ends with no result. Any exception is logged and swallowed, which leaves e.Result as
    ''' Nothing for the completion handler.
    ''' </summary>
    Private Sub bgwSave_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwSave.DoWork
        Try
            Select Case Me._SyncType
                Case OperateType.Add, OperateType.Save
                    Me.FileExistPrompt = Nothing
                    e.Result = Me.SaveToDevice(CType(e.Argument, List(Of Note)))
                Case OperateType.Import
                    e.Result = Me.ImportFromFiles(CType(e.Argument, String()))
                Case OperateType.Export
                    Exit Sub
            End Select
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("frmNote.bgwSave_DoWork: " & ex.ToString())
        End Try
    End Sub

#End Region

End Class
End Namespace
