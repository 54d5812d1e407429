' Binds one contact to the edit form and sends edits back through m_Contact. Set_Contact fills the
' text fields and photo, picks the group in cboGroup, then rebuilds the optional detail sections
' in pnl_Container and hides the MenuEvent entry tied to each section it adds. NewContact adds a
' given or blank contact to the grid, selects it and scrolls to it. SaveContact passes one contact
' and its groups to m_Contact.Changes, then calls BindContact, which removes grid rows for
' contacts marked Deleted and first moves to the UI thread when needed.
Imports quameVik
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Source of the group list used to pick cboGroup's selection, the target of Changes when
    ''' saving, and the object handed to every ContactBase section through Initial.
    ''' </summary>
    Private m_Contact As iPhoneContact

    ''' <summary>
    ''' Context menu whose items are all shown at the start of Set_Contact and then hidden one by
    ''' one for each detail section the contact already has.
    ''' </summary>
    Private MenuEvent As ContextMenuStrip

    ''' <summary>
    ''' A Nothing argument is replaced by a new Contact, so the form is cleared rather than left
    ''' showing the previous contact.
    ''' </summary>
    Private Sub Set_Contact(ByVal e As Contact)
        Dim iMenu As ToolStripMenuItem
        Dim Cont As ContactBase
        Dim itemKind As ItemType
        ' _loading is True only while the text fields and the group box are filled, and it is
        ' reset before the sections are rebuilt.
        Me._loading = True
        If e Is Nothing Then
            e = New Contact()
        End If
        Me.btnCancel.Enabled = False
        Me.btnSave.Enabled = False
        Me.txtLastName.Text = e.LastName
        Me.txtFirstName.Text = e.FirstName
        Me.txtJob.Text = e.JobTitle
        Me.txtDepartment.Text = e.Department
        Me.txtCompany.Text = e.CompanyName
        Me.txtNickName.Text = e.NickName
        Me.SetPhoto(e.Photo)
        ' A tree node with a Tag selects the combo item whose text equals the node text. Otherwise
        ' the first group whose Members contains the contact's Identifier is used. Matching starts
        ' at index 1, so index 0 is only reached as the fallback when no group matches.
        If Me.tvwDevice.SelectedNode.Tag IsNot Nothing Then
            For index As Integer = 1 To Me.cboGroup.Items.Count - 1
                If Me.cboGroup.Items(index) = Me.tvwDevice.SelectedNode.Text Then
                    Me.cboGroup.SelectedIndex = index
                    Exit For
                End If
            Next
        Else
            Dim selectIndex As Integer = 0
            For Each group As ContactGroup In Me.m_Contact.Groups
                If group.Members.Contains(e.Identifier) Then
                    For index As Integer = 1 To Me.cboGroup.Items.Count - 1
                        If Me.cboGroup.Items(index) = group.Name Then
                            selectIndex = index
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
            Me.cboGroup.SelectedIndex = selectIndex
        End If
        Me._loading = False

        ' Every menu item is made visible again first, so items hidden for the previous contact
        ' come back before this contact's sections hide their own.
        For Each iMenu In Me.MenuEvent.Items
            iMenu.Visible = True
        Next
        ' Only sections of these five item types are rebuilt. They are collected first and removed
        ' afterwards so the panel's Controls collection is not changed while it is being
        ' enumerated. Each one is also disposed.
        Dim v_ControlList As New List(Of Control)
        For Each contord As Control In Me.pnl_Container.Controls
            If TypeOf contord Is ContactBase Then
                Cont = DirectCast(contord, ContactBase)
                itemKind = CType(Cont.Tag, ItemType)
                Select Case itemKind
                    Case ItemType.即时通讯, ItemType.网址, ItemType.生日, ItemType.日期, ItemType.关联人
                        v_ControlList.Add(contord)
                End Select
            End If
        Next
        Me.pnl_Container.SuspendLayout()
        For Each contord As Control In v_ControlList
            Me.pnl_Container.Controls.Remove(contord)
            contord.Dispose()
        Next
        'Birthday
        If Not e.Birthday = Nothing Then
            Me.pnl_Container.Controls.Add(Me.CreateItem(ItemType.生日, Nothing))
            For Each iMenu In Me.MenuEvent.Items
                If iMenu.Name = "rp" Then
                    iMenu.Visible = False
                    Exit For
                End If
            Next
        End If
        If e.URLs.Count > 0 Then
            Me.pnl_Container.Controls.Add(Me.CreateItem(ItemType.网址, Nothing))
            For Each iMenu In Me.MenuEvent.Items
                If iMenu.Name = "AddMemo" Then
                    iMenu.Visible = False
                    Exit For
                End If
            Next
        End If
        If e.IMs.Count > 0 Then
            Me.pnl_Container.Controls.Add(Me.CreateItem(ItemType.即时通讯, Nothing))
            For Each iMenu In Me.MenuEvent.Items
                If iMenu.Name = "rpSms" Then
                    iMenu.Visible = False
                    Exit For
                End If
            Next
        End If
        If e.Dates.Count > 0 Then
            Me.pnl_Container.Controls.Add(Me.CreateItem(ItemType.日期, Nothing))
            For Each iMenu In Me.MenuEvent.Items
                If iMenu.Name = "mpMemo" Then
                    iMenu.Visible = False
                    Exit For
                End If
            Next
        End If
        If e.Relateds.Count > 0 Then
            Me.pnl_Container.Controls.Add(Me.CreateItem(ItemType.关联人, Nothing))
            For Each iMenu In Me.MenuEvent.Items
                If iMenu.Name = "rpRelated" Then
                    iMenu.Visible = False
                    Exit For
                End If
            Next
        End If
        ' Every ContactBase in the panel gets Initial and then CurrentContact, including sections
        ' of other types that were kept rather than rebuilt.
        For Each contord As Control In Me.pnl_Container.Controls
            If TypeOf contord Is ContactBase Then
                Cont = DirectCast(contord, ContactBase)
                Cont.Initial(Me.m_Contact)
                Cont.CurrentContact = e
            End If
        Next
        Me.pnl_Container.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Passing Nothing creates an empty Contact. ChangeType is forced to NoChange, so a later
    ''' SaveContact uses the conflict-callback path for it.
    ''' </summary>
    Private Sub NewContact(Optional ByVal e As Contact = Nothing)
        Dim i As Integer
        Dim rowIndex As Integer
        Me.SetEditMode(True)
        If e Is Nothing Then
            e = New Contact
        End If
        e.ChangeType = ChangeType.NoChange
        i = Me.AddContact(e)
        Try
            Me.dgvContacts.SelectRow(i)
            ' The grid is scrolled so the new row sits second from the top. For example, row 5
            ' makes row 4 the first displayed row, and row 0 clamps to 0. Any exception from
            ' selecting or scrolling is ignored, so focus still moves to the last name box.
            rowIndex = i - 1
            If rowIndex < 0 Then
                rowIndex = 0
            End If
            Me.dgvContacts.FirstDisplayedScrollingRowIndex = rowIndex
        Catch ex As Exception

        End Try
        Me.txtLastName.Focus()
    End Sub

    Private Function SaveContact(ByVal Handls As Boolean, ByVal e As Contact) As Boolean
        Dim SetResult As Boolean
        Dim ContGroup As ContactGroup
        Dim lst As List(Of Contact)
        Dim Groups As List(Of ContactGroup)
        Dim row As DataGridViewRow
        SetResult = False
        ' With no contact given, the selected grid contact is saved. If no row is current, False
        ' is returned before anything is sent.
        If e Is Nothing Then
            row = Me.dgvContacts.CurrentRow
            If row Is Nothing Then Return False
            e = Me.GetSelectedContact()
        End If
        ContGroup = Me.GetSelectedGroup(Handls)
        Groups = Me.GetContactGroups(e, ContGroup)
        lst = New List(Of Contact)
        lst.Add(e)
        ' A contact that already carries a change is saved without the conflict callback.
        If e.ChangeType <> ChangeType.NoChange Then
            ' The returned value is whatever Changes reports. BindContact runs in both cases, so
            ' deleted contacts leave the grid even when the result is False.
            SetResult = Me.m_Contact.Changes(lst, Groups)
        Else
            SetResult = Me.m_Contact.Changes(lst, Groups, AddressOf Me.OnSyncConflict)
        End If
        Me.BindContact(lst)
        Return SetResult
    End Function

    Private Sub BindContact(ByVal lst As List(Of Contact))
        Dim ContactRowList As List(Of tbDataGridViewRow)
        Dim sItem As tbDataGridViewRow, iContact As Contact
        ' When called off the UI thread, the method re-invokes itself on the form's thread through
        ' dDeleteContact and does nothing else on the calling thread.
        If Me.InvokeRequired Then
            Dim m As New dDeleteContact(AddressOf BindContact)
            Me.Invoke(m, New Object() {lst})
        ElseIf Not lst Is Nothing Then
            ContactRowList = New List(Of tbDataGridViewRow)
            For Each iContact In lst
                ' Only contacts whose ChangeType is Deleted affect the grid. Every row whose Tag
                ' is a Contact with the same Identifier is collected, duplicates included, then
                ' removed after the scan so Rows is not changed during enumeration.
                If iContact.ChangeType = ChangeType.Deleted Then
                    For Each sItem In dgvContacts.Rows
                        If Not sItem.Tag Is Nothing AndAlso TypeOf sItem.Tag Is Contact AndAlso iContact.Identifier = DirectCast(sItem.Tag, Contact).Identifier Then
                            ContactRowList.Add(sItem)
                        End If
                    Next
                End If
            Next
            For Each sItem In ContactRowList
                dgvContacts.Rows.Remove(sItem)
            Next
            ContactRowList.Clear()
            ContactRowList = Nothing
        End If
    End Sub

End Class
End Namespace
