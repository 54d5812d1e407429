' Manages the note editor's saving, searching and display formatting, and handles its buttons,
' menu items and text edits. Edits in rtbContent rewrite the selected grid row's subject and date
' cells as the user types. btnSave_Click puts the edited note in a one-item list and passes it to
' bgwSave_DoRunWorkerAsync, which sets the loading label from currentNoteState and then starts
' bgwSave. btnCancel_Click reads isSaving, sets saveCancelled and reloads the text from the note
' stored in the row's Tag. FormatDate supplies the date column, and GetFirstLine supplies the
' subject column.
#Region " Imports "

Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.CoreFoundation.SystemServices
Imports Welmero.Device
Imports Welmero.InTouchFoundation

#End Region

Namespace Welmero.AppUnion
Partial Public Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Variables "

    ''' <summary>
    ''' Read by btnCancel_Click to decide whether pressing Cancel also asks bgwSave to stop.
    ''' </summary>
    Private isSaving As Boolean
    ''' <summary>
    ''' Set True by btnCancel_Click whenever isSaving is set, even when bgwSave is not busy.
    ''' </summary>
    Private saveCancelled As Boolean

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' The loading label is picked from currentNoteState, so callers must set currentNoteState before calling
    ''' this. Insert and any unlisted value fall through to the import text.
    ''' </summary>
    Private Sub bgwSave_DoRunWorkerAsync(ByVal arg As Object)
        Select Case currentNoteState
            Case ESaveType.UpDate
                lblLoading.Text = Language.GetString("note_edit_lbl_tips")
            Case ESaveType.Delete
                lblLoading.Text = Language.GetString("note_delete_lbl_tips")
            Case ESaveType.Export
                lblLoading.Text = Language.GetString("note_export_lbl_tips")
            Case Else
                lblLoading.Text = Language.GetString("note_inport_lbl_tips")
        End Select

        ChangeEditType(False)

        ' For Insert the worker starts without showing pnlLoading; every other state shows it.
        If currentNoteState <> ESaveType.Insert Then
            pnlLoading.Visible = True
        End If
        ' BackgroundWorker.RunWorkerAsync throws InvalidOperationException if bgwSave is still
        ' busy from an earlier save.
        bgwSave.RunWorkerAsync(arg)
    End Sub

    ''' <summary>
    ''' Returns True if the search text appears anywhere in the subject or the content. Otherwise it
    ''' returns True only if the first-letter pinyin form of the subject or the content starts with
    ''' the search text.
    ''' </summary>
    Private Function SearchContent(ByVal curNote As Device.Note, ByVal content As String) As Boolean
        Dim subjectPinYin As String
        Dim contentPinYin As String

        ' String.Contains is ordinal and case-sensitive here, while the pinyin checks below ignore
        ' case and match only at the start.
        If curNote.Subject.Contains(content) OrElse curNote.Content.Contains(content) Then Return True

        subjectPinYin = Common.GetPinYin(curNote.Subject, PinYinOptions.FirstLetterOnly)
        contentPinYin = Common.GetPinYin(curNote.Content, PinYinOptions.FirstLetterOnly)

        If subjectPinYin.StartsWith(content, StringComparison.OrdinalIgnoreCase) Then Return True

        If contentPinYin.StartsWith(content, StringComparison.OrdinalIgnoreCase) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Splits on LF only, so a trailing CR from CRLF text is dropped by Trim. Example: " \n  Hello
    ''' \r\nWorld" gives "Hello". If every line is blank, the result is "".
    ''' </summary>
    Private Function GetFirstLine(ByVal content As String) As String
        Dim firstLine As String = ""
        Dim splitStr() As String = content.Split(vbLf)
        Dim item As String

        For Each item In splitStr
            If item.Trim().Length > 0 Then
                firstLine = item.Trim()
                Exit For
            End If
        Next

        ' The two localized image placeholder texts are removed after trimming. A line made only
        ' of a placeholder therefore becomes "", and spaces next to a placeholder remain.
        firstLine = firstLine.Replace(Language.GetString("common_image_3_lbl_tips"), "").Replace(Language.GetString("common_image_4_lbl_tips"), "")
        Return firstLine
    End Function

    ''' <summary>
    ''' Today gives "HH:mm", yesterday gives a localized word, and 2–6 days ago gives the weekday
    ''' name. Anything else, including future dates, gives "yyyy-MM-dd". Example: on a Friday, a
    ''' note from Tuesday has span.Days = 3 and shows the Tuesday label.
    ''' </summary>
    Private Function FormatDate(ByVal dateModified As DateTime) As String
        Dim span As TimeSpan
        Dim result As String

        ' Only the date parts are compared, so 23:59 yesterday and 00:01 today are exactly one day
        ' apart.
        span = DateTime.Today - dateModified.Date
        result = ""

        If DateTime.Compare(dateModified.Date, DateTime.Today) = 0 Then
            result = dateModified.ToString("HH:mm")
        ElseIf span.Days = 1 Then
            result = Language.GetString("note_yesterday_lbl_tips")
        ElseIf span.Days < 2 OrElse span.Days > 6 Then
            result = dateModified.ToString("yyyy-MM-dd")
        Else
            Select Case dateModified.DayOfWeek
                Case DayOfWeek.Sunday
                    result = Language.GetString("common_sunday_lbl_tips")
                Case DayOfWeek.Monday
                    result = Language.GetString("common_monday_lbl_tips")
                Case DayOfWeek.Tuesday
                    result = Language.GetString("common_tuesday_lbl_tips")
                Case DayOfWeek.Wednesday
                    result = Language.GetString("common_wednesday_lbl_tips")
                Case DayOfWeek.Thursday
                    result = Language.GetString("common_thursday_lbl_tips")
                Case DayOfWeek.Friday
                    result = Language.GetString("common_friday_lbl_tips")
                Case DayOfWeek.Saturday
                    result = Language.GetString("common_saturday_lbl_tips")
            End Select
        End If

        Return result
    End Function

#End Region

#Region " Events "

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearData()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteNotes()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchItem()
    End Sub

    ''' <summary>
    ''' Builds and shows the export menu. With no selection, or with only the "recently" placeholder
    ''' row selected, both items are disabled. Example: three rows selected enables both items, and
    ''' the text is formatted with the first selected row's subject and 3.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selectedRowsCount As Integer
        Dim selectedRowsMessage As String
        Dim row As Welmero.Components.tbDataGridViewRow
        Dim note As Welmero.Device.Note

        selectedRowsCount = 0
        selectedRowsMessage = ""

        Select Case dgvContacts.SelectedRows.Count
            Case 1
                row = DirectCast(dgvContacts.SelectedRows(0), Welmero.Components.tbDataGridViewRow)
                note = DirectCast(row.Tag, Welmero.Device.Note)
                ' The row's subject is compared with the localized title text, so this check
                ' depends on the current language string.
                If note.Subject <> Language.GetString("note_recently_lbl_title") Then
                    selectedRowsCount = 1
                    selectedRowsMessage = String.Format(Language.GetString("nite_selected_multirows_tips"), note.Subject)
                Else
                    selectedRowsCount = 0
                    selectedRowsMessage = Language.GetString("note_export_selected_tips")
                End If

            Case Is > 1
                row = DirectCast(dgvContacts.SelectedRows(0), Welmero.Components.tbDataGridViewRow)
                note = DirectCast(row.Tag, Welmero.Device.Note)
                selectedRowsCount = dgvContacts.SelectedRows.Count
                selectedRowsMessage = String.Format(Language.GetString("nite_selected_rows_tips"), note.Subject, selectedRowsCount)
        End Select

        Select Case selectedRowsCount
            Case 0
                tsmiExportSelected.Enabled = False
                tsmiExportAll.Enabled = False
            Case Else
                tsmiExportSelected.Enabled = True
                tsmiExportAll.Enabled = True
        End Select
        tsmiExportSelected.Text = selectedRowsMessage
        ' Opens the menu directly below the button, using the button's height as the y offset.
        munExport.Show(btnExport, 0, btnExport.Height)
    End Sub

    Private Sub btnClearSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Len(txtSearch.Text) <> 0 Then
            txtSearch.Text = ""
        End If
        SearchItem()
    End Sub

    ''' <summary>
    ''' Reads SelectedRows(0) without checking, so it throws if no row is selected.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim row As Welmero.Components.tbDataGridViewRow
        Dim note As Welmero.Device.Note
        Dim ns As List(Of Welmero.Device.Note)

        row = DirectCast(dgvContacts.SelectedRows(0), Welmero.Components.tbDataGridViewRow)
        note = DirectCast(row.Tag, Welmero.Device.Note)
        If IsNoteChanged(note, note.Subject) Then
            UpdateNoteContent(DirectCast(row.Tag, Welmero.Device.Note), row)
        End If

        ' Content that is whitespace only counts as empty. The row is removed and the note is sent
        ' to the worker marked Deleted.
        If rtbContent.Text.Trim().Length <= 0 Then
            dgvContacts.Rows.Remove(row)
            note.ChangeType = Welmero.Device.ChangeType.Deleted
        End If

        ns = New List(Of Welmero.Device.Note)
        ns.Add(note)
        ' currentNoteState must be set before the call, because bgwSave_DoRunWorkerAsync chooses
        ' its label from it.
        currentNoteState = ESaveType.UpDate
        bgwSave_DoRunWorkerAsync(ns)

        ' The worker runs asynchronously, so these cell updates happen while the save may still be
        ' in progress.
        ResetEditState()
        If note Is Nothing Then Exit Sub
        If note.ChangeType = Welmero.Device.ChangeType.Deleted Then Exit Sub

        row.Cells("subject").Value = note.Subject
        row.Cells("date").Value = FormatDate(note.DateModified)
        row.Cells("datemodified").Value = note.DateModified.ToString()
    End Sub

    ''' <summary>
    ''' Reverts the editor to the note stored in the selected row's Tag. HTML and plain content are
    ''' converted through different helpers.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim note As Welmero.Device.Note

        ' CancelAsync only requests a stop; the worker has to notice it. saveCancelled is set whether
        ' or not the worker was busy.
        If isSaving Then
            If bgwSave.IsBusy Then
                bgwSave.CancelAsync()
            End If
            saveCancelled = True
        End If

        If dgvContacts.SelectedRows.Count > 0 Then
            note = DirectCast(dgvContacts.SelectedRows(0).Tag, Welmero.Device.Note)
            If note IsNot Nothing Then
                dgvContacts.SelectedRows(0).Cells("subject").Value = note.Subject
                If note.ContentType = Welmero.Device.ContentType.Html Then
                    rtbContent.Text = GetHtmlContent(note.Content)
                Else
                    rtbContent.Text = GetDisplayContent(note.Content)
                End If
            End If
        End If

        ' Setting rtbContent.Text above raises TextChanged, which can re-enable both buttons.
        ' Disabling them last leaves them off.
        btnSave.Enabled = False
        btnCancel.Enabled = False
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs a search on every text change, using the trimmed search text.
        SearchNotes(txtSearch.SearchText.Trim())
    End Sub

    Private Sub dgvContacts1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Mirrors the editor into the current grid row. The subject becomes the first non-blank line
    ''' passed through Common.StringFormat with 25. The date is filled only when the note's
    ''' ChangeType is not None. Empty text shows the localized "new" title.
    ''' </summary>
    Private Sub rtbContent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbContent.TextChanged
        Dim row As Welmero.Components.tbDataGridViewRow
        Dim note As Welmero.Device.Note
        Dim firstRowContent As String
        Dim firstRowContentShortStr As String

        ' While isShowingContent is set, text changes neither enable Save/Cancel nor rewrite the grid
        ' row.
        If Not isShowingContent Then
            btnSave.Enabled = True
            btnCancel.Enabled = True
            SetSaveButtonEnabled(False)
        End If

        ' With no selected row, the method returns before the line spacing and font size are
        ' reapplied below.
        If dgvContacts.SelectedRows.Count <= 0 Then Exit Sub

        ' Uses CurrentRow rather than SelectedRows(0), which btnSave_Click and btnCancel_Click
        ' use.
        row = DirectCast(dgvContacts.CurrentRow, Welmero.Components.tbDataGridViewRow)
        If row IsNot Nothing AndAlso Not isShowingContent Then
            note = DirectCast(row.Tag, Welmero.Device.Note)

            If Len(rtbContent.Text.Trim()) > 0 Then
                firstRowContent = ""
                firstRowContentShortStr = ""

                If note.ChangeType <> Welmero.Device.ChangeType.None Then
                    firstRowContent = FormatDate(note.DateModified)
                End If

                firstRowContentShortStr = Common.StringFormat(GetFirstLine(rtbContent.Text.Trim()), 25, False, False)

                row.Cells("subject").Value = firstRowContentShortStr
                row.Cells("date").Value = firstRowContent
                row.Cells("datemodified").Value = note.DateModified.ToString()
            Else
                row.Cells("subject").Value = Language.GetString("note_new_lbl_title")
            End If
        End If

        ' Reapplied after every text change that reaches this point, not only after edits made by
        ' the user.
        rtbContent.SetNewLineSpacing(12)
        rtbContent.SetNewFontSize(10)
    End Sub

    Private Sub tsmiExportSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportSelectedNotes()
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        DeleteSelectedNotes()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchItem()
    End Sub

    ''' <summary>
    ''' Does the same as btnSearch_Click.
    ''' </summary>
    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchItem()
    End Sub

    Private Sub tsmiExportAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportAllNotes()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ImportNotes()
    End Sub

#End Region

End Class
End Namespace
