' Saves, deletes and compares the notes shown in dgvContacts, whose rows carry their Note in Tag.
' Edits move from rtbContent into a Note through SaveSelectedNote, and ChangeType records each
' pending change. Before a batch of notes goes to SaveNotes, currentNoteState is set.
' IsNoteChanged compares stored content with the editor text through GetHtmlText or
' HtmlToPlainText, and CheckSaveNote uses that result to decide whether to prompt, save, delete or
' drop a row.
Imports Welmero.Components, Welmero.Device, Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class NoteForm
    Inherits tbBaseGuiForm

#Region "Members"

    ''' <summary>
    ''' Set to Deleting or Saving right before each SaveNotes call in this file.
    ''' </summary>
    Private currentNoteState As NoteState
    ''' <summary>
    ''' Created on the first GetHtmlText call with non-empty input, then reused for later
    ''' conversions.
    ''' </summary>
    Private htmlBrowser As WebBrowser
#End Region

    Private Sub SaveSelectedNote(ByVal item As Note, ByVal row As tbDataGridViewRow)
        ' rtbContent must be read on the UI thread, so a call from another thread re-enters itself
        ' there through Invoke and then returns.
        If Me.InvokeRequired Then
            Me.Invoke(New SaveSelectedNoteHandler(AddressOf SaveSelectedNote), New Object() {item, row})
            Return
        End If
        If item Is Nothing Then Return
        ' Only a note with no pending change becomes Modified and gets a new timestamp; an Added
        ' or Deleted note keeps its change type.
        If item.ChangeType = ChangeType.None Then
            item.ChangeType = ChangeType.Modified
            item.DateModified = Now
        End If
        ' The subject is rebuilt from the editor text on every save, so editing the body also
        ' changes the subject.
        item.Subject = Common.StringFormat(GetSubjectText(rtbContent.Text), 25, False, False).TrimEnd
        ' The body is always stored as the editor's HTML, whatever the note's ContentType.
        item.Write(rtbContent.ToHtml)
    End Sub

    Private Function ApplyChanges(ByVal lstItem As List(Of Note)) As Boolean
        ' Nothing means the current grid selection: the Tag of each selected row is collected.
        If lstItem Is Nothing Then
            lstItem = New List(Of Note)
            For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
                lstItem.Add(row.Tag)
            Next
        End If
        ' An empty list returns False without calling phoneNotes.Changes; SyncConflict is passed
        ' as the conflict callback.
        If lstItem Is Nothing OrElse lstItem.Count <= 0 Then Return False
        Return phoneNotes.Changes(lstItem, AddressOf SyncConflict)

    End Function

    Private Sub DeleteSelectedNotes()
        Dim selected As Note
        Dim tasks As List(Of Note)
        Dim item As Note
        If dgvContacts.SelectedRows.Count > 0 Then
            selected = dgvContacts.SelectedRows(0).Tag
            ' A single selected row whose subject matches the localized string returns without
            ' prompting.
            If dgvContacts.SelectedRows.Count = 1 Then
                If selected.Subject = Language.GetString("") Then Return
            End If
            ' The second button, Cancel, is the default, so pressing Enter does not delete.
            If MessageBox.Show(Language.GetString("msgNoteDelete"), Language.GetString("label.Alert"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.OK Then
                tasks = New List(Of Note)
                ' Every selected row, not only the first, is marked Deleted and sent in one
                ' SaveNotes batch.
                For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
                    item = row.Tag
                    item.ChangeType = ChangeType.Deleted
                    tasks.Add(item)
                Next
                currentNoteState = NoteState.Deleting
                SaveNotes(tasks)
            End If
        End If
    End Sub

    Private Function ToNoteHtml(ByVal text As String) As String
        Dim html As String = ""
        Try
            ' Entities are decoded before the split, so an escaped break also becomes a div
            ' boundary. For example, "a&lt;br&gt;b" becomes "<div>a</div><div>b</div>".
            text = text.Replace("&gt;", ">")
            text = text.Replace("&lt;", "<")
            html = String.Concat("<div>", text.Replace("<br>", "</div><div>"), "</div>")
            ' If text is Nothing, Replace throws and the empty initial value is returned.
            html = html.Replace(ChrW(160), " ")

        Catch ex As Exception
        End Try
        Return html
    End Function

    Private Function GetHtmlText(ByVal html As String) As String
        Dim browser As WebBrowser
        If String.IsNullOrEmpty(html) Then Return String.Empty
        If htmlBrowser Is Nothing Then
            htmlBrowser = New WebBrowser
        End If
        browser = htmlBrowser
        browser.DocumentText = String.Empty
        ' Without a browser engine (under Mono) there is no document: the page's own reading of its HTML serves.
        If browser.Document Is Nothing Then Return HtmlToPlainText(html)
        ' The HTML is written straight into a fresh document, so Body.OuterText gives its rendered
        ' text.
        browser.Document.OpenNew(False)
        browser.Document.Write(html)
        If browser.Document.Body IsNot Nothing AndAlso browser.Document.Body.OuterText IsNot Nothing Then
            html = browser.Document.Body.OuterText.Replace(ChrW(65279), " ")
        Else
            html = ""
        End If
        ' Only the local reference is cleared; htmlBrowser stays for reuse.
        browser = Nothing
        Return html
    End Function

    Private Function HtmlToPlainText(ByVal html As String) As String
        If String.IsNullOrEmpty(html) Then
            Return String.Empty
        End If
        ' Only these exact casings of the tags are replaced. For example,
        ' "<div>a</div><div>b</div>" becomes a newline, "a", a newline, "b". "&nbsp;" is removed
        ' rather than turned into a space.
        html = html.Replace("<BR>", ControlChars.NewLine)
        html = html.Replace("<br>", ControlChars.NewLine)
        html = html.Replace("<div>", ControlChars.NewLine)
        html = html.Replace("</div>", "")
        html = html.Replace("&nbsp;", "")
        html = html.Replace("&lt;", "<")
        Return html
    End Function

    Private Function IsNoteChanged(ByVal item As Note, ByVal cellValue As String) As Boolean
        Dim noteText As String = String.Empty
        Dim editorText As String = String.Empty
        Dim box As New RichTextBox
        ' HTML notes compare rendered text on both sides; otherwise newlines are stripped from
        ' both sides so that line breaks alone do not count as a change.
        If item.ContentType = ContentType.Html Then
            noteText = Me.GetHtmlText(item.Content)
            editorText = Me.GetHtmlText(rtbContent.Text)
        Else
            box.Text = Me.HtmlToPlainText(item.Content)
            noteText = box.Text.Replace(ControlChars.NewLine, "")
            editorText = Me.rtbContent.Text.Replace(ControlChars.NewLine, "")
        End If
        box.Dispose()
        box = Nothing
        Return noteText <> editorText
    End Function

    Private Sub CheckSaveNote(Optional ByVal row As tbDataGridViewRow = Nothing)
        Dim currentNote As Note
        If row Is Nothing Then
            ' With no rows or no current row there is nothing to check.
            If dgvContacts.RowCount <= 0 Then Return
            row = dgvContacts.CurrentRow
            If row Is Nothing Then Return
        End If
        currentNote = row.Tag
        If Not Me.IsNoteChanged(currentNote, CStr(row.Cells("subject").Value)) Then
            ' An unchanged, empty, newly Added note is removed from the grid unless it is the only
            ' row; removal errors are ignored.
            If rtbContent.TextLength = 0 AndAlso currentNote.ChangeType = ChangeType.Added Then
                If dgvContacts.Rows.Count > 1 Then
                    Try
                        dgvContacts.AddRemoveRow(row)
                    Catch ex As Exception
                    End Try
                End If
            End If
            Return
        End If
        ' No drops an unsaved Added row; No on an existing note leaves it as it is and only
        ' refreshes its cells below.
        If MessageBox.Show(String.Format(Language.GetString("msgNoteDelete"), currentNote.Subject), Language.GetString("label.Alert"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            Me.SaveSelectedNote(currentNote, row)
            ' If the editor is blank after the save, the Modified state is overridden and the note
            ' is deleted instead.
            If rtbContent.Text.Trim.Length <= 0 Then
                Try
                    dgvContacts.AddRemoveRow(row)
                Catch ex As Exception
                End Try
                currentNote.ChangeType = ChangeType.Deleted
            End If
            currentNoteState = NoteState.Saving
            Dim tasks As New List(Of Note)
            tasks.Add(currentNote)
            SaveNotes(tasks)
            ' Blocks the UI thread, polling every half second until bgwSave finishes; the loop
            ' always waits at least once.
            Do
                Common.WaitSeconds(0.5)
            Loop While bgwSave.IsBusy
        ElseIf currentNote.ChangeType = ChangeType.Added Then
            Try
                dgvContacts.AddRemoveRow(row)
            Catch ex As Exception
            End Try
            Return
        End If
        ' Grid cells are refreshed from the note unless it was deleted.
        If currentNote.ChangeType <> ChangeType.Deleted Then
            row.Cells("subject").Value = currentNote.Subject
            row.Cells("date").Value = FormatNoteDate(currentNote.DateModified)
            row.Cells("datemodified").Value = currentNote.DateCreated.ToString()
        End If
    End Sub

End Class
End Namespace
