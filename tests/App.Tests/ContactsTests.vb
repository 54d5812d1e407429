Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The contacts page (ContactForm) on the device stand-in's phone, a temp folder whose contacts are
' the sync service's records beside it (<phone>.com.apple.Contacts.plist): each test shows the page
' over a phone it makes itself and does one job through the page's own code.
<Collection("device")>
Public Class ContactsTests
    Inherits DeviceTabTest(Of ContactForm)

    ' Questions the page asks are answered OK.
    Public Sub New()
        MyBase.New(New DevicePagePhone("C39CONTACTS", "Contacts Phone"), New DialogAnswerer())
        ' Two people, a group with one of them, a phone number and an e-mail address.
        File.WriteAllText(Records(), DevicePagePhone.Plist(
            Record("1", "<key>ABRecordType</key><string>ABPerson</string><key>FirstName</key><string>Ann</string><key>LastName</key><string>Lee</string><key>CompanyName</key><string>Acme</string>") &
            Record("2", "<key>ABRecordType</key><string>ABPerson</string><key>FirstName</key><string>Bob</string><key>LastName</key><string>Stone</string>") &
            Record("Group3", "<key>ABRecordType</key><string>ABGroup</string><key>GroupName</key><string>Family</string><key>Members</key><array><string>1</string></array>") &
            Record("Telephone1-0", "<key>AddressType</key><string>Telephone</string><key>id</key><array><string>1</string></array><key>LableName</key><string>Mobile</string><key>Value</key><string>555-0101</string>") &
            Record("Email2-0", "<key>AddressType</key><string>Email</string><key>id</key><array><string>2</string></array><key>LableName</key><string>Work</string><key>Value</key><string>bob@example.com</string>")))
        mPage = New ContactForm(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        PumpUntil(Function() Grid.RowCount = 2)
    End Sub

    Private Shared Function Record(ByVal id As String, ByVal body As String) As String
        Return "<key>" & id & "</key><dict>" & body & "</dict>"
    End Function

    Private Function Records() As String
        Return mPhone.Phone & ".com.apple.Contacts.plist"
    End Function

    ' The records on the phone now, by id.
    Private Function PhoneRecords() As Dictionary(Of Object, Object)
        Return CType(Welmero.Device.CoreFoundation.ReadPlist_managed(Records()), Dictionary(Of Object, Object))
    End Function

    ' The people on the phone now, as "Last First".
    Private Function PhonePeople() As List(Of String)
        Dim names As New List(Of String)
        For Each r As Object In PhoneRecords().Values
            Dim fields As Dictionary(Of Object, Object) = CType(r, Dictionary(Of Object, Object))
            If CStr(If(fields.ContainsKey("ABRecordType"), fields("ABRecordType"), "")) <> "ABPerson" Then Continue For
            names.Add((CStr(If(fields.ContainsKey("lastname"), fields("lastname"), If(fields.ContainsKey("LastName"), fields("LastName"), ""))) & " " &
                       CStr(If(fields.ContainsKey("firstname"), fields("firstname"), If(fields.ContainsKey("FirstName"), fields("FirstName"), "")))).Trim())
        Next
        Return names
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(Member("dgvContacts"), DataGridView)
        End Get
    End Property

    Private Function Rows() As List(Of String)
        Return Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
    End Function

    Private Sub SelectRow(ByVal name As String)
        Dim row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = name)
        ' As a click does: the row becomes current, then the click is reported.
        Grid.ClearSelection()
        Grid.CurrentCell = row.Cells(0)
        row.Selected = True
        GetType(DataGridView).GetMethod("OnCellClick", Flags).Invoke(Grid, New Object() {New DataGridViewCellEventArgs(0, row.Index)})
        Pump(100)
    End Sub

    <Fact>
    Public Sub LoadsContactsAndGroupsFromThePhone()
        Assert.Equal({"Lee Ann", "Stone Bob"}, Rows().OrderBy(Function(n) n).ToArray())
        Dim tree As tbTreeView = CType(Member("tvwDevice"), tbTreeView)
        Assert.Contains(tree.Nodes.Cast(Of tbTreeNode)(), Function(n) n.Text = "Family")
        ' The phone number shows beside the name; the editor shows the selected contact.
        Assert.Equal("555-0101", Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Lee Ann").Cells(1).Value)
        SelectRow("Lee Ann")
        Assert.Equal("Acme", CType(Member("txtCompany"), tbTextBox).Text)
        Dim phone As quameVik.ContactBase = CType(Member("pnl_Container"), Control).Controls.OfType(Of quameVik.ContactBase)().First(Function(c) c.ItemType = ItemType.Phone)
        Assert.Contains("555-0101", phone.Controls.OfType(Of tbTextBox)().Select(Function(t) t.Text))
        ' Its label is named after its type.
        Assert.Contains(phone.Controls.OfType(Of tbButton)(), Function(b) b.Name = CInt(LabelType.MobilePhone).ToString() AndAlso b.Text <> "")
        ' Viewing a contact is no edit: the buttons stay usable, Save stays off.
        Assert.True(CType(Member("btnAdd"), tbButton).Enabled)
        ' A group node lists its members only.
        Dim family As tbTreeNode = tree.Nodes.Cast(Of tbTreeNode)().First(Function(n) n.Text = "Family")
        tree.SelectedNode = family
        PumpUntil(Function() Grid.RowCount = 1)
        Assert.Equal({"Lee Ann"}, Rows().ToArray())
        SelectRow("Lee Ann")
        Assert.False(CType(Member("btnSave"), tbButton).Enabled)
        ' Bob joins the group from the list's menu, then Ann leaves it: the group's count follows.
        Dim updater As System.ComponentModel.BackgroundWorker = CType(Member("bgwUpdate"), System.ComponentModel.BackgroundWorker)
        tree.SelectedNode = tree.Nodes(0)
        SelectRow("Stone Bob")
        CallPage("SelectedGroup_Click", New ToolStripMenuItem() With {.Tag = family.Tag}, EventArgs.Empty)
        PumpUntil(Function() Not updater.IsBusy)
        Assert.Equal(2, CType(CType(PhoneRecords()("Group3"), Dictionary(Of Object, Object))("Members"), IList).Count)
        Assert.Equal("2", family.NodeCountNumber)
        tree.SelectedNode = family
        SelectRow("Lee Ann")
        CallPage("HoveContact")
        PumpUntil(Function() Not updater.IsBusy)
        Assert.Equal("1", family.NodeCountNumber)

        ' The group's delete mark (answered OK) takes the group off the phone.
        CallPage("DeleteGroup", family)
        PumpUntil(Function() Not PhoneRecords().ContainsKey("Group3"))
        Assert.False(PhoneRecords().ContainsKey("Group3"))
        ' A new group kept under the name it is offered reaches the phone.
        CallPage("AddNode")
        tree.SelectedNode.EndEdit(False)
        Assert.Contains(PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))(), Function(r) CStr(If(r.ContainsKey("GroupName"), r("GroupName"), "")) = tree.SelectedNode.Text)
    End Sub

    <Fact>
    Public Sub ANewGroupLeftUnnamedLeavesTheTreeWhenDeleted()
        Dim tree As tbTreeView = CType(Member("tvwDevice"), tbTreeView)
        Dim count As Integer = tree.Nodes.Count
        ' A new group whose naming is cancelled (Esc) is not on the phone; its delete mark
        ' (answered OK) takes it out of the tree.
        CallPage("AddNode")
        Dim added As tbTreeNode = tree.SelectedNode
        added.EndEdit(True)
        Assert.Equal(count + 1, tree.Nodes.Count)
        CallPage("DeleteGroup", added)
        Assert.DoesNotContain(added, tree.Nodes.Cast(Of tbTreeNode)())
        Assert.Equal(count, tree.Nodes.Count)
    End Sub

    <Fact>
    Public Sub AddsEditsAndDeletesContactsOnThePhone()
        ' Add: a new row, its names typed, saved.
        CallPage("btnAdd_Click", mPage, EventArgs.Empty)
        Pump(200)
        CType(Member("txtLastName"), tbTextBox).Text = "Chan"
        CType(Member("txtFirstName"), tbTextBox).Text = "Cora"
        CallPage("btnSave_Click", mPage, EventArgs.Empty)
        PumpUntil(Function() PhonePeople().Contains("Chan Cora"))
        Assert.Contains("Chan Cora", PhonePeople())

        ' Edit: Bob becomes Rob.
        SelectRow("Stone Bob")
        CType(Member("txtFirstName"), tbTextBox).Text = "Rob"
        CallPage("btnSave_Click", mPage, EventArgs.Empty)
        PumpUntil(Function() PhonePeople().Contains("Stone Rob"))
        Assert.DoesNotContain("Stone Bob", PhonePeople())
        ' His e-mail address stays his.
        Assert.Contains(PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))(), Function(r) r.ContainsKey("AddressType") AndAlso CStr(r("Value")) = "bob@example.com")

        ' Ann's company changes: her number stays in her row.
        SelectRow("Lee Ann")
        CType(Member("txtCompany"), tbTextBox).Text = "Apex"
        CallPage("btnSave_Click", mPage, EventArgs.Empty)
        Assert.Equal("555-0101", Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Lee Ann").Cells(1).Value)

        ' Delete (the question is answered OK): Ann leaves the phone, her number and her group.
        SelectRow("Lee Ann")
        CallPage("DeleteContacts")
        PumpUntil(Function() Not PhonePeople().Contains("Lee Ann"))
        Assert.DoesNotContain("Lee Ann", PhonePeople())
        Assert.DoesNotContain(PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))(), Function(r) r.ContainsKey("AddressType") AndAlso CStr(r("Value")) = "555-0101")
        PumpUntil(Function() Not Rows().Contains("Lee Ann"))
        Assert.DoesNotContain("Lee Ann", Rows())
    End Sub

    <Fact>
    Public Sub ImportsAndExportsvCards()
        Dim card As String = Path.Combine(mPhone.Root, "dana.vcf")
        File.WriteAllText(card, "BEGIN:VCARD" & vbCrLf & "VERSION:3.0" & vbCrLf & "N:Wu;Dana;;;" & vbCrLf & "FN:Dana Wu" & vbCrLf &
                          "TEL;TYPE=CELL:555-0199" & vbCrLf & "TEL;TYPE=WORK:555-0404" & vbCrLf & "TEL;TYPE=HOME:555-0505" & vbCrLf & "TEL;TYPE=HOME,FAX:555-0606" & vbCrLf &
                          "item1.URL:http://dana.example" & vbCrLf & "item1.X-ABLabel:_$!<HomePage>!$_" & vbCrLf & "EMAIL;TYPE=WORK:dana@example.com" & vbCrLf & "CATEGORIES:Friends" & vbCrLf & "END:VCARD" & vbCrLf &
                          "BEGIN:VCARD" & vbCrLf & "VERSION:3.0" & vbCrLf & "N:Park;Evan;;;" & vbCrLf & "FN:Evan Park" & vbCrLf & "ORG:Nordic AB" & vbCrLf & "END:VCARD" & vbCrLf)
        ' Import from the menu, the file chosen: both cards reach the phone, the first in its group, the
        ' second (no categories, an organisation and no title) in none.
        mAnswer.SaveAs = card
        CallPage("ImportFromvCard")
        PumpUntil(Function() PhonePeople().Contains("Park Evan"))
        Assert.Contains("Wu Dana", PhonePeople())
        Assert.Contains("Park Evan", PhonePeople())
        Dim friends As Dictionary(Of Object, Object) = PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))().Single(Function(r) CStr(If(r.ContainsKey("GroupName"), r("GroupName"), "")) = "Friends")
        Assert.Single(CType(friends("Members"), IList))
        Assert.Contains(PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))(), Function(r) CStr(If(r.ContainsKey("companyname"), r("companyname"), "")) = "Nordic AB")
        ' Each number, address and page keeps its card's label on the phone.
        For Each kv As String() In {({"555-0199", "Mobile"}), ({"555-0404", "Work"}), ({"555-0505", "Home"}), ({"555-0606", "HomeFax"}), ({"dana@example.com", "Work"}), ({"http://dana.example", "HomePage"})}
            Assert.Equal(kv(1), CStr(PhoneRecords().Values.Cast(Of Dictionary(Of Object, Object))().Single(Function(r) r.ContainsKey("AddressType") AndAlso CStr(r("Value")) = kv(0))("LableName")))
        Next
        ' Save to device goes through afterwards.
        CallPage("btnSaveToDevice_Click", mPage, EventArgs.Empty)
        Assert.Contains("Park Evan", PhonePeople())
        Dim contacts As iPhoneContact = CType(Member("deviceContacts"), iPhoneContact)

        ' Export of what the phone holds, read again, gives the same card back.
        Assert.True(contacts.Load())
        Dim dana As Contact = contacts.Contacts.First(Function(c) c.LastName = "Wu")
        Dim folder As String = Path.Combine(mPhone.Root, "export")
        Directory.CreateDirectory(folder)
        quameVik.ContactHelper.ExportTovCard(folder, New List(Of Contact) From {dana}, contacts)
        Dim back As Welmero.CoreFoundation.vCard = Welmero.CoreFoundation.vCardHelper.FromFile(Directory.GetFiles(folder, "*.vcf")).Single()
        Assert.Equal("Wu", back.Name.LastName)
        Assert.Equal("Dana", back.Name.FirstName)
        Assert.Equal({"555-0199", "555-0404", "555-0505", "555-0606"}, back.PhoneNumbers.Select(Function(p) p.Value).ToArray())
        Assert.Equal("dana@example.com", back.Emails.Single().Value)
        ' Its labels read again as the phone's labels.
        Assert.Equal({LabelType.MobilePhone, LabelType.Company, LabelType.Home, LabelType.HomeFax}, back.PhoneNumbers.Select(Function(p) quameVik.ContactHelper.ChangeTypeFromvCard(p.Type, p.Label)).ToArray())
        Assert.Equal(LabelType.HomePage, quameVik.ContactHelper.ChangeTypeFromvCard(back.Urls.Single().Type, back.Urls.Single().Label, True))
        Assert.Equal("Friends", back.Category)

        ' Imported with a group selected: a card that names no category joins that group, also after a card that names one.
        Dim tree As tbTreeView = CType(Member("tvwDevice"), tbTreeView)
        tree.SelectedNode = tree.Nodes.Cast(Of tbTreeNode)().First(Function(n) n.Text = "Family")
        PumpUntil(Function() Grid.RowCount = 1)
        File.WriteAllText(card, "BEGIN:VCARD" & vbCrLf & "VERSION:3.0" & vbCrLf & "N:Holm;Ida;;;" & vbCrLf & "FN:Ida Holm" & vbCrLf & "CATEGORIES:Friends" & vbCrLf & "END:VCARD" & vbCrLf &
                          "BEGIN:VCARD" & vbCrLf & "VERSION:3.0" & vbCrLf & "N:Berg;Ola;;;" & vbCrLf & "FN:Ola Berg" & vbCrLf & "END:VCARD" & vbCrLf)
        CallPage("ImportFromvCard")
        PumpUntil(Function() PhonePeople().Contains("Berg Ola"))
        Dim ola As Object = PhoneRecords().First(Function(kv) CType(kv.Value, Dictionary(Of Object, Object)).Values.Contains("Ola")).Key
        Assert.Contains(ola, CType(CType(PhoneRecords()("Group3"), Dictionary(Of Object, Object))("Members"), IList).Cast(Of Object)())
    End Sub

    <Fact>
    Public Sub ExportsToAndImportsFromADatabaseFile()
        ' Export to a .db from the menu, then import it through the menu's dialog (its filters hold):
        ' the people of the file are added beside the phone's (the question is answered OK).
        Dim db As String = Path.Combine(mPhone.Root, "contacts.db")
        mAnswer.SaveAs = db
        CallPage("ExportToDB")
        Assert.True(File.Exists(db))
        CallPage("ImportFromDB")
        PumpUntil(Function() Grid.RowCount = 4)
        Assert.Equal({"Lee Ann", "Lee Ann", "Stone Bob", "Stone Bob"}, Rows().OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub SaveReadsBackTheRecordsLoadWroteToTheDesktop()
        ' Load keeps copies of the records on the desktop (a temp folder here); Save rebuilds the
        ' contacts from them.
        Dim desktop As String = Path.Combine(mPhone.Root, "desktop")
        Directory.CreateDirectory(desktop)
        Dim oldDesktop As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Try
            Dim ann As New Dictionary(Of Object, Object) From {{"ABRecordType", "ABPerson"}, {"FirstName", "Ann"}}
            Dim phone As New Dictionary(Of Object, Object) From {{"AddressType", "Telephone"}, {"id", New Object() {"1"}}, {"LableName", "Mobile"}, {"Value", "555-0101"}}
            Dim db As New ContactDB()
            db.Load(New Object() {New Dictionary(Of Object, Object) From {{"1", ann}}, New List(Of Object) From {New Dictionary(Of Object, Object) From {{"Telephone1-0", phone}}}})
            Dim saved As Object() = db.Save()
            Assert.Single(saved)
            Assert.Contains(CType(saved(0), Object()).Cast(Of Dictionary(Of Object, Object))(), Function(r) r.ContainsKey("Telephone1-0"))
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", oldDesktop)
        End Try
    End Sub

    <Fact>
    Public Sub TheFieldMenuAddsAFieldWithNoCurrentRow()
        ' With no current row in the list, the menu's "add phone" item still adds an empty phone field.
        Grid.CurrentCell = Nothing
        Pump(100)
        Dim container As Control = CType(Member("pnl_Container"), Control)
        Dim count As Integer = container.Controls.OfType(Of quameVik.ContactBase)().Count()
        Dim item As New ToolStripMenuItem() With {.Name = "AddPhone"}
        CallPage("munOperate_ItemClicked", item, EventArgs.Empty)
        Assert.Equal(count + 1, container.Controls.OfType(Of quameVik.ContactBase)().Count())
        Assert.False(item.Enabled)
    End Sub
End Class
