' Saves edited contacts to the device contact store and keeps the contact grid and device tree in
' step with it. A save wraps one contact in a list with its groups and passes it to
' _iPhoneContact.Changes. The contact is the one passed in, or else the one on the grid's current
' row. A conflict callback is added only when the contact's change type is Unknow. Selecting a
' tree node clears and refills the grid and resets sort state, with group-change handling turned
' off until the refill ends.
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase

    Dim _iPhoneContact As Welmero.Device.iPhoneContact
    Dim _deviceContactSortKey As String
    Dim _deviceContactSortColumn As Integer

    Dim _contactImportMode As ImportMode
    Dim _contactSortColumn As Integer
    ''' <summary>
    ''' Set to True only while SelectionTreeNode refills the grid, and set back to False before the
    ''' selection handler runs.
    ''' </summary>
    Dim _disableGroupChangedEvent As Boolean
    Dim _isDeviceContact As Boolean


    ''' <summary>
    ''' isNewContact only affects which group GetSelectedGroup returns. If no contact is passed and
    ''' the grid has no current row, this returns False without calling Changes.
    ''' </summary>
    Private Function SaveContact(isNewContact As Boolean, contact As Welmero.Device.Contact) As Boolean
        Dim succeed As Boolean = False
        If contact Is Nothing Then
            Dim row As DataGridViewRow = dgvContacts.CurrentRow
            If row Is Nothing Then Return False
            contact = GetContactFromRow(row)
        End If

        Dim cgroup As Welmero.Device.ContactGroup = GetSelectedGroup(isNewContact)
        Dim groups = GetDefaultGroupsByGroup(contact, cgroup)

        Dim contacts As New List(Of Welmero.Device.Contact)
        contacts.Add(contact)

        If contact.ChangeType = ChangeType.Unknow Then
            succeed = _iPhoneContact.Changes(contacts, groups, AddressOf iPhoneContact_SyncConflictEvent)
            ' This runs after Changes, so a row is dropped only for a contact whose ChangeType is
            ' Delete at that point.
            RemoveContactRow(contacts)
        Else
            succeed = _iPhoneContact.Changes(contacts, groups)
        End If
        Return succeed
    End Function

    Private Sub RemoveContactRow(lst As List(Of Welmero.Device.Contact))
        ' When called off the UI thread, it calls itself again through Invoke so the grid rows are
        ' removed on the thread that owns the control.
        If InvokeRequired Then
            Invoke(New RemoveContactRowHandler(AddressOf RemoveContactRow), New Object() {lst})
        Else
            If lst Is Nothing Then Return
            ' Rows are gathered first and removed afterwards, because removing from
            ' dgvContacts.Rows while looping over it would break the loop.
            Dim rows As New List(Of tbDataGridViewRow)
            For Each contact As Welmero.Device.Contact In lst
                If contact.ChangeType = Welmero.Device.ChangeType.Delete Then
                    For Each row As tbDataGridViewRow In dgvContacts.Rows
                        ' Rows are matched by Identifier, not by reference, and a row whose Tag is
                        ' not a Contact is skipped. Every deleted contact scans every row.
                        If row.Tag IsNot Nothing AndAlso TypeOf row.Tag Is Welmero.Device.Contact AndAlso contact.Identifier = CType(row.Tag, Welmero.Device.Contact).Identifier Then
                            rows.Add(row)
                        End If
                    Next
                End If
            Next

            For Each row As tbDataGridViewRow In rows
                dgvContacts.Rows.Remove(row)
            Next
            rows.Clear()
            rows = Nothing
        End If
    End Sub


    ''' <summary>
    ''' This differs from SaveContact in two ways: the group comes from the name returned by
    ''' GetName() instead of the selection, and no grid rows are removed afterwards.
    ''' </summary>
    Private Function SaveContactImmediately(contact As Welmero.Device.Contact) As Boolean
        If contact Is Nothing Then
            Dim row As DataGridViewRow = dgvContacts.CurrentRow
            If row Is Nothing Then Return False
            contact = GetContactFromRow(row)
        End If

        Dim groups = GetDefaultGroupsByGroup(contact, _iPhoneContact.GetGroupByName(GetName()))

        Dim contacts As New List(Of Welmero.Device.Contact)
        contacts.Add(contact)

        If contact.ChangeType = Welmero.Device.ChangeType.Unknow Then
            Return _iPhoneContact.Changes(contacts, groups, AddressOf iPhoneContact_SyncConflictEvent)
        Else
            Return _iPhoneContact.Changes(contacts, groups)
        End If
    End Function

    ''' <summary>
    ''' The node tagged with an identifier list shows the total contact count. Each group node shows
    ''' its raw member count, which also counts names that match no contact.
    ''' </summary>
    Private Sub UpdateTvwDeviceNodeNumber()
        For Each node As tbTreeNode In tvwDevice.Nodes
            If TypeOf node.Tag Is List(Of String) Then
                node.NodeNumber = IIf(_iPhoneContact.Contacts.Count > 0, _iPhoneContact.Contacts.Count, 0)
            ElseIf TypeOf node.Tag Is Welmero.Device.ContactGroup Then
                Dim cg As Welmero.Device.ContactGroup = CType(node.Tag, Welmero.Device.ContactGroup)
                node.NodeNumber = IIf(cg.Members.Count > 0, cg.Members.Count, 0)
            End If
        Next
    End Sub

    Private Sub SelectionTreeNode()
        chkSelectAll.Checked = False
        chkSelectAll.Text = tvwDevice.SelectedNode.Text
        dgvContacts.SuspendLayout()

        dgvContacts.Rows.Clear()
        ' Sort state resets on every node change, so a sort chosen in one view does not carry over
        ' to the next.
        _deviceContactSortColumn = 0
        _contactSortColumn = -1
        _deviceContactSortKey = String.Empty
        _disableGroupChangedEvent = True

        Dim nodeName As String = tvwDevice.SelectedNode.Name
        If nodeName = "ContactNode" Then
            For Each contact As Welmero.Device.Contact In _iPhoneContact.Contacts
                AddContact(contact)
            Next
            tvwDevice.SelectedNode.NodeNumber = IIf(_iPhoneContact.Contacts.Count > 0, _iPhoneContact.Contacts.Count, 0)
            cboGroup.Enabled = True

        ElseIf nodeName = "ContactListNode" Then
            If tvwDevice.SelectedNode.Tag IsNot Nothing AndAlso TypeOf tvwDevice.SelectedNode.Tag Is List(Of String) Then
                Dim identifiers As List(Of String) = CType(tvwDevice.SelectedNode.Tag, List(Of String))
                For Each contact As Welmero.Device.Contact In _iPhoneContact.Contacts
                    ' Membership is tested on the value UID maps the identifier to, not on the raw
                    ' Identifier.
                    If identifiers.Contains(UID.GetValueByName(contact.Identifier)) Then
                        AddContact(contact)
                    End If
                Next
            End If
            cboGroup.Enabled = True

        Else
            Dim selectedGroup As Welmero.Device.ContactGroup = CType(tvwDevice.SelectedNode.Tag, Welmero.Device.ContactGroup)
            Dim members As New List(Of Welmero.Device.Contact)
            For Each memberName As String In selectedGroup.Members
                ' Names that match no contact are skipped, but the node count below still uses
                ' every member. For example, 4 names with 3 matches show 3 rows and the number 4.
                Dim mContact As Welmero.Device.Contact = _iPhoneContact.GetContact(memberName)
                If mContact IsNot Nothing Then members.Add(mContact)
            Next
            members.Sort(New Welmero.Device.ContactComparer(Welmero.Device.SortMode.Ascending))

            For Each contact In members
                AddContact(contact)
            Next
            tvwDevice.SelectedNode.NodeNumber = IIf(selectedGroup.Members.Count > 0, selectedGroup.Members.Count, 0)
            ' Group assignment is turned off while a group view is shown.
            cboGroup.Enabled = False
        End If

        dgvContacts.ResumeLayout()
        _disableGroupChangedEvent = False
        ' Called directly once suppression is lifted, so the details follow the new current row.
        dgvContacts_SelectionChanged(dgvContacts, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Prompts only when there is a contact being edited and it differs from its group state. On
    ''' Yes, the selection handler runs with _isDeviceContact briefly False, and the flag is then
    ''' set to True whatever it was before.
    ''' </summary>
    Private Sub CheckContactChanged()
        Dim cgroup As Welmero.Device.ContactGroup = GetSelectedGroup(False)
        Dim contact As Welmero.Device.Contact = GetEditingContact()
        If contact Is Nothing Then Return
        If Not IsContactChanged(contact, cgroup) Then Return

        Dim message As String = Language.GetString("tl_save_contact_prompt")
        If tbMessageBox.Show(Me, message, Language.GetString("tbmessagebox_default_title"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Return

        _isDeviceContact = False
        dgvContacts_SelectionChanged(dgvContacts, EventArgs.Empty)
        _isDeviceContact = True
    End Sub

End Class
End Namespace
