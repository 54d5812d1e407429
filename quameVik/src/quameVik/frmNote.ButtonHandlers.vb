' Handles the note form's user actions and the end of its background save, keeping the note grid,
' the content editor and the Save/Cancel buttons in step. Typing in the editor marks the selected
' row as edited and enables Save and Cancel. Changing the selection or pressing Abort reloads the
' editor from the row's Note object and disables those buttons again. When bgwSave completes, the
' handler reads m_bgwSaveResult, which must be set before the worker finishes, to pick the message
' it shows. On success it also drops rows whose notes were marked for deletion and re-selects a
' nearby row.
Imports System.ComponentModel
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmNote
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set by Abort when it interrupts a save that is in progress.
    ''' </summary>
    Private m_cancelSave As Boolean
    ''' <summary>
    ''' While True, rtbContent_TextChanged neither enables Save/Cancel nor rewrites the selected
    ''' row; ClearEditingFlag resets it.
    ''' </summary>
    Private m_editing As Boolean
    Private m_saving As Boolean
    ''' <summary>
    ''' While True, chkSelectAll_CheckedChanged ignores changes; a mouse press on the checkbox
    ''' clears it so the user's own clicks take effect.
    ''' </summary>
    Private m_fromChkAll As Boolean
    ''' <summary>
    ''' Outcome of the last background operation, read only when bgwSave completes; ImportNotes sets
    ''' it to Import before starting its work.
    ''' </summary>
    Private m_bgwSaveResult As bgwSaveResult
    ''' <summary>
    ''' When True, a NoSDCard result ends without any message.
    ''' </summary>
    Private m_DiagnoseSD As Boolean

    Private Sub bgwSave_RunWorkerCompleted(ByVal c As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSave.RunWorkerCompleted
        Try
            Dim msg As String = String.Empty

            ' Import and Exception both show the I/O error text and reload the data through
            ' DisplayMode; any result not listed leaves msg empty.
            Select Case m_bgwSaveResult
                Case bgwSaveResult.Import, bgwSaveResult.Exception
                    msg = Language.GetString("msg.ioserror")
                    DisplayMode()
                Case bgwSaveResult.NoSDCard
                    If (Not m_DiagnoseSD) Then
                        msg = Language.GetString("sdsaveerror")
                    End If
                Case bgwSaveResult.Success
                    msg = Language.GetString("msg.save.successful")

                    Dim lastReadRowIndex As Integer = -1

                    ' Finds the lowest grid index that is selected, since SelectedRows is not
                    ' ordered by position; e.g. with rows 1 and 3 selected the result is 1, and
                    ' with nothing selected it falls back to 0.
                    For j As Integer = 0 To Me.dgvContacts.Rows.Count - 1
                        For Each selectedRow As tbDataGridViewRow In Me.dgvContacts.SelectedRows
                            If (Me.dgvContacts.Rows.Item(j) Is selectedRow) Then
                                lastReadRowIndex = j
                                Exit For
                            End If
                        Next
                        If (lastReadRowIndex > -1) Then
                            Exit For
                        End If
                    Next

                    If (lastReadRowIndex = -1) Then
                        lastReadRowIndex = 0
                    End If


                    ' Rows are collected first and removed in a second pass so the Rows collection
                    ' is not changed while it is being enumerated.
                    Dim lstNote As New List(Of Welmero.Components.tbDataGridViewRow)

                    '删除已经保存成功的记录
                    For Each row As Welmero.Components.tbDataGridViewRow In Me.dgvContacts.Rows
                        ' Every row's Tag is expected to hold a Note.
                        Dim note As Welmero.Device.Note = row.Tag
                        If (note.ChangeType = ChangeType.Delete) Then
                            lstNote.Add(row)
                        End If
                    Next

                    For Each row As Welmero.Components.tbDataGridViewRow In lstNote
                        Me.dgvContacts.Rows.Remove(row)
                    Next

                    RefreshListStyle()

                    ' Clamps the remembered index after removals; e.g. index 4 with only 3 rows
                    ' left becomes 2, and an empty grid gives -1 so nothing is selected.
                    If (lastReadRowIndex > Me.dgvContacts.Rows.Count - 1) Then
                        lastReadRowIndex = Me.dgvContacts.Rows.Count - 1
                    End If

                    If (lastReadRowIndex >= 0) Then
                        Me.dgvContacts.Rows(lastReadRowIndex).Selected = True
                    End If

            End Select

            ' Runs for every result: controls come back, Save/Cancel and the note menu are
            ' disabled, the grid is re-sorted by date newest first, and then msg is shown.
            SetControlEnable(True)

            btnSave.Enabled = False

            btnCancel.Enabled = False

            NoteToolStripMenuItem.Enabled = False

            SetDataGridStyle(Me.dgvContacts,
                    CType(Me.dgvContacts.Columns.Item("date"), tbDataGridViewColumn),
                    ListSortDirection.Descending)

            SetDisableSaveTips(True)

            PromptMessageBox(msg)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub rtbContent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim noteRow As tbDataGridViewRow
        Dim note As Welmero.Device.Note

        ' Save and Cancel are enabled on any edit, even when no row is selected.
        If Not m_editing Then
            Me.btnSave.Enabled = True
            Me.btnCancel.Enabled = True
        End If

        If Me.dgvContacts.SelectedRows.Count <= 0 Then
            Return
        End If

        noteRow = Me.dgvContacts.SelectedRows(0)

        If noteRow IsNot Nothing AndAlso Not m_editing Then
            note = noteRow.Tag
            ' Non-blank text becomes the row's subject after whitespace removal and
            ' Common.StringFormat with 25; only notes not newly added get their modification date
            ' string.
            If Me.rtbContent.Text.Trim().Length > 0 Then
                Dim contact As String = ""
                Dim subject As String = ""

                If note.ChangeType <> ChangeType.Add Then
                    contact = Me.GetDateString(note.DateModified)
                End If

                subject = Common.StringFormat(RemoveWhiteSpace(Me.rtbContent.Text.Trim()), 25, False, False)
                noteRow.Cells("dgvColEdit").Value = True
                noteRow.Cells("dgvColSubject").Value = subject
                noteRow.Cells("").Value = contact
                noteRow.Cells("").Value = note.ChangeType.ToString()
            Else
                ' Blank text shows the localized no_title label instead.
                noteRow.Cells("dgvColSubject").Value = Language.GetString("no_title")
            End If
        End If

        ' Line spacing and indent are reapplied after each change to the text.
        Me.rtbContent.SetLineSpace(12)
        Me.rtbContent.SelectionIndent = 10
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddNote()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Delete()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ImportNotes()
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportToTxt()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save()
    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbrot.Click
        Dim note As Welmero.Device.Note

        ' During a save, Abort asks the worker to cancel and flags it; the editor is then reloaded
        ' from the stored Note, discarding the edits shown there.
        If m_saving Then
            If Me.bgwSave.IsBusy Then
                Me.bgwSave.CancelAsync()
            End If
            m_cancelSave = True
        End If

        If Me.dgvContacts.SelectedRows.Count > 0 Then
            note = Me.dgvContacts.SelectedRows(0).Tag
            If note IsNot Nothing Then
                ' The subject shows in the grid's second column, keyed Content (Init, InsertData).
                Me.dgvContacts.SelectedRows(0).Cells("Content").Value = note.Subject
                If note.ContentType = ContentType.TextAndAttachment Then
                    Me.rtbContent.Text = AttachmentLinkToText(note.Content)
                Else
                    Me.rtbContent.Text = ParseNoteContent(note.Content)
                End If
            End If
        End If

        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    Private Sub txtSearch_TextChangedByTimer(ByVal c As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        ' Filters the grid by the trimmed search text.
        FilterGrid(Me.txtSearch.SearchText.Trim())
    End Sub

    Private Sub txtSearch_ClearClick(ByVal c As Object, ByVal e As System.EventArgs)

        ' Clears the search box before DisplayMode reloads the full list.
        If Me.txtSearch.Text.Length <> 0 Then
            Me.txtSearch.Text = ""
        End If

        DisplayMode()

    End Sub

    Private Sub btnExport_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.SizeChanged
        ' Lays the toolbar out left to right with 10-pixel gaps: Add at x 10, search after Add,
        ' and Import then Export after Delete, so a wider Export button shifts nothing before it.
        Me.btnAdd.Location = New Point(10, Me.btnAdd.Top)
        Me.txtSearch.Location = New Point(Me.btnAdd.Right + 10, Me.btnAdd.Top)

        Me.btnImport.Location = New Point(Me.btnDelete.Right + 10, Me.btnDelete.Top)
        Me.btnExport.Location = New Point(Me.btnImport.Right + 10, Me.btnAdd.Top)
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddNote()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Delete()
    End Sub

    Private Sub DiagnoseSDcardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DiagnoseSDcard()
    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiExport.Click
        ExportToTxt()
    End Sub

    ''' <summary>
    ''' Ctrl+S saves only while Save is enabled; F5 clears any search and reloads.
    ''' </summary>
    Private Sub frmNote_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        'CtrlS
        If e.Control AndAlso e.KeyCode = Keys.S AndAlso Me.btnSave.Enabled Then
            Save()
        ElseIf e.KeyCode = Keys.F5 Then
            If Me.txtSearch.Text.Length > 0 Then
                Me.txtSearch.Text = ""
            End If

            DisplayMode()
        End If
    End Sub

    Private Sub ClearEditingFlag(ByVal sender As Object, ByVal e As System.EventArgs)
        m_editing = False
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim row As tbDataGridViewRow

        If m_fromChkAll Then
            Return
        End If

        If Me.dgvContacts IsNot Nothing Then
            ' Sets Selected on every row to match the checkbox.
            For Each row In Me.dgvContacts.Rows
                row.Selected = Me.chkSelectAll.Checked
            Next
        End If
    End Sub

    Private Sub chkSelectAll_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        m_fromChkAll = False
    End Sub

    Private Sub dgvContacts_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim note As Welmero.Device.Note

        ' Loads the first selected row's Note into the editor; notes with attachments go through
        ' AttachmentLinkToText, others through ParseNoteContent.
        If Me.dgvContacts.SelectedRows.Count > 0 Then
            note = Me.dgvContacts.SelectedRows(0).Tag

            If note IsNot Nothing Then
                ' Restores the stored subject, overwriting any preview written while typing.
                Me.dgvContacts.SelectedRows(0).Cells("dgvColSubject").Value = note.Subject

                If note.ContentType = ContentType.TextAndAttachment Then
                    Me.rtbContent.Text = AttachmentLinkToText(note.Content)
                Else
                    Me.rtbContent.Text = ParseNoteContent(note.Content)
                End If
            End If
        End If

        ' A freshly loaded note has no pending edits, so Save and Cancel are turned off.
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    Private Sub ImportNotes()

        Dim m_Open As OpenFileDialog

        ' Resets editing and search state before the file dialog opens.
        ResetEditSearchFirst(Nothing)

        m_Open = New OpenFileDialog()
        m_Open.Filter = String.Concat("hdxYZxFJemnk", Language.GetString("status.title.msg"))
        ' Several files can be chosen in one import.
        m_Open.Multiselect = True

        ' Cancelling the dialog leaves m_bgwSaveResult and the sync type unchanged.
        If m_Open.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        ' The result and sync type are set before UpdateUIAfterProcess receives the chosen paths,
        ' so the completion handler sees Import.
        m_bgwSaveResult = bgwSaveResult.Import
        Me._SyncType = OperateType.Import
        UpdateUIAfterProcess(m_Open.FileNames)

    End Sub

End Class
End Namespace
