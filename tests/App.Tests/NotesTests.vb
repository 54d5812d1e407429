Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The notes page (NoteForm) on the device stand-in's phone, a temp folder whose notes are the sync
' service's records beside it (<phone>.com.apple.Notes.plist): each test shows the page over a
' phone it makes itself and does one job through the page's own code.
<Collection("device")>
Public Class NotesTests
    Implements IDisposable

    Private ReadOnly mRoot As String = Path.Combine(Path.GetTempPath(), "notes-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mPhone As String
    Private ReadOnly mManager As New MobileDeviceManager()
    Private ReadOnly mDevice As iPhoneDevice
    Private ReadOnly mApp As New MainWindowStandIn()
    Private ReadOnly mPage As NoteForm
    Private ReadOnly mAnswer As New Timer()
    ' The file a save dialog is answered with.
    Private mSaveAs As String

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase

    ' The main window as the page sees it: the tips it shows are kept.
    Private Class MainWindowStandIn
        Inherits RealProxy
        Public ReadOnly Tips As New List(Of String)
        Public Sub New()
            MyBase.New(GetType(IApplication))
        End Sub
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.Name = "ShowMainTipForm" Then
                Tips.Add(CStr(c.Args(0)))
            ElseIf m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then
                result = Activator.CreateInstance(m.ReturnType)
            End If
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    Public Sub New()
        mPhone = Path.Combine(mRoot, "phone")
        Directory.CreateDirectory(mPhone)
        File.WriteAllText(mPhone & ".plist", Plist("<key>DeviceName</key><string>Notes Phone</string><key>ProductType</key><string>iPhone4,1</string>" &
            "<key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>C39NOTES</string>"))
        File.WriteAllText(Records(), Plist(
            Note("1", "Shopping", "<div>Shopping</div><div>Buy milk</div>", "2012-05-01T10:00:00Z") &
            Note("2", "Ideas", "<div>Ideas</div><div>Paint the fence</div>", "2012-05-02T10:00:00Z")))
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", mPhone)
        mManager.StartListen()
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            mDevice = mManager.ConnectedDevices.FirstOrDefault(Function(d) d.SerialNumber = "C39NOTES")
            If mDevice IsNot Nothing Then Exit Do
            Assert.True(DateTime.Now < until, "the device stand-in announced no phone")
            Threading.Thread.Sleep(50)
        Loop
        ' Questions are answered OK; a save dialog with the file mSaveAs.
        mAnswer.Interval = 100
        AddHandler mAnswer.Tick, AddressOf AnswerDialogs
        mAnswer.Start()
        mPage = New NoteForm(CType(mApp.GetTransparentProxy(), IApplication), mDevice)
        mPage.Show()
        PumpUntil(Function() Grid IsNot Nothing AndAlso Grid.RowCount = 2)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mPage.Close()
        mPage.Dispose()
        mAnswer.Stop()
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
        mManager.StopListen()
        Try
            Directory.Delete(mRoot, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is mPage OrElse Not f.Modal Then Continue For
            Dim fileName As ComboBox = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso Not c.GetType().Name.Contains("Dir"))
            Dim save As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
            If fileName IsNot Nothing AndAlso save IsNot Nothing AndAlso mSaveAs IsNot Nothing Then
                fileName.Text = mSaveAs
                save.PerformClick()
            Else
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    Private Shared Function Plist(ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict>" & body & "</dict></plist>"
    End Function

    Private Shared Function Note(ByVal id As String, ByVal subject As String, ByVal content As String, ByVal modified As String) As String
        Return "<key>" & id & "</key><dict><key>subject</key><string>" & subject & "</string><key>content</key><string>" & System.Security.SecurityElement.Escape(content) &
               "</string><key>contentType</key><string>text/html</string><key>dateCreated</key><date>" & modified & "</date><key>dateModified</key><date>" & modified & "</date></dict>"
    End Function

    Private Function Records() As String
        Return mPhone & ".com.apple.Notes.plist"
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

    ' The page's parts are its own (private); they are reached by name.
    Private Function Member(ByVal name As String) As Object
        Dim p As PropertyInfo = GetType(NoteForm).GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(mPage, Nothing)
        Return GetType(NoteForm).GetField(name, Flags).GetValue(mPage)
    End Function

    Private Function CallPage(ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim m As MethodInfo = GetType(NoteForm).GetMethods(Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(mPage, args)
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

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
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

    <Fact>
    Public Sub ImportsTextFilesAndExportsANote()
        Dim txt As String = Path.Combine(mRoot, "todo.txt")
        File.WriteAllText(txt, "Todo" & vbCrLf & "Water the plants", New Text.UTF8Encoding(True))
        CallPage("ImportNotes", New Object() {New String() {txt}})
        PumpUntil(Function() PhoneNotes().ContainsKey("Todo"))
        Assert.Contains("Water the plants", PhoneNotes()("Todo"))
        PumpUntil(Function() Subjects().Contains("Todo"))

        ' The note selected is exported to the text file the save dialog is answered with.
        SelectRow("Ideas")
        mSaveAs = Path.Combine(mRoot, "ideas.txt")
        CallPage("ExportSelectedNotes")
        Assert.Contains("Paint the fence", File.ReadAllText(mSaveAs))
    End Sub
End Class
