Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmContact

    ''' <summary>SaveContact called from another thread (frmContact.SaveContact).</summary>
    Private Delegate Function SimpleCallback(ByVal contact As Contact, ByVal group As ContactGroup) As List(Of ContactGroup)

    ''' <summary>IsContactChanged called from another thread (frmContact.SaveContact).</summary>
    Private Delegate Function SaveComplexCallback(ByVal contact As Contact, ByVal group As ContactGroup) As Boolean

    ''' <summary>A change waits to be saved: the save and reset buttons become usable.</summary>
    Private Sub UpdateSaveState()
        btnSave.Enabled = True
        btnReset.Enabled = True
    End Sub

    ''' <summary>The field box of a kind for a contact (frmContact.ContactLayout names CreateContactItem so).</summary>
    Private Function NewControl(ByVal kind As ItemType, ByVal curContact As Contact) As ContactBase
        Return CreateContactItem(kind, curContact)
    End Function

    ''' <summary>The index of the grid row that shows the contact; -1 when none does.</summary>
    Private Function GetContactRowIndex(ByVal c As Contact) As Integer
        For Each row As DataGridViewRow In dgvContacts.Rows
            If row.Tag Is c Then Return row.Index
        Next
        Return -1
    End Function

    ''' <summary>A field box builds its label menu: the fixed labels get their texts, custom labels keep theirs.</summary>
    Private Sub ContactItem_InitMenuStrip(ByVal sender As Object, ByVal e As EventArgs)
        Dim menu As ToolStrip = TryCast(sender, ToolStrip)
        If menu Is Nothing Then Return
        For Each item As ToolStripItem In menu.Items
            If Not TypeOf item Is ToolStripMenuItem OrElse item.Tag Is Nothing Then Continue For
            If mvarContactDB IsNot Nothing AndAlso mvarContactDB.CustomLabels.Contains(item.Text) Then Continue For
            Dim strLabel As String = GetLabelText(CType(CInt(item.Tag), LabelType))
            If strLabel.Length > 0 Then item.Text = strLabel
        Next
    End Sub

    ''' <summary>
    ''' A field box asks for a label's text (Load), names a new custom label (New: every box then
    ''' offers it) or changes a row's label (Mod, Del).
    ''' </summary>
    Private Sub ContactItem_LabelChanged(ByVal sender As Object, ByVal e As LabelEventArgs)
        Select Case e.Operate
            Case LabelOperate.Load
                Dim strLabel As String = GetLabelText(e.Type)
                If strLabel.Length > 0 Then e.Label = strLabel
            Case LabelOperate.[New]
                If mvarContactDB IsNot Nothing AndAlso Not mvarContactDB.CustomLabels.Contains(e.Label) Then
                    mvarContactDB.CustomLabels.Add(e.Label)
                    For Each ctl As Control In pnl_Container.Controls
                        If TypeOf ctl Is ContactBase Then CType(ctl, ContactBase).ReloadMenu()
                    Next
                End If
                UpdateSaveState()
            Case Else
                UpdateSaveState()
        End Select
    End Sub

    ''' <summary>A value in a field box changed.</summary>
    Private Sub ContactItem_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateSaveState()
    End Sub

    ''' <summary>A field box removed its whole field (its last row was deleted).</summary>
    Private Sub ContactItem_FieldChanged(ByVal sender As Object, ByVal e As FieldEventArgs)
        UpdateSaveState()
    End Sub

    ''' <summary>OnShowProgress called from the progress timer's thread (frmContact.ContactGrid).</summary>
    Private Delegate Sub DeleOnShowProgress()

    ''' <summary>The contacts of the selected grid rows.</summary>
    Private Function GetCurrentSelectContactList() As List(Of Contact)
        Dim lst As New List(Of Contact)
        For Each row As DataGridViewRow In dgvContacts.SelectedRows
            If TypeOf row.Tag Is Contact Then lst.Add(CType(row.Tag, Contact))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Shows a contact in the editor: its names, job, department, company, photo and a field box
    ''' for each kind of detail it has. Nothing, none or several contacts leave the editor empty.
    ''' </summary>
    Private Sub DisplayContact(ByVal contacts As List(Of Contact))
        Dim c As Contact = Nothing
        If contacts IsNot Nothing AndAlso contacts.Count = 1 Then c = contacts(0)

        Dim boxes As New List(Of Control)
        For Each ctl As Control In pnl_Container.Controls
            If TypeOf ctl Is ContactBase Then boxes.Add(ctl)
        Next
        pnl_Container.SuspendLayout()
        For Each ctl As Control In boxes
            pnl_Container.Controls.Remove(ctl)
        Next

        If c Is Nothing Then
            txtLastName.Text = String.Empty
            txtFirstName.Text = String.Empty
            txtJob.Text = String.Empty
            txtDepartment.Text = String.Empty
            txtCompany.Text = String.Empty
            picImage.Image = Nothing
            picImage.Tag = Nothing
        Else
            txtLastName.Text = c.LastName
            txtFirstName.Text = c.FirstName
            txtJob.Text = c.JobTitle
            txtDepartment.Text = c.Department
            txtCompany.Text = c.CompanyName
            ' SaveContact tells a changed photo by the picture's Tag.
            picImage.Image = c.Photo
            picImage.Tag = c.Photo
            If c.PhoneNumbers.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Phone, c))
            If c.Emails.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Email, c))
            If c.Addresses.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Address, c))
            If c.URLs.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.URL, c))
            If c.IMs.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.IM, c))
            If c.Birthday <> DateTime.MinValue Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Birthday, c))
            If c.Dates.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Dates, c))
            If c.Relateds.Count > 0 Then pnl_Container.Controls.Add(CreateContactItem(ItemType.RelatedName, c))
            If Not String.IsNullOrEmpty(c.Notes) Then pnl_Container.Controls.Add(CreateContactItem(ItemType.Note, c))
        End If
        pnl_Container.ResumeLayout()
    End Sub

    ''' <summary>
    ''' True shows the contact in the editor; False writes the editor's values back into the
    ''' contact, when they differ from it.
    ''' </summary>
    Private Sub BindDataToControl(ByVal toControl As Boolean, ByVal c As Contact)
        If toControl Then
            DisplayContact(New List(Of Contact)(New Contact() {c}))
        ElseIf IsContactChanged(c, Nothing) Then
            SaveContact(c, Nothing)
        End If
    End Sub

    ''' <summary>The saves frmContact.SaveGroupsAndPhoto runs through RunSave.</summary>
    Private Enum OperationType
        None
        SaveContact
        DeleteGroup
        DeleteContact
    End Enum

    ''' <summary>The group of the node selected in the tree; Nothing for the all-contacts and other nodes.</summary>
    Private Function GetCurrentGroup(ByVal isAddNew As Boolean) As Object
        If tvwDevice.SelectedNode IsNot Nothing AndAlso TypeOf tvwDevice.SelectedNode.Tag Is ContactGroup Then
            Return tvwDevice.SelectedNode.Tag
        End If
        Return Nothing
    End Function

    ''' <summary>The contact of the grid's current row.</summary>
    Private Function GetCurrentContact() As Contact
        Return CurrentContact()
    End Function

    ''' <summary>
    ''' Sends what m_operation names to the phone's contact list: SaveContact ({isAddNew, contact})
    ''' writes the editor into the contact and sends it with the groups it changed; DeleteGroup
    ''' ({group}) sends the deleted group and takes its node (m_groupNode) out of the tree;
    ''' DeleteContact ({group}) sends the group the selected contacts were taken out of.
    ''' </summary>
    Private Sub RunSave(ByVal args As Object())
        Select Case m_operation
            Case OperationType.SaveContact
                Dim contact As Contact = CType(args(1), Contact)
                Dim groups As List(Of ContactGroup) = SaveContact(contact, CType(GetCurrentGroup(CBool(args(0))), ContactGroup))
                mvarContactDB.Changes(New List(Of Contact)(New Contact() {contact}), groups)
            Case OperationType.DeleteGroup
                mvarContactDB.Changes(CType(args(0), ContactGroup))
                If m_groupNode IsNot Nothing Then tvwDevice.Nodes.Remove(m_groupNode)
            Case OperationType.DeleteContact
                ' The group the contacts were taken out of.
                mvarContactDB.Changes(CType(args(0), ContactGroup))
        End Select
        m_operation = OperationType.None
        RefreshForm()
    End Sub

    ''' <summary>Sends a group change to the phone (m_operation says which).</summary>
    Private Sub SaveGroup(ByVal group As ContactGroup)
        RunSave(New Object() {group})
    End Sub

    ''' <summary>The editor's boxes take no input (True) or take it again (False).</summary>
    Private Sub SetReadOnly(ByVal value As Boolean)
        txtFirstName.ReadOnly = value
        txtLastName.ReadOnly = value
        txtCompany.ReadOnly = value
        txtDepartment.ReadOnly = value
        txtJob.ReadOnly = value
        cboGroup.Enabled = Not value
        pnl_Container.Enabled = Not value
    End Sub

    ''' <summary>Adds a tree node for a group (renamable, with its count) and returns it.</summary>
    Private Function AddGroupNode(ByVal group As ContactGroup) As tbTreeNode
        Dim node As tbTreeNode = tvwDevice.Nodes.Add(group.Key, group.Name)
        node.ShowDischarge = True
        node.ShowCount = True
        node.RenameEnable = True
        node.Tag = group
        node.NodeNumber = group.Members.Count
        Return node
    End Function

    ''' <summary>Shows one contact in the editor; Nothing empties it.</summary>
    Private Sub ShowContact(ByVal c As Contact)
        If c Is Nothing Then
            DisplayContact(Nothing)
        Else
            DisplayContact(New List(Of Contact)(New Contact() {c}))
        End If
    End Sub

    ''' <summary>Brings the group counts of the tree and the delete button up to date.</summary>
    Private Sub RefreshForm()
        For Each node As tbTreeNode In tvwDevice.Nodes
            If TypeOf node.Tag Is ContactGroup Then node.NodeNumber = CType(node.Tag, ContactGroup).Members.Count
        Next
        btnDelete.Enabled = dgvContacts.SelectedRows.Count > 0
    End Sub

    ''' <summary>The contact shown was changed (a new photo).</summary>
    Private Sub MarkChanged()
        UpdateSaveState()
    End Sub

    ''' <summary>The image editor shown over the screen closed: the screen takes input again.</summary>
    Private Sub ImageEditForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        pnlSimple.Enabled = False
        pnlSimple.SendToBack()
        tlpMain.Enabled = True
    End Sub

End Class
End Namespace
