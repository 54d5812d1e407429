' Keeps a grid of notes and a rich text editor in step on a form split by a draggable splitter.
' LVW_Init loads the notes, adds one row per note with the Note in the row's Tag, sorts newest
' first, and selects the top row. Changing the current row saves the row that was current before
' and shows the new one through ShowContent. AddNewRow puts a blank note at the top and is also
' used to make sure the list is never empty. Mouse handlers resize the list column while a drag is
' active.
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class NoteForm
    Inherits tbBaseGuiForm

    Private phoneNotes As iPhoneNote
    ''' <summary>
    ''' True only while ShowContent is filling the editor and labels.
    ''' </summary>
    Private isShowingContent As Boolean
    Private lastRowIndex As Integer
    Private splitterDownPoint As Point
    Private isSplitterDragging As Boolean
    Private minPaneWidth As Integer

    Private Sub dgvContacts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty grid or no current row clears lastRowIndex, so the next change has no row to
        ' save.
        If dgvContacts.RowCount = 0 Then
            lastRowIndex = -1
            Exit Sub
        ElseIf dgvContacts.CurrentRow Is Nothing Then
            lastRowIndex = -1
            Exit Sub
        End If

        ' lastRowIndex holds the index of the previously current row, or -1 when there is none. Its
        ' edits are saved before the new row is shown, and the bound check skips an index left
        ' stale after rows were removed.
        If dgvContacts.RowCount > 0 AndAlso lastRowIndex >= 0 AndAlso dgvContacts.RowCount > lastRowIndex Then
            Dim lastNote As Note = CType(dgvContacts.Rows(lastRowIndex).Tag, Note)
            If lastNote IsNot Nothing Then
                SaveRowContent(CType(dgvContacts.Rows(lastRowIndex), tbDataGridViewRow))
            End If
        End If

        ' Only rows that carry a Note are shown in the editor.
        If dgvContacts.CurrentRow.Tag IsNot Nothing Then
            Me.ShowContent(CType(dgvContacts.CurrentRow.Tag, Note))
        End If

        ' Recorded after the note is shown, so the next change saves this row's edits.
        lastRowIndex = dgvContacts.CurrentRow.Index
    End Sub

    Private Sub DgvContacts_Sorting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs)
        ' A negative index is left to the grid's default comparison.
        If e.RowIndex1 < 0 OrElse e.RowIndex2 < 0 Then
            Exit Sub
        End If

        Dim note1 As Note = CType(Me.dgvContacts.Rows(e.RowIndex1).Tag, Note)
        Dim note2 As Note = CType(Me.dgvContacts.Rows(e.RowIndex2).Tag, Note)
        ' Rows are ordered by DateModified, whatever the sort column. If note1 was modified later,
        ' diff is positive and the result is 1, so a descending sort puts it first.
        Dim diff As Long = note1.DateModified.Ticks - note2.DateModified.Ticks
        If diff > 0 Then
            e.SortResult = 1
        ElseIf diff < 0 Then
            e.SortResult = -1
        Else
            e.SortResult = 0
        End If
        ' Without this, the grid would ignore SortResult and compare the cell text instead.
        e.Handled = True
    End Sub

    Private Sub DgvContacts_Init(ByVal errPos As String)
        dgvContacts = New tbDataGridView
        With dgvContacts
            .SuspendLayout()
            .Font = Me.Font
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .AllowUserToResizeColumns = False

            .MultiSelect = False
            .AllowDrop = True

            .Dock = DockStyle.Fill
            .Margin = New Padding(0)

            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(75, 149, 229)
            .DefaultCellStyle.SelectionForeColor = Color.White

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(Welmero.Components.DataType.tbNone, "subject", "创建日期", 125, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(Welmero.Components.DataType.tbNone, "date", "修改日期", 100, True, True, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(Welmero.Components.DataType.tbNone, "datemodified", "", 0, False, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            ' Removing each handler before adding it keeps at most one subscription per handler.
            RemoveHandler dgvContacts.CurrentCellChanged, AddressOf dgvContacts_CurrentCellChanged
            AddHandler dgvContacts.CurrentCellChanged, AddressOf dgvContacts_CurrentCellChanged
            RemoveHandler dgvContacts.SortCompare, AddressOf DgvContacts_Sorting
            AddHandler dgvContacts.SortCompare, AddressOf DgvContacts_Sorting

            .ResumeLayout()
        End With
        pnlLeft.Controls.Add(dgvContacts)
    End Sub

    Private Sub NoteForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If isSplitterDragging AndAlso e.Button = Windows.Forms.MouseButtons.Left Then

            ' Adds the horizontal distance from splitterDownPoint to the current width of the list
            ' column.
            Dim x As Integer = e.X - splitterDownPoint.X
            Dim w As Integer = CInt(Me.tlpMain.ColumnStyles(0).Width + x)

            ' Both panes keep at least minPaneWidth pixels. With a minimum of 150, a table width of
            ' 800 and a 5-pixel splitter, the list width stays between 150 and 645.
            If w < minPaneWidth Then
                w = minPaneWidth
            ElseIf w >= tlpMain.ClientRectangle.Width - Spliter1.Width - minPaneWidth Then
                w = tlpMain.Width - Spliter1.ClientRectangle.Width - minPaneWidth
            End If

            tlpMain.ColumnStyles(0).Width = w
        End If
    End Sub

    Private Sub NoteForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Later moves no longer resize the list until dragging is set again.
            isSplitterDragging = False
        End If
    End Sub

    Private Sub LVW_Init()
        phoneNotes.Load()

        dgvContacts.SuspendLayout()
        dgvContacts.Rows.Clear()

        For Each item As Note In phoneNotes.Notes
            AddNoteRow(item, True, -1)
        Next
        ' An empty phone list still gets one blank note row.
        RowsSet()

        ' The sort goes through DgvContacts_Sorting, so the most recently modified note ends up in
        ' row 0.
        dgvContacts.Sort(CType(dgvContacts.Columns("date"), tbDataGridViewColumn), System.ComponentModel.ListSortDirection.Descending)

        ' Clears every selection so that only the first row is highlighted after sorting.
        For Each row As tbDataGridViewRow In dgvContacts.Rows
            row.Selected = False
        Next

        If dgvContacts.Rows.Count > 0 Then
            dgvContacts.Rows(0).Selected = True
            dgvContacts.SetCurrentRow(0)
        End If

        dgvContacts.ResumeLayout()
    End Sub

    Private Sub RowsSet()
        If dgvContacts.Rows.Count = 0 Then
            ' AddNewRow calls RowsSet again, but by then a row exists, so it does not recurse
            ' further.
            AddNewRow()
        End If
    End Sub

    Private Sub RichText_Init()
        Dim lineCount As Integer = CInt(GetLineCount(rtbContent))
        ' Assumes 25 pixels per line. With a height of 300, 12 lines fit: 12 lines or fewer get no
        ' scrollbar, and 13 lines force a vertical one.
        Dim visibleLines As Integer = Me.rtbContent.Height \ 25
        If lineCount <= visibleLines Then
            Me.rtbContent.ScrollBars = RichTextBoxScrollBars.None
        Else
            Me.rtbContent.ScrollBars = RichTextBoxScrollBars.ForcedVertical
        End If
    End Sub

    Private Sub SetRichTextEditable(ByVal editable As Boolean)
        ' Enabled is written only when it changes.
        If Me.pnlBaseBottom.Enabled <> editable Then
            Me.pnlBaseBottom.Enabled = editable
        End If
    End Sub

    Private Function AddNoteRow(ByVal note As Note, Optional ByVal withDate As Boolean = True, Optional ByVal index As Integer = -1) As tbDataGridViewRow
        Dim x As New tbDataGridViewRow

        ' Calls from another thread are re-run on the form's thread with the same arguments, and
        ' that call's row is returned.
        If Me.InvokeRequired Then
            Return CType(Me.Invoke(New AddNoteRowHandler(AddressOf AddNoteRow), note, withDate, index), tbDataGridViewRow)
        End If

        Dim title As String = ""
        Dim modified As String = ""
        title = note.Title

        If withDate Then
            ' With withDate False the visible date cell stays blank, but the third cell still gets
            ' DateModified.
            modified = DateToStringForSort(note.DateModified)
        End If

        x.CreateCells(dgvContacts, title, modified, note.DateModified.ToString())
        ' The Tag is what the row-change and sort handlers read back as a Note.
        x.Tag = note

        ' -1 appends the row; any other value inserts it at that index, and AddNewRow uses 0 for
        ' the top.
        If index = -1 Then
            dgvContacts.Rows.Insert(dgvContacts.Rows.Count, x)
        Else
            dgvContacts.Rows.Insert(index, x)
        End If

        Return x
    End Function

    Private Sub ShowContent(ByVal note As Note)
        isShowingContent = True

        ' Rich text notes are loaded through Rtf; every other type is loaded as plain text.
        If note.ContentType = ContentType.RichText Then
            Me.rtbContent.Rtf = ConvertToRtf(note.Content)
        Else
            Me.rtbContent.Text = ConvertToPlainText(note.Content)
        End If

        lblTitle.Text = note.Title

        ' The format gives month and day without a leading zero and the time in 24-hour form.
        lblDateCreated.Text = Language.GetString("创建时间: ") & Language.GetString("日期") & note.DateCreated.ToString("yyyy/M/d HH:mm")
        lblDateModified.Text = Language.GetString("修改时间: ") & Language.GetString("日期") & note.DateModified.ToString("yyyy/M/d HH:mm")

        isShowingContent = False
    End Sub

    Private Sub AddNewRow()
        Me.SetRichTextEditable(True)

        Dim newNote As New Note
        With newNote
            .ChangeType = ChangeType.Other
            .Content = Language.GetString("新文件.txt")
            ' Both dates are taken from Now in two separate reads.
            .DateCreated = Now
            .DateModified = Now
        End With

        ' The new note goes to the top without a date shown.
        Dim r As tbDataGridViewRow = AddNoteRow(newNote, False, 0)

        RowsSet()

        ' The new row becomes current, and then focus moves to the editor so typing goes into the
        ' new note.
        dgvContacts.SetCurrentRow(r.Index)

        Me.rtbContent.Select()
    End Sub
End Class
End Namespace
