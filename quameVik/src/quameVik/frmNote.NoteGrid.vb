' Lists a device's notes in a grid and keeps the editor beside it in step with the selected row.
' LoadSource reads the notes through phoneNote, adds one row per note with the note in the row's
' Tag, then sorts newest first. When the current cell moves, dgv_RowEnter saves the note of the
' row left (tracked by selectedRowIndex) before showing the new one. SetCellText writes the
' editor's text back into a note, and AddRow puts a fresh note at the top. InsertData and
' SetCellText hand themselves to the UI thread through Invoke when called from another thread.
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik
Partial Class frmNote
    Inherits quameVik.frmDeviceBase

    ''' <summary>
    ''' Set for the span in which SetContentControlData fills the editor and labels from a note, and
    ''' cleared after.
    ''' </summary>
    Private updateing As Boolean
    ''' <summary>
    ''' Set by any mouse down or click in the grid; until then, selection changes leave chkSelect
    ''' alone.
    ''' </summary>
    Private blnRowClickPreScroll As Boolean
    Private selectedRowIndex As Integer = -1 'current selected row, -1 for none
    Private phoneNote As iPhoneNote

    ''' <summary>
    ''' Delegates that let InsertData and SetCellText re-run themselves on the UI thread through
    ''' Invoke with the same arguments.
    ''' </summary>
    Private Delegate Function InsertDataHandler(ByVal c As Note, ByVal IsTag As Boolean, ByVal RowIndex As Integer) As tbDataGridViewRow
    Private Delegate Sub SetCellTextHandler(ByVal c As Note, ByVal dr As tbDataGridViewRow)

    Private Sub Init(ByVal sortKey As String)
        Me.dgvContacts = New tbDataGridView()
        With Me.dgvContacts
            .SuspendLayout()
            .ContextMenuStrip = Me.cmsOperate
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowDrop = True
            .Dock = DockStyle.Fill
            .Margin = New Padding(0)
            .ForeColor = Color.Black
            .tbShowMenuOnBlankRow = True
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCheckBoxColumn), "Subject", "", 23, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Content", "", 110, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "DateModified", "", 100, True, True, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "DateModified", "", 0, False, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns(2).DefaultCellStyle.ForeColor = Me.lblDateModified.ForeColor

            ' Each handler is removed before it is added, so calling Init again does not subscribe
            ' it twice.
            RemoveHandler Me.dgvContacts.CurrentCellChanged, AddressOf dgv_RowEnter
            AddHandler Me.dgvContacts.CurrentCellChanged, AddressOf dgv_RowEnter
            RemoveHandler Me.dgvContacts.Sorting, AddressOf dgv_Sorting
            AddHandler Me.dgvContacts.Sorting, AddressOf dgv_Sorting

            RemoveHandler Me.dgvContacts.CellClick, AddressOf dgv_CellClick
            AddHandler Me.dgvContacts.CellClick, AddressOf dgv_CellClick
            RemoveHandler Me.dgvContacts.SelectionChanged, AddressOf dgv_SelectionChanged
            AddHandler Me.dgvContacts.SelectionChanged, AddressOf dgv_SelectionChanged
            RemoveHandler Me.dgvContacts.CellMouseDown, AddressOf dgv_CellMouseDown
            AddHandler Me.dgvContacts.CellMouseDown, AddressOf dgv_CellMouseDown
            .ResumeLayout()
        End With
        ' The grid goes in column 0, row 2 of tlpMain and spans two rows.
        Me.tlpMain.Controls.Add(Me.dgvContacts, 0, 2)
        Me.tlpMain.SetRowSpan(Me.dgvContacts, 2)
    End Sub

    Private Sub dgv_RowEnter(ByVal sender As Object, ByVal e As EventArgs)
        If Me.dgvContacts.RowCount = 0 Then
            selectedRowIndex = -1
            Return
        ElseIf Me.dgvContacts.CurrentRow Is Nothing Then
            selectedRowIndex = -1
            Return
        ElseIf Me.dgvContacts.RowCount > 0 AndAlso selectedRowIndex >= 0 AndAlso Me.dgvContacts.RowCount > selectedRowIndex Then
            Dim lastNote As Note = DirectCast(Me.dgvContacts.Rows(selectedRowIndex).Tag, Note)
            If lastNote IsNot Nothing Then
                SaveNote(DirectCast(Me.dgvContacts.Rows(selectedRowIndex), tbDataGridViewRow))
            End If
        End If

        ' The new current row's note is shown only after the old one is saved, so the editor's
        ' text is stored with the note it was typed for.
        If Me.dgvContacts.CurrentRow.Tag IsNot Nothing Then
            SetContentControlData(DirectCast(Me.dgvContacts.CurrentRow.Tag, Note))
        End If
        selectedRowIndex = Me.dgvContacts.CurrentRow.Index
    End Sub

    Private Sub dgv_Sorting(ByVal sender As Object, ByVal e As DataGridViewSortCompareEventArgs)
        ' Comparisons with a negative row index are left unhandled, so the grid's default
        ' comparison applies.
        If e.RowIndex1 < 0 OrElse e.RowIndex2 < 0 Then Return

        Dim row1 As Note = DirectCast(Me.dgvContacts.Rows(e.RowIndex1).Tag, Note)
        Dim row2 As Note = DirectCast(Me.dgvContacts.Rows(e.RowIndex2).Tag, Note)
        Dim date1 As Date = row1.DateModified

        ' The order comes from the difference in ticks, not from cell text. If row1 was modified
        ' one hour after row2, the difference is positive and SortResult is 1; LoadSource's
        ' descending sort then puts row1 first.
        Dim txt1 As Long = date1.Ticks - row2.DateModified.Ticks

        If txt1 > 0 Then
            e.SortResult = 1
        ElseIf txt1 < 0 Then
            e.SortResult = -1
        Else
            e.SortResult = 0
        End If
        e.Handled = True
    End Sub

    Public Sub dgv_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
        blnRowClickPreScroll = True
    End Sub

    Public Sub dgv_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If blnRowClickPreScroll Then
            If Me.dgvContacts.Rows.Count > 0 Then
                ' The check box is ticked only when every row is selected; with no rows it keeps
                ' its state.
                If Me.dgvContacts.SelectedRows.Count = Me.dgvContacts.Rows.Count Then
                    chkSelect.Checked = True
                Else
                    chkSelect.Checked = False
                End If
            End If
        End If
    End Sub

    Public Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        blnRowClickPreScroll = True
    End Sub

    Private Sub LoadSource()
        phoneNote.Load()
        dgvContacts.SuspendLayout()
        Me.dgvContacts.Rows.Clear()

        For Each c As Note In phoneNote.Notes
            ' Rows are appended (-1) with IsTag True, so each gets its formatted date.
            InsertData(c, True, -1)
        Next
        ' An empty list still gets one new note row, so the grid always has a row to edit.
        CheckRowCount()

        dgvContacts.Sort(DirectCast(dgvContacts.Columns("DateModified"), tbDataGridViewColumn), ListSortDirection.Descending)
        ' The sort moved the rows under selectedRowIndex, and the note shown was just read: none is saved.
        selectedRowIndex = -1
        For Each row As tbDataGridViewRow In Me.dgvContacts.Rows
            row.Selected = (False)
        Next

        ' After sorting, the first and newest row becomes selected and current.
        If Me.dgvContacts.Rows.Count > 0 Then
            Me.dgvContacts.Rows(0).Selected = True
            dgvContacts.SetCurrentRow(0)
        End If
        dgvContacts.ResumeLayout()
        SortController("")
    End Sub

    Private Sub CheckRowCount()
        If Me.dgvContacts.Rows.Count = 0 Then
            AddRow()
        End If
    End Sub

    Private Function InsertData(ByVal c As Note, Optional ByVal IsTag As Boolean = True, Optional ByVal RowIndex As Integer = -1) As tbDataGridViewRow
        Dim dr As tbDataGridViewRow
        Dim s As String = ""
        Dim dateText As String = ""

        dr = New tbDataGridViewRow
        ' When called off the UI thread, the row made above is dropped and the row built by the
        ' UI-thread call is returned.
        If Me.InvokeRequired Then
            dr = DirectCast(Me.Invoke(New InsertDataHandler(AddressOf InsertData), c, IsTag, RowIndex), tbDataGridViewRow)
        Else
            s = ""
            dateText = ""
            s = c.Subject

            If IsTag Then
                dateText = FormatDate(c.DateModified)
            End If
            ' Fills the cells in column order: an unticked check box, the subject, the date text
            ' (left empty when IsTag is False) and the note's identifier in the hidden column.
            dr.CreateCells(Me.dgvContacts, False, s, dateText, c.Identifier.ToString)
            dr.Tag = c
            ' RowIndex -1 appends after the last row; any other value inserts there, as AddRow
            ' does with 0.
            If RowIndex = -1 Then
                Me.dgvContacts.Rows.Insert(Me.dgvContacts.Rows.Count, dr)
            Else
                Me.dgvContacts.Rows.Insert(RowIndex, dr)
            End If
        End If
        Return dr
    End Function

    Private Sub SetContentControlData(ByVal c As Note)
        updateing = True
        ' HTML content is converted with htmlString2Text and other content with ContentToText
        ' before it reaches the editor.
        If c.ContentType = ContentType.Html Then
            rtbContent.Text = htmlString2Text(c.Content)
        Else
            rtbContent.Text = ContentToText(c.Content)
        End If
        lblTitle.Text = c.Subject
        ' The label joins two language strings with the time in yyyy-MM-dd HH:mm form.
        lblDateModified.Text = Me.Language.GetString("notes") & Me.Language.GetString("count") & c.DateModified.ToString("yyyy-MM-dd HH:mm")
        updateing = False
    End Sub

    ''' <summary>
    ''' SetRow
    ''' </summary>
    ''' <param name="c">Welmero.Device.Note</param>
    Private Sub SetCellText(ByVal c As Note, ByVal dr As tbDataGridViewRow)
        If Me.InvokeRequired Then
            Me.Invoke(New SetCellTextHandler(AddressOf SetCellText), c, dr)
            Return
        End If
        If c Is Nothing Then Return

        ' Only a note with no pending change is marked Modify and given the current time; a note
        ' already marked Add keeps that mark and its dates.
        If c.ChangeType = ChangeType.None Then
            c.ChangeType = ChangeType.Modify
            c.DateModified = Now
        End If
        ' The subject is rebuilt from the editor text through GetSubjectText and
        ' Common.StringFormat with 25, with trailing spaces trimmed; the content becomes the
        ' editor's plain text.
        c.Subject = Common.StringFormat(GetSubjectText(rtbContent.Text), 25, False, False).TrimEnd
        c.Content = rtbContent.Text
    End Sub

    Private Sub AddRow()
        Dim c As Note
        Dim dr As tbDataGridViewRow
        c = New Note
        c.ChangeType = ChangeType.Add
        c.Subject = Me.Language.GetString("Note.NewNote")
        c.DateCreated = Now
        c.DateModified = Now
        ' Inserted at row 0 with IsTag False, so the new note sits on top with an empty date cell
        ' until the grid is reloaded.
        dr = InsertData(c, False, 0)
        ' Other selections are cleared so only the new row ends up selected and current, with
        ' focus in the editor.
        ClearSelectRows()
        dgvContacts.SetCurrentRow(dr.Index)
        rtbContent.Focus()
        dr.Selected = True
    End Sub

End Class
End Namespace
