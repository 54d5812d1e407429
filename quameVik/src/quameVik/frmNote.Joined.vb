Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What the pieces of the notes screen call and none of them holds: its constructor, the states
''' they name, the controls they name under other names, and the list, save, import and text
''' helpers. The pieces keep the phone's notes under four names (m_iCloudNote, phoneNote, mNotes,
''' oiPhoneNote): LoadNoteList keeps them in step.
''' </summary>
Partial Public Class frmNote

    ''' <summary>The change the save that runs makes to the selected notes.</summary>
    Private Enum SaveAction
        Modify
        Delete
    End Enum

    ''' <summary>How the background save ended (bgwSave_RunWorkerCompleted shows its message).</summary>
    Private Enum bgwSaveResult
        Success
        Exception
        Import
        NoSDCard
    End Enum

    ''' <summary>What the background worker (bgwSave) does.</summary>
    Private Enum OperateType
        Add
        Save
        Import
        Export
    End Enum

    ''' <summary>The button that names the screen's manage mode (its text is set in SetInterface).</summary>
    Friend WithEvents btnManage As tbButton
    ''' <summary>The context menu's save entry: on while the note shown has unsaved changes.</summary>
    Friend WithEvents NoteToolStripMenuItem As ToolStripMenuItem

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
        Me.btnManage = New tbButton()
        Me.btnManage.Name = "btnManage"
        Me.btnManage.AutoSize = True
        Me.btnManage.Location = New Point(Me.btnExport.Right + 10, Me.btnExport.Top)
        Me.pnlTop.Controls.Add(Me.btnManage)
        Me.NoteToolStripMenuItem = New ToolStripMenuItem()
        Me.NoteToolStripMenuItem.Name = "NoteToolStripMenuItem"
        Me.NoteToolStripMenuItem.Enabled = False
        Me.cmsOperate.Items.Add(Me.NoteToolStripMenuItem)
        Init(String.Empty)
    End Sub

#Region "Controls under the names the pieces use"
    ''' <summary>The designer's container of components (Dispose releases it as containerComponents).</summary>
    Private Property components As IContainer
        Get
            Return containerComponents
        End Get
        Set(ByVal value As IContainer)
            containerComponents = value
        End Set
    End Property

    ''' <summary>The list of notes.</summary>
    Private ReadOnly Property NoteListView As tbDataGridView
        Get
            Return dgvContacts
        End Get
    End Property

    ''' <summary>The select-all box.</summary>
    Private ReadOnly Property chkSelect As tbCheckBox
        Get
            Return chkSelectAll
        End Get
    End Property

    ''' <summary>The line that shows the count of notes.</summary>
    Private ReadOnly Property lblContent As tbLabel
        Get
            Return lblFileCount
        End Get
    End Property

    Private Function GetTimeLabel(ByVal form As frmNote) As tbLabel
        Return form.lblDateModified
    End Function

    Private Sub NoteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NoteToolStripMenuItem.Click
        Save()
    End Sub
#End Region

#Region "Loading and showing"
    ''' <summary>Whether the list shows the phone's own (local) notes; the title says so.</summary>
    Private Sub SetLoadLocal(ByVal blnLocal As Boolean)
        Me.Text = Language.GetString(If(blnLocal, "LC_STRING_NOTE_LOCAL", "LC_STRING_NOTE_MANAGE"))
    End Sub

    ''' <summary>Reads the phone's notes into the list, newest first, and shows the count.</summary>
    Private Sub LoadNoteList()
        If m_iCloudNote Is Nothing Then m_iCloudNote = New iPhoneNote(Me.mDevice)
        phoneNote = m_iCloudNote
        mNotes = m_iCloudNote
        oiPhoneNote = m_iCloudNote
        LoadSource()
        ShowCount(String.Empty)
        UpdateButtons()
    End Sub

    Private Sub LoadNotes()
        LoadNoteList()
    End Sub

    ''' <summary>Shows the whole list again, read anew from the phone.</summary>
    Private Sub DisplayMode()
        LoadNoteList()
    End Sub

    ''' <summary>Orders the list by the column named (by date, newest first, when none is named).</summary>
    Private Sub SortController(ByVal sortKey As String)
        Dim column As DataGridViewColumn = Nothing
        If sortKey.Length > 0 Then column = dgvContacts.Columns(sortKey)
        If column Is Nothing Then column = dgvContacts.Columns("DateModified")
        If column IsNot Nothing AndAlso dgvContacts.Rows.Count > 1 Then
            dgvContacts.Sort(column, ListSortDirection.Descending)
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal grid As tbDataGridView, ByVal column As tbDataGridViewColumn, ByVal direction As ListSortDirection)
        If column IsNot Nothing AndAlso grid.Rows.Count > 1 Then grid.Sort(column, direction)
        grid.Invalidate()
    End Sub

    ''' <summary>The list after rows went: the count and the buttons follow it.</summary>
    Private Sub RefreshListStyle()
        dgvContacts.Invalidate()
        ShowCount(String.Empty)
        UpdateButtons()
    End Sub

    Private Sub RefreshStatus()
        ShowCount(String.Empty)
        UpdateButtons()
    End Sub

    ''' <summary>Delete and export need a selected note.</summary>
    Private Sub UpdateButtons()
        Dim hasSelection As Boolean = dgvContacts IsNot Nothing AndAlso dgvContacts.SelectedRows.Count > 0
        Me.btnDelete.Enabled = hasSelection
        Me.btnExport.Enabled = hasSelection
        Me.tsmiDelete.Enabled = hasSelection
        Me.tsmiExport.Enabled = hasSelection
    End Sub

    Private Sub ShowState(ByVal text As String)
        Me.lblCurrentFile.Text = text
    End Sub

    Private Sub ShowNote(ByVal note As Object)
        If TypeOf note Is Note Then SetContentControlData(CType(note, Note))
    End Sub

    Private Sub ClearSelectRows()
        dgvContacts.ClearSelection()
    End Sub

    Private Sub FilterGrid(ByVal key As String)
        FilterNotes(key)
    End Sub

    Private Function MatchNote(ByVal item As Note, ByVal key As String) As Boolean
        Return IsMatch(item, key)
    End Function

    ''' <summary>Clears the search (the whole list shows again) and ends an edit in progress.</summary>
    Private Sub ResetEditSearchFirst(ByVal sender As Object)
        If Me.txtSearch.Text.Length > 0 Then
            Me.txtSearch.Text = String.Empty
            FilterNotes(String.Empty)
        End If
        m_editing = False
    End Sub

    Private Sub SetEditFont(ByVal rtb As RichTextBox, ByVal size As Single)
        SetFontSize(rtb, size)
    End Sub

    ''' <summary>Sets the size of the whole text of the box (and of what is typed after).</summary>
    Private Sub SetFontSize(ByVal rtb As RichTextBox, ByVal size As Single)
        rtb.Font = New Font(rtb.Font.FontFamily, size, rtb.Font.Style)
        rtb.SelectAll()
        rtb.SelectionFont = rtb.Font
        rtb.Select(rtb.TextLength, 0)
    End Sub
#End Region

#Region "Saving"
    ''' <summary>Writes the note of the row to the phone when it was changed here (the editor's text is taken first, when it is not the text SetContentControlData showed).</summary>
    Private Sub SaveNote(ByVal row As tbDataGridViewRow)
        Dim item As Note = TryCast(row.Tag, Note)
        If item Is Nothing OrElse updateing Then Return
        If If(item.ContentType = ContentType.Html, htmlString2Text(item.Content), ContentToText(item.Content)) <> rtbContent.Text AndAlso rtbContent.Text.Trim().Length > 0 Then
            SetCellText(item, row)
        End If
        If item.ChangeType = ChangeType.None Then Return
        If Changes(New List(Of Note)(New Note() {item})) Then item.ChangeType = ChangeType.None
    End Sub

    ''' <summary>Writes the notes to the phone in the background (bgwSave).</summary>
    Private Sub SaveNote(ByVal notes As List(Of Note))
        UpdateUIAfterProcess(notes)
    End Sub

    ''' <summary>Writes the note to the phone under the record id given.</summary>
    Private Function SaveNote(ByVal id As String, ByVal item As Note) As Boolean
        item.Identifier = id
        If item.ChangeType = ChangeType.None Then item.ChangeType = ChangeType.Modify
        Return Changes(New List(Of Note)(New Note() {item}))
    End Function

    Private Sub SaveNotes(ByVal notes As List(Of Note))
        Me._SyncType = OperateType.Save
        UpdateUIAfterProcess(notes)
    End Sub

    ''' <summary>Removes the notes (marked Delete) from the phone in the background.</summary>
    Private Sub DeleteContacts(ByVal notes As List(Of Note))
        Me._SyncType = OperateType.Save
        UpdateUIAfterProcess(notes)
    End Sub

    ''' <summary>The Save button: the note shown is written.</summary>
    Private Sub Save()
        If dgvContacts.CurrentRow Is Nothing Then Return
        UpdateDataGrid()
    End Sub

    Private Sub AddNote()
        AddRow()
    End Sub

    Private Sub Delete()
        DeleteSelectedNotes()
    End Sub

    ''' <summary>Runs on the save worker: writes the notes and records how it ended.</summary>
    Private Function SaveToDevice(ByVal notes As List(Of Note)) As Boolean
        m_saving = True
        m_cancelSave = False
        Dim result As Boolean = Changes(notes)
        m_bgwSaveResult = If(result, bgwSaveResult.Success, bgwSaveResult.Exception)
        m_saving = False
        Return result
    End Function

    Private Sub SyncConflict(ByVal e As SyncConflictEventArgs)
        Item_Resotore(e)
    End Sub

    ''' <summary>Takes the editor's text into the note of the row (its subject from the first line).</summary>
    Private Sub ApplyContent(ByVal item As Note, ByVal row As tbDataGridViewRow)
        item.Content = rtbContent.Text
        item.ContentType = ContentType.Text
        item.Subject = GetNoteTitle(rtbContent.Text)
        item.DateModified = Now
        If item.ChangeType = ChangeType.None Then item.ChangeType = ChangeType.Modify
        row.Tag = item
    End Sub

    ''' <summary>A new note the user chose not to keep: its row goes.</summary>
    Private Sub RestoreRow(ByVal grid As tbDataGridView, ByVal row As tbDataGridViewRow)
        grid.AddRemoveRow(row)
    End Sub

    Private Sub UpdateNoteContent(ByVal item As Note, ByVal row As tbDataGridViewRow)
        SetCellText(item, row)
    End Sub

    ''' <summary>Whether the editor's text differs from the note (its content, or the subject it gives).</summary>
    Private Function IsSubjectChanged(ByVal item As Note, ByVal subject As String) As Boolean
        Return rtbContent.Text <> item.Content OrElse GetNoteTitle(rtbContent.Text) <> subject
    End Function

    ''' <summary>The save is over: the progress line goes (True) or shows (False).</summary>
    Private Sub SetDisableSaveTips(ByVal blnDisable As Boolean)
        ShowRingProgress(blnDisable)
    End Sub

    Private Sub PromptMessageBox(ByVal msg As String)
        If String.IsNullOrEmpty(msg) Then Return
        tbMessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowNotification(ByVal owner As Object, ByVal msg As String)
        tbMessageBox.Show(owner, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowTipInfo(ByVal msg As String)
        ShowNotification(Me, msg)
    End Sub

    ''' <summary>
    ''' Checks that the phone's notes store answers (the other version checked its storage card
    ''' here): reads it while m_DiagnoseSD is set, then says whether it could.
    ''' </summary>
    Private Sub DiagnoseSDcard()
        m_DiagnoseSD = True
        Dim ok As Boolean = New iPhoneNote(Me.mDevice).Load()
        m_DiagnoseSD = False
        PromptMessageBox(Language.GetString(If(ok, "msg.save.successful", "sdsaveerror")))
    End Sub
#End Region

#Region "Import and export"
    ''' <summary>Imports the file in the background (bgwSave: ImportFromFiles).</summary>
    Private Sub ResetDataSource(ByVal fileName As String)
        Me._SyncType = OperateType.Import
        UpdateUIAfterProcess(New String() {fileName})
    End Sub

    Private Function ImportFromFiles(ByVal files As String()) As Boolean
        Return ImportFromTxt(files)
    End Function

    ''' <summary>Adds the notes to the phone and, once it took them, to the top of the list.</summary>
    Private Sub AddNotes(ByVal notes As List(Of Note))
        If Changes(notes) Then
            For Each item As Note In notes
                item.ChangeType = ChangeType.None
                InsertData(item, True, 0)
            Next
            m_bgwSaveResult = bgwSaveResult.Success
        Else
            m_bgwSaveResult = bgwSaveResult.Exception
        End If
    End Sub

    Private Function ExportNote(ByVal item As Note, ByVal filePath As String) As Boolean
        Return ExportTxt(filePath, item)
    End Function

    Private Function GetSafeFileName(ByVal name As String) As String
        Return Common.ReplaceWinIllegalName(name)
    End Function
#End Region

#Region "Text"
    Private Function FormatDate(ByVal value As Date) As String
        Return value.ToString("yyyy-MM-dd HH:mm")
    End Function

    Private Function GetDateString(ByVal value As Date) As String
        Return LetterToUpper(value)
    End Function

    ''' <summary>The first line of the text with words (the subject a note gets).</summary>
    Private Function GetSubjectText(ByVal text As String) As String
        Return GenNoteText(If(text, String.Empty))
    End Function

    Private Function GetNoteText(ByVal content As String) As String
        Return GenNoteText(ContentToText(content))
    End Function

    Private Function GetNoteTitle(ByVal text As String) As String
        Return Common.StringFormat(GetSubjectText(text), 25, False, False).TrimEnd()
    End Function

    ''' <summary>A short line of the note's text for the list.</summary>
    Private Function GetBrief(ByVal content As String) As String
        Return Common.StringFormat(RemoveWhiteSpace(ParseNoteContent(content).Trim()), 40)
    End Function

    ''' <summary>Runs of white space (line breaks, tabs) become one space.</summary>
    Private Function RemoveWhiteSpace(ByVal text As String) As String
        Return Regex.Replace(If(text, String.Empty), "\s+", " ")
    End Function

    ''' <summary>The text of an HTML note: line breaks and blocks become new lines, tags go, entities are decoded.</summary>
    Private Function htmlString2Text(ByVal html As String) As String
        If String.IsNullOrEmpty(html) Then Return String.Empty
        Dim text As String = RemoveCSSTag(html)
        text = Regex.Replace(text, "<\s*br\s*/?\s*>", vbLf, RegexOptions.IgnoreCase)
        text = Regex.Replace(text, "</\s*(div|p)\s*>", vbLf, RegexOptions.IgnoreCase)
        text = Regex.Replace(text, "<[^>]*>", String.Empty)
        Return ContentToText(System.Net.WebUtility.HtmlDecode(text)).TrimEnd(ChrW(10))
    End Function

    ''' <summary>The text of a plain note: one kind of line break, no byte order mark, plain spaces.</summary>
    Private Function ContentToText(ByVal content As String) As String
        If String.IsNullOrEmpty(content) Then Return String.Empty
        Return content.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(ChrW(65279), String.Empty).Replace(ChrW(160), " "c)
    End Function

    ''' <summary>The note's content as the editor shows it (HTML notes as their text).</summary>
    Private Function ParseNoteContent(ByVal content As String) As String
        If String.IsNullOrEmpty(content) Then Return String.Empty
        If Regex.IsMatch(content, "<[a-zA-Z/][^>]*>") Then Return htmlString2Text(content)
        Return ContentToText(content)
    End Function

    ''' <summary>A note with attachments: its links show as the names they carry.</summary>
    Private Function AttachmentLinkToText(ByVal content As String) As String
        Return htmlString2Text(content)
    End Function

    ''' <summary>The note's content as lines of a text file (CR LF).</summary>
    Private Function FixFormat(ByVal content As String) As String
        Return ParseNoteContent(content).Replace(vbLf, vbCrLf)
    End Function

    Private Function RemoveCSSTag(ByVal text As String) As String
        Return Regex.Replace(If(text, String.Empty), "<style[^>]*>.*?</style>", String.Empty, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    End Function
#End Region

End Class

End Namespace
