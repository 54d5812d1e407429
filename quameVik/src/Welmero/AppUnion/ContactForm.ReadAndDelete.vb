' Handles the contact grid and group tree of a contact form: it loads contacts for the selected
' tree node, saves or deletes contacts and groups, and keeps the member-count badges current.
' Changes are collected as lists of contacts or groups, each carrying a ChangeType, and handed to
' the contact list or to save routines defined elsewhere in the class. SaveMode in _editMode tells
' those routines which operation is running. ReadContacts resets the editing fields, and
' SaveAndReadContacts uses the row index they track. Several paths re-run the grid's
' SelectionChanged handler directly so that the detail view follows.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Components.tbBaseGuiForm

    Private _contactList As iPhoneContact
    Private _editingName As String
    ''' <summary>
    ''' Set to -1 by ReadContacts after the grid is cleared, so no row is being edited.
    ''' </summary>
    Private _editingRowIndex As Integer
    Private _editingColumnIndex As Integer
    Private _editingNode As tbTreeNode
    Private _editMode As SaveMode
    ''' <summary>
    ''' True while ReadContacts refills the grid.
    ''' </summary>
    Private _pauseEdit As Boolean
    Private _instantSyncEvent As Boolean
    Private _isSaving As Boolean

    ''' <summary>
    ''' Passing Nothing saves the grid's current value, or returns False if there is no current row.
    ''' The group named by GetGroupName gets its member changes from AppendMembers, and both delta
    ''' lists go to the contact list in a single Changes call.
    ''' </summary>
    Private Function SaveContact(ByVal e As Contact) As Boolean
        Dim delta As New List(Of Contact)
        Dim groupDelta As List(Of ContactGroup)

        If e Is Nothing Then
            If dgvContacts.CurrentRow Is Nothing Then Return False

            e = GetCurrentValue()
        End If

        Dim group As ContactGroup = _contactList.GetGroup(GetGroupName())
        groupDelta = AppendMembers(e, group)

        delta.Add(e)

        ' Only a contact marked ChangeType.None is submitted with DealConflict as its sync
        ' conflict handler.
        If e.ChangeType = ChangeType.None Then
            Return _contactList.Changes(delta, groupDelta, New SyncConflictEventHandler(AddressOf DealConflict))
        Else
            Return _contactList.Changes(delta, groupDelta)
        End If
    End Function
    Private Sub DeleteContacts()
        Dim delta As List(Of Contact)
        Dim c As Contact

        ' Nothing happens without a selection. Cancel is the default button, so pressing Enter on
        ' the warning does not delete.
        If dgvContacts.SelectedRows.Count <= 0 Then Exit Sub

        If MessageBox.Show(Language.GetString("WarningContactsDeleted"), Language.GetString("Warning"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) <> DialogResult.OK Then Exit Sub

        delta = New List(Of Contact)

        ' Each selected row's Tag holds its Contact. It is marked Deleted in place before the list
        ' goes to the DeleteContacts(List) overload.
        For Each dgr As Components.tbDataGridViewRow In dgvContacts.SelectedRows
            c = dgr.Tag
            c.ChangeType = ChangeType.Deleted
            delta.Add(c)
        Next

        _editMode = SaveMode.DeleteContacts
        DeleteContacts(delta)
    End Sub
    Private Sub ReadContacts()
        Dim nodeName As String
        Dim group As ContactGroup
        Dim members As List(Of Contact)
        Dim c As Contact

        lblGroupInfo.Text = tvwDevice.SelectedNode.Text
        dgvContacts.SuspendLayout()
        ' The grid is emptied and the editing position cleared before any row is added, so no
        ' earlier row index or name carries over to the new list.
        dgvContacts.Rows.Clear()
        _editingColumnIndex = 0
        _editingRowIndex = -1
        _editingName = String.Empty
        _pauseEdit = True

        nodeName = tvwDevice.SelectedNode.Name
        ' The "AllContacts" node lists every contact in the order the contact list holds them. Any
        ' other node must carry a ContactGroup in its Tag.
        If nodeName = "AllContacts" Then
            For Each c In _contactList.Contacts
                AddContact(c)
            Next

            ' An empty string in place of zero leaves the badge blank.
            tvwDevice.SelectedNode.NodeCountNumber = IIf(_contactList.Contacts.Count > 0, _contactList.Contacts.Count, "")

            cboGroup.Enabled = True
        Else
            group = tvwDevice.SelectedNode.Tag
            members = New List(Of Contact)

            ' Member entries that GetContact cannot resolve are skipped. The badge further down
            ' still counts them, because it uses group.Members.Count.
            For Each dgr As String In group.Members
                c = _contactList.GetContact(dgr)

                If c Is Nothing Then Continue For
                members.Add(c)

            Next

            ' Group members are sorted by name before display. The all-contacts view is not sorted
            ' here.
            members.Sort(New ContactComparer(SortMode.ByName))

            For Each m In members
                AddContact(m)
            Next

            tvwDevice.SelectedNode.NodeCountNumber = IIf(group.Members.Count > 0, group.Members.Count, "")

            cboGroup.Enabled = False
        End If

        dgvContacts.ResumeLayout()
        _pauseEdit = False

        ' Unless a save is running, the selection the grid picked up while refilling is cleared.
        ' The handler is then run once by hand so the rest of the form matches the new rows.
        If Not _isSaving AndAlso dgvContacts.SelectedRows.Count > 0 Then
            dgvContacts.SelectedRows(0).Selected = False
        End If

        dgvContacts_SelectionChanged(dgvContacts, EventArgs.Empty)
    End Sub
    Private Sub InitializeGroupTree()
        Dim gTreeNode As tbTreeNode
        Dim g As ContactGroup

        ' Only top-level nodes are visited. A node with no Tag shows the total contact count, and
        ' a group node shows its member count.
        For Each gTreeNode In tvwDevice.Nodes
            If gTreeNode.Tag IsNot Nothing Then
                g = gTreeNode.Tag
                gTreeNode.NodeCountNumber = IIf(g.Members.Count > 0, g.Members.Count, "")
            Else
                gTreeNode.NodeCountNumber = IIf(_contactList.Contacts.Count > 0, _contactList.Contacts.Count, "")
            End If
        Next

    End Sub
    Private Sub PromptSaveContact()
        Dim group As ContactGroup
        Dim c As Contact
        Dim message As String

        group = GetCurrentGroup(False)
        c = GetCurrentValue()

        ' The prompt is shown only when there is a current contact and ContactChanged reports a
        ' change for it.
        If c Is Nothing Then Exit Sub
        If Not ContactChanged(c, group) Then Exit Sub

        message = Language.GetString("SFSaveContactChanged")
        If MessageBox.Show(message, Language.GetString("Prompt"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' _instantSyncEvent is False only while the SelectionChanged handler runs for a Yes
            ' answer, and it is set back to True afterwards.
            _instantSyncEvent = False
            dgvContacts_SelectionChanged(dgvContacts, EventArgs.Empty)
            _instantSyncEvent = True
        End If
    End Sub
    Private Sub SaveAndReadContacts(Optional ByVal [readOnly] As Boolean = False, Optional ByVal c As Contact = Nothing)
        Dim group As ContactGroup
        Dim current As Contact
        Dim alert As String
        Dim currentName As String
        Dim ex As Exception

        ' A disabled save button means there is nothing to save, so the method exits at once.
        If Not btnSave.Enabled Then Exit Sub

        group = GetCurrentGroup([readOnly])
        current = c

        If current Is Nothing Then current = GetCurrentValue()
        If current Is Nothing Then Exit Sub

        If ContactChanged(current, group) Then
            ' For example, a last name of "Lee" and an empty first name gives the localized prefix
            ' followed by "Lee", with trailing spaces trimmed.
            currentName = (Language.GetString("SFSelectedContact") & current.LastName & current.FirstName).TrimEnd()
            alert = Language.GetString("SFDelContact") & currentName

            If MessageBox.Show(alert, Language.GetString("Prompt"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                _editMode = SaveMode.Delete
                SaveChanges([readOnly], current)

                ' This blocks the UI thread, checking every half second until bgwList finishes, so
                ' callers such as AddNode continue only after the save is done.
                Do
                    CoreFoundation.Utility.WaitSeconds(0.5)
                Loop While bgwList.IsBusy
            ElseIf current.ChangeType = ChangeType.None Then
                Try
                    ' On No, an unchanged contact marked None has its row at _editingRowIndex
                    ' passed to AddRemoveRow, but only when the index is below RowCount. Any
                    ' exception from the removal is ignored.
                    If dgvContacts.RowCount > _editingRowIndex Then
                        dgvContacts.AddRemoveRow(dgvContacts.Rows.Item(_editingRowIndex))
                    End If
                Catch ex
                End Try
            End If
        ElseIf current.ChangeType = ChangeType.None Then
            Try
                If dgvContacts.RowCount > _editingRowIndex Then
                    dgvContacts.AddRemoveRow(dgvContacts.Rows.Item(_editingRowIndex))
                End If
            Catch ex
            End Try
        End If

    End Sub
    Private Sub AddNode()
        Dim group As ContactGroup
        Dim node As tbTreeNode

        ' Pending edits to the current contact are offered for saving before the new group node
        ' takes the selection.
        SetEditState(False)
        SaveAndReadContacts(False, Nothing)

        group = New ContactGroup()
        ' Marked New so that DeleteGroup can drop it before it is ever saved.
        group.ChangeType = ChangeType.[New]
        group.Name = Language.GetString("NewGroup")

        node = CreateGroupNode(group)
        tvwDevice.SelectedNode = node
        ' The node is selected and opened for renaming right away, showing the localized default
        ' name.
        node.StartEdit()
    End Sub
    Private Sub StartRename()
        tvwDevice.SelectedNode.StartEdit()
    End Sub
    Private Sub DeleteGroup(ByVal node As tbTreeNode)
        Dim g As ContactGroup
        If MessageBox.Show(Language.GetString("WarningGroupDeleted"), Language.GetString("Warning"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
            ' The node is recorded in _editingNode before the confirmation checks, for use by the
            ' group-save path.
            _editingNode = node
            g = node.Tag

            ' After confirmation, a new group not yet on the phone only has its node removed.
            If g.ChangeType = ChangeType.[New] Then
                node.Remove()
                Exit Sub
            End If

            ' An existing group is marked Deleted and passed to SaveGroup with the DeleteGroup
            ' mode set. The tree node is not removed here.
            g.ChangeType = ChangeType.Deleted

            _editMode = SaveMode.DeleteGroup
            SaveGroup(g)
        End If
    End Sub
End Class
End Namespace
