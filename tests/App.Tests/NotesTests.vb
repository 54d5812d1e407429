Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The notes page (NoteForm) on the device stand-in's phone, a temp folder whose notes are the sync
' service's records beside it (<phone>.com.apple.Notes.plist): each test shows the page over a
' phone it makes itself and does one job through the page's own code.
<Collection("device")>
Public Class NotesTests
    Inherits DeviceTabTest(Of NoteForm)

    ' Questions are answered OK; a save dialog with the file mAnswer.SaveAs.
    Public Sub New()
        MyBase.New(New DevicePagePhone("C39NOTES", "Notes Phone"), New DialogAnswerer())
        File.WriteAllText(Records(), DevicePagePhone.Plist(
            Note("1", "Shopping", "<div>Shopping</div><div>Buy milk</div>", "2012-05-01T10:00:00Z") &
            Note("2", "Ideas", "<div>Ideas</div><div>Paint the fence</div>", "2012-05-02T10:00:00Z")))
        mPage = New NoteForm(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        PumpUntil(Function() Grid IsNot Nothing AndAlso Grid.RowCount = 2)
    End Sub

    Private Shared Function Note(ByVal id As String, ByVal subject As String, ByVal content As String, ByVal modified As String) As String
        Return "<key>" & id & "</key><dict><key>subject</key><string>" & subject & "</string><key>content</key><string>" & System.Security.SecurityElement.Escape(content) &
               "</string><key>contentType</key><string>text/html</string><key>dateCreated</key><date>" & modified & "</date><key>dateModified</key><date>" & modified & "</date></dict>"
    End Function

    Private Function Records() As String
        Return mPhone.Phone & ".com.apple.Notes.plist"
    End Function

    ' The notes on the phone now: subject to content.
    Private Function PhoneNotes() As Dictionary(Of String, String)
        Dim notes As New Dictionary(Of String, String)
        Dim onPhone As Dictionary(Of Object, Object) = CType(Welmero.Device.CoreFoundation.ReadPlist_managed(Records()), Dictionary(Of Object, Object))
        For Each r As Dictionary(Of Object, Object) In onPhone.Values
            notes(CStr(r("subject"))) = CStr(r("content"))
        Next
        Return notes
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(Member("dgvContacts"), DataGridView)
        End Get
    End Property

    Private ReadOnly Property Editor As RichTextBox
        Get
            Return CType(Member("rtbContent"), RichTextBox)
        End Get
    End Property

    Private Function Subjects(Optional ByVal visibleOnly As Boolean = False) As List(Of String)
        Return Grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not visibleOnly OrElse r.Visible).Select(Function(r) CStr(r.Cells("subject").Value)).ToList()
    End Function

    Private Sub SelectRow(ByVal subject As String)
        Dim row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("subject").Value) = subject)
        Grid.ClearSelection()
        Grid.CurrentCell = row.Cells(0)
        row.Selected = True
        Pump(100)
    End Sub

    <Fact>
    Public Sub ListsAndSearchesNotes()
        ' Newest first; the editor shows the note selected.
        Assert.Equal({"Ideas", "Shopping"}, Subjects().ToArray())
        SelectRow("Shopping")
        Assert.Contains("Buy milk", Editor.Text)
        ' A search shows only the notes that hold the text.
        CallPage("SearchNotes", "milk")
        Assert.Equal({"Shopping"}, Subjects(True).ToArray())
        CallPage("SearchNotes", "")
        Assert.Equal(2, Subjects(True).Count)
    End Sub

    <Fact>
    Public Sub AddsEditsAndDeletesNotesOnThePhone()
        ' Add: a new note on top, typed, saved.
        CallPage("btnAdd_Click", mPage, EventArgs.Empty)
        Pump(100)
        Editor.Text = "Call Alice" & vbLf & "about lunch"
        CallPage("btnSave_Click", mPage, EventArgs.Empty)
        PumpUntil(Function() PhoneNotes().ContainsKey("Call Alice"))
        Assert.Contains("about lunch", PhoneNotes()("Call Alice"))

        ' Edit: the fence becomes blue.
        SelectRow("Ideas")
        Editor.Text = "Ideas" & vbLf & "Paint the fence blue"
        CallPage("btnSave_Click", mPage, EventArgs.Empty)
        PumpUntil(Function() PhoneNotes()("Ideas").Contains("blue"))
        Assert.Contains("Paint the fence blue", PhoneNotes()("Ideas"))

        ' Delete (the question is answered OK): the note leaves the phone and the list.
        SelectRow("Shopping")
        CallPage("DeleteNotes")
        PumpUntil(Function() Not PhoneNotes().ContainsKey("Shopping"))
        Assert.False(PhoneNotes().ContainsKey("Shopping"))
        PumpUntil(Function() Not Subjects().Contains("Shopping"))
        Assert.DoesNotContain("Shopping", Subjects())
    End Sub

    ' A save that ends while no row is selected still takes the deleted note's row away and
    ' hides the loading panel.
    <Fact>
    Public Sub ASaveEndingWithNoRowSelectedTidiesTheList()
        SelectRow("Shopping")
        CallPage("DeleteNotes")
        Grid.ClearSelection()
        PumpUntil(Function() Not Subjects().Contains("Shopping"))
        Assert.DoesNotContain("Shopping", Subjects())
        Assert.False(CType(Member("pnlLoading"), Control).Visible)
    End Sub

    <Fact>
    Public Sub ImportsTextFilesAndExportsANote()
        Dim txt As String = Path.Combine(mPhone.Root, "todo.txt")
        File.WriteAllText(txt, "Todo" & vbCrLf & "Water the plants", New Text.UTF8Encoding(True))
        CallPage("ImportNotes", New Object() {New String() {txt}})
        PumpUntil(Function() PhoneNotes().ContainsKey("Todo"))
        Assert.Contains("Water the plants", PhoneNotes()("Todo"))
        PumpUntil(Function() Subjects().Contains("Todo"))
        ' The imported note is plain text: shown and left unchanged, it asks nothing when left.
        SelectRow("Todo")
        CallPage("CheckSaveNote", New Object() {Nothing})
        Assert.Empty(mAnswer.Kinds)

        ' The note selected is exported to the text file the save dialog is answered with.
        SelectRow("Ideas")
        mAnswer.SaveAs = Path.Combine(mPhone.Root, "ideas.txt")
        CallPage("ExportSelectedNotes")
        Assert.Contains("Paint the fence", File.ReadAllText(mAnswer.SaveAs))
    End Sub

    ' The other version's notes screen (quameVik.frmNote): its abort button puts the selected
    ' note's subject and text back.
    <Fact>
    Public Sub TheOtherNotesScreenAbortPutsTheNoteBack()
        Using screen As New quameVik.frmNote(mPhone.Window.App, mPhone.Device)
            screen.Show()
            Dim list As DataGridView = CType(Member(screen, "dgvContacts"), DataGridView)
            PumpUntil(Function() list.RowCount = 2)
            Dim text As RichTextBox = CType(Member(screen, "rtbContent"), RichTextBox)
            Dim row As DataGridViewRow = list.Rows(1)
            list.ClearSelection()
            row.Selected = True
            row.Cells(1).Value = "Scribble"
            text.Text = "Scribble"
            DevicePagePhone.CallMember(screen, "btnAbrot_Click", screen, EventArgs.Empty)
            Assert.Equal(CType(row.Tag, Note).Subject, row.Cells(1).Value)
            Assert.Contains("Buy milk", text.Text)
        End Using
    End Sub

    ' The other notes screen: opening it leaves the phone's notes as they were; a note's text
    ' edited there is written to the phone when the user moves to another note, and a note only
    ' looked at stays as it was.
    <Fact>
    Public Sub TheOtherNotesScreenKeepsThePhonesNotesAndSavesAnEdit()
        Dim before As Dictionary(Of String, String) = PhoneNotes()
        Using screen As New quameVik.frmNote(mPhone.Window.App, mPhone.Device)
            screen.Show()
            Dim list As DataGridView = CType(Member(screen, "dgvContacts"), DataGridView)
            Dim text As RichTextBox = CType(Member(screen, "rtbContent"), RichTextBox)
            Dim choose As Action(Of String) = Sub(subject) list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().First(Function(r) CType(r.Tag, Note).Subject = subject).Cells(1)
            PumpUntil(Function() list.RowCount = 2)
            Pump(300)
            Assert.Equal(before, PhoneNotes())

            ' Ideas (the newest) is shown: its text is edited, then Shopping is chosen.
            Assert.Contains("Paint the fence", text.Text)
            text.Text = "Ideas" & vbLf & "Paint the fence blue"
            choose("Shopping")
            PumpUntil(Function() PhoneNotes()("Ideas").Contains("blue"))
            Assert.Equal("Ideas" & vbLf & "Paint the fence blue", PhoneNotes()("Ideas"))
            Assert.Contains("Buy milk", text.Text)
            choose("Ideas")
            Pump(300)
            Assert.Equal(2, PhoneNotes().Count)
            Assert.Equal(before("Shopping"), PhoneNotes()("Shopping"))
        End Using
    End Sub

    ' On a phone with no notes the screen shows a blank new note, and the phone still has none.
    <Fact>
    Public Sub TheOtherNotesScreenWritesNothingToAPhoneWithNoNotes()
        File.WriteAllText(Records(), DevicePagePhone.Plist(""))
        Using screen As New quameVik.frmNote(mPhone.Window.App, mPhone.Device)
            screen.Show()
            Dim list As DataGridView = CType(Member(screen, "dgvContacts"), DataGridView)
            PumpUntil(Function() list.RowCount = 1)
            Pump(300)
            Assert.Empty(PhoneNotes())
        End Using
    End Sub
End Class
