Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>Adds a note's row to the list from another thread (NoteForm.AddNoteRow).</summary>
Friend Delegate Function AddNoteRowHandler(ByVal note As Note, ByVal withDate As Boolean, ByVal index As Integer) As tbDataGridViewRow

''' <summary>
''' What the pieces of the notes page call and none of them holds: the states they name, the state
''' they keep under several names kept in step, and the helpers they share.
''' </summary>
Partial Public Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "What the page is doing"
    ''' <summary>Which save is running (the same as ESaveType).</summary>
    Private Enum NoteState
        Inserting = 0
        Saving = 1
        Deleting = 2
        Exporting = 3
    End Enum

    ''' <summary>Which save is running, under the names the save worker uses.</summary>
    Private Enum ESaveType
        Insert = NoteState.Inserting
        UpDate = NoteState.Saving
        Delete = NoteState.Deleting
        Export = NoteState.Exporting
    End Enum

    ''' <summary>What the background worker does: Load and Export write changed notes, Import adds files.</summary>
    Private Enum DeviceTask
        Load
        Save
        Import
        Export
    End Enum

    ''' <summary>Where the notes being written come from.</summary>
    Private Enum DeviceOperateDataState
        None
        Import
        Edit
    End Enum

    ''' <summary>Where the notes are exported to: a folder and the notes to write there.</summary>
    Private Class tbExport
        Public Property Folder As String
        Public Property Notes As List(Of Note)
    End Class

    Private Delegate Sub SaveSelectedNoteHandler(ByVal item As Note, ByVal row As tbDataGridViewRow)

    ''' <summary>The rich edit message that counts the lines of the box.</summary>
    Private Const EM_GETLINECOUNT As Integer = &HBA
#End Region

#Region "The state the pieces keep under several names"
    Private mApplication As IApplication
    Private mDevice As iPhoneDevice
    Private CurrentiModule As iPhoneDevice
    Private CurrentTask As DeviceTask
    ''' <summary>True while the editor is being set up, so its changes are no edits.</summary>
    Private mIsLoading As Boolean
    ''' <summary>The notes last read for an export (forgotten when the list is written or read again).</summary>
    Private Notes As List(Of Note)
    ''' <summary>The phone this page is bound to.</summary>
    Private mDeviceKey As String
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReload As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>The phone's notes; the pieces keep them as phoneNotes and _iNote too.</summary>
    Private Property mNote() As iPhoneNote
        Get
            Return Me.phoneNotes
        End Get
        Set(ByVal value As iPhoneNote)
            Me.phoneNotes = value
            Me._iNote = value
        End Set
    End Property
#End Region

#Region "Setting up"
    ''' <summary>
    ''' The notes page of a connected phone, shown as a tab of the device page: application is the
    ''' main window, device the phone whose notes it shows.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        InitializeComponent()
        Me._parentApplication = application : Me.App = application : Me.mApplication = application
        Me._phone = device : Me.mDevice = device : Me.CurrentiModule = device
        If application IsNot Nothing Then Me.Language = application.Language
        Me.minPaneWidth = 150

        Me.tsmiCopy = New ToolStripMenuItem() : Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiReload = New ToolStripMenuItem() : Me.tsmiReload.Name = "tsmiReload"
        Me.munOperate.Items.Add(Me.tsmiCopy)
        Me.munOperate.Items.Add(Me.tsmiReload)

        AddHandler Me.bgwSave.DoWork, AddressOf Me.Cmd_DoWork
        AddHandler Me.bgwSave.RunWorkerCompleted, AddressOf Me.Cmd_RunWorkerCompleted
        AddHandler Me.btnAdd.Click, AddressOf Me.btnAdd_Click
        AddHandler Me.btnImport.Click, AddressOf Me.btnImport_Click
        AddHandler Me.btnExport.Click, AddressOf Me.btnExport_Click
        AddHandler Me.btnReload.Click, AddressOf Me.btnRefresh_Click
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
        AddHandler Me.btnHide.Click, AddressOf Me.llblShowHiddenNoteSharedNotify_LinkClicked
        AddHandler Me.tsmiAdd.Click, AddressOf Me.btnAdd_Click
        AddHandler Me.tsmiImport.Click, AddressOf Me.tsmiImport_Click
        AddHandler Me.tsmiImportFromTxt.Click, AddressOf Me.tsmiImport_Click
        AddHandler Me.tsmiExport.Click, AddressOf Me.tsmiExport_Click
        AddHandler Me.tsmiExportSelected.Click, AddressOf Me.tsmiExportSelected_Click
        AddHandler Me.tsmiExportAll.Click, AddressOf Me.tsmiExportAll_Click
        AddHandler Me.tsmiSelectAll.Click, AddressOf Me.tsmiSelectAll_Click
        AddHandler Me.tsmiSelectInv.Click, AddressOf Me.tsmiSelectInv_Click
        AddHandler Me.tsmiSelectNone.Click, AddressOf Me.tsmiSelectNone_Click
        AddHandler Me.tsmiCopy.Click, AddressOf Me.tsmiCopy_Click
        AddHandler Me.tsmiReload.Click, AddressOf Me.btnRefresh_Click
        AddHandler Me.txtSearch.TextChangedByTimer, AddressOf Me.txtSearch_TextChanged
        AddHandler Me.txtSearch.ClearClick, AddressOf Me.btnClearSearch_Click
        AddHandler Me.Spliter1.MouseDown, AddressOf Me.Spliter1_MouseDown
        AddHandler Me.Spliter1.MouseMove, AddressOf Me.NoteForm_MouseMove
        AddHandler Me.Spliter1.MouseUp, AddressOf Me.NoteForm_MouseUp
    End Sub

    ''' <summary>Binds the page to the function of the program it stands for (a FunctionKey's name).</summary>
    Private Sub SetFunctionKey(ByVal name As String)
        Dim key As FunctionKey = FunctionKey.None
        If Not String.IsNullOrEmpty(name) AndAlso [Enum].IsDefined(GetType(FunctionKey), name) Then key = CType([Enum].Parse(GetType(FunctionKey), name), FunctionKey)
        Me.Initialize(key)
    End Sub

    ''' <summary>Binds the page to a phone: the notice about notes kept in iCloud shows as that phone's setting says.</summary>
    Private Sub SetDeviceKey(ByVal identifier As String)
        Me.mDeviceKey = identifier
        Me.pnliCloudNotify.Visible = IniSetting.GetShowiCloudNoteNotify(identifier) AndAlso Me.mDevice.VersionNumber >= 500
    End Sub

    ''' <summary>The list made and filled from the phone.</summary>
    Private Sub LoadNotes()
        If Me.dgvContacts Is Nothing Then Me.DgvContacts_Init("")
        Me.LVW_Init()
    End Sub
#End Region

#Region "Events the designer left unjoined"
    Private Sub Spliter1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Return
        Me.isSplitterDragging = True
        Me.splitterDownPoint = e.Location
    End Sub

    Private Sub tsmiSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In Me.dgvContacts.Rows
            row.Selected = True
        Next
    End Sub

    Private Sub tsmiSelectInv_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In Me.dgvContacts.Rows
            row.Selected = Not row.Selected
        Next
    End Sub

    Private Sub tsmiSelectNone_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In Me.dgvContacts.Rows
            row.Selected = False
        Next
    End Sub

    ''' <summary>Copies the note shown, as text.</summary>
    Private Sub tsmiCopy_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.rtbContent.TextLength > 0 Then Clipboard.SetText(Me.rtbContent.Text)
    End Sub

    Private Sub SyncConflict(ByVal e As SyncConflictEventArgs)
        Me.App_BeforeSyncConflict(e)
    End Sub
#End Region

#Region "The list and the editor"
    ''' <summary>A note's edits not yet saved are offered for saving when its row is left.</summary>
    Private Sub SaveRowContent(ByVal row As tbDataGridViewRow)
        If Me.btnSave.Enabled Then Me.CheckSaveNote(row)
    End Sub

    Private Function DateToStringForSort(ByVal value As DateTime) As String
        Return Me.FormatDate(value)
    End Function

    Private Function FormatNoteDate(ByVal value As DateTime) As String
        Return Me.FormatDate(value)
    End Function

    ''' <summary>A note kept as rich text is shown as it is.</summary>
    Private Function ConvertToRtf(ByVal content As String) As String
        Return content
    End Function

    ''' <summary>A note's HTML (or text) as the editor shows it.</summary>
    Private Function ConvertToPlainText(ByVal content As String) As String
        Return Me.HtmlToPlainText(content).TrimStart(ControlChars.Cr, ControlChars.Lf)
    End Function

    Private Function GetDisplayContent(ByVal content As String) As String
        Return Me.ConvertToPlainText(content)
    End Function

    Private Function GetHtmlContent(ByVal content As String) As String
        Return Me.ConvertToPlainText(content)
    End Function

    ''' <summary>A note's HTML as the text written to a file.</summary>
    Private Function FormatHtmlContent(ByVal content As String) As String
        Return Me.ConvertToPlainText(content)
    End Function

    Private Function HtmlToText(ByVal content As String) As String
        Return Common.ConvertHtmlToText(content)
    End Function

    ''' <summary>The subject of a note: its first line of text.</summary>
    Private Function GetSubjectText(ByVal text As String) As String
        Return Me.GetFirstLine(text)
    End Function

    Private Function GetNoteTitle(ByVal content As String) As String
        Return Me.GetFirstLine(content)
    End Function

    Private Function IsNoteMatch(ByVal note As Note, ByVal text As String) As Boolean
        Return Me.SearchContent(note, text)
    End Function

    Private Sub LoadNoteInForm(ByVal note As Note)
        Me.ShowContent(note)
    End Sub

    Private Sub UpdateNoteContent(ByVal note As Note, ByVal row As tbDataGridViewRow)
        Me.SaveSelectedNote(note, row)
    End Sub

    ''' <summary>A new note on top of the list, empty in the editor.</summary>
    Private Sub ClearData()
        Me.AddNewRow()
    End Sub

    Private Sub DeleteNotes()
        Me.DeleteSelectedNotes()
    End Sub

    ''' <summary>The notes read again from the phone, then those the search box names shown.</summary>
    Private Sub SearchItem()
        Me.LVW_Init()
        Me.SearchNote(Me.txtSearch.SearchText.Trim())
    End Sub

    Private Sub DoSearch()
        Me.SearchItem()
    End Sub

    Private Sub SearchNotes(ByVal text As String)
        Me.SearchNote(text)
    End Sub

    ''' <summary>Nothing to save: save and cancel go off.</summary>
    Private Sub ResetEditState()
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
        Me.SetSaveButtonEnabled(True)
    End Sub

    ''' <summary>While a note is edited the list actions wait (False); they come back when it is saved.</summary>
    Private Sub SetSaveButtonEnabled(ByVal idle As Boolean)
        Me.btnAdd.Enabled = idle
        Me.btnImport.Enabled = idle
        Me.btnExport.Enabled = idle
        Me.btnReload.Enabled = idle
    End Sub

    Private Sub ChangeEditType(ByVal enabled As Boolean)
        Me.SetUnEdit(enabled)
    End Sub

    Private Sub InitButtonsState(ByVal enabled As Boolean)
        Me.SetUnEdit(enabled)
    End Sub

    Private Sub EndEditInGrid()
        Me.dgvContacts.EndEdit()
    End Sub

    Private Sub SetSortGlyphDirection(ByVal grid As DataGridView, ByVal column As DataGridViewColumn, ByVal direction As ListSortDirection)
        If column Is Nothing Then column = grid.Columns("date")
        If column Is Nothing Then Return
        column.HeaderCell.SortGlyphDirection = If(direction = ListSortDirection.Ascending, SortOrder.Ascending, SortOrder.Descending)
    End Sub
#End Region

#Region "Writing, importing, exporting"
    ''' <summary>Writes the notes on the save worker.</summary>
    Private Sub SaveNotes(ByVal notes As List(Of Note))
        Me.CurrentTask = DeviceTask.Export
        Me.bgwSave_DoRunWorkerAsync(notes)
    End Sub

    Private Function Change(ByVal notes As List(Of Note)) As Boolean
        Return Me.ApplyChanges(notes)
    End Function

    Private Sub ImportNotes()
        Me.ImportFromTxt()
    End Sub

    Private Sub DoImport()
        Me.ImportFromTxt()
    End Sub

    ''' <summary>Adds text files as notes on the save worker.</summary>
    Private Sub ImportNotes(ByVal files As String())
        Me.CurrentTask = DeviceTask.Import
        Me.currentNoteState = NoteState.Inserting
        Me.bgwSave_DoRunWorkerAsync(files)
    End Sub

    ''' <summary>The encoding of a text file: by its byte order mark, else UTF-8 when it reads as such, else the system's.</summary>
    Private Function GetFileEncoding(ByVal file As String) As System.Text.Encoding
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        If bytes.Length >= 3 AndAlso bytes(0) = &HEF AndAlso bytes(1) = &HBB AndAlso bytes(2) = &HBF Then Return System.Text.Encoding.UTF8
        If bytes.Length >= 2 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HFE Then Return System.Text.Encoding.Unicode
        If bytes.Length >= 2 AndAlso bytes(0) = &HFE AndAlso bytes(1) = &HFF Then Return System.Text.Encoding.BigEndianUnicode
        Try
            Call New System.Text.UTF8Encoding(False, True).GetString(bytes)
            Return System.Text.Encoding.UTF8
        Catch ex As System.Text.DecoderFallbackException
            Return System.Text.Encoding.Default
        End Try
    End Function

    Private Sub ExportSelectedNotes()
        Me.ExportToTxt()
    End Sub

    Private Sub ExportAllNotes()
        Me.ExportAllToTxt()
    End Sub
#End Region

End Class
End Namespace
