' Shows contacts as grid rows (display name plus one phone number) and writes the form's edits
' back into a Contact, keeping group membership in step with the group combo box. SaveContact and
' IsContactChanged run the same comparisons in the same order: the first applies every difference,
' the second only reports whether one exists, so a change to one needs the matching change in the
' other. Both re-enter themselves on the UI thread through Invoke before touching controls. The
' shared phoneContacts supplies groups by name, and editedRowIndex picks the row to refresh when
' the grid's current row no longer holds the saved contact.
Imports quameVik
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.Utility
Imports Welmero.Settings
Imports Welmero.Workflows

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Source of every ContactGroup looked up by name in this code.
    ''' </summary>
    Dim phoneContacts As iPhoneContact
    ''' <summary>
    ''' Group name used by GetSelectedGroup when it is called with useDefault set to True.
    ''' </summary>
    Dim defaultGroupName As String
    ''' <summary>
    ''' Fallback row index that SaveContact refreshes when the current row's Tag is a different
    ''' contact.
    ''' </summary>
    Dim editedRowIndex As Integer

    ''' <summary>
    ''' Maps a LabelType to a localized string whose key is "LabelType." plus the member name; a
    ''' value with no Case here yields an empty string.
    ''' </summary>
    Private Function GetLabelTypeName(ByVal labelKind As LabelType) As String
        Dim labelName As String
        labelName = ""
        Select Case labelKind
            Case LabelType.Address
                labelName = Language.GetString("LabelType.Address")
            Case LabelType.Company
                labelName = Language.GetString("LabelType.Company")
            Case LabelType.Department
                labelName = Language.GetString("LabelType.Department")
            Case LabelType.Phone
                labelName = Language.GetString("LabelType.Phone")
            Case LabelType.Email
                labelName = Language.GetString("LabelType.Email")
            Case LabelType.Url
                labelName = Language.GetString("LabelType.Url")
            Case LabelType.JobTitle
                labelName = Language.GetString("LabelType.JobTitle")
            Case LabelType.Group
                labelName = Language.GetString("LabelType.Group")
            Case LabelType.Mobile
                labelName = Language.GetString("LabelType.Mobile")
            Case LabelType.PostCode
                labelName = Language.GetString("LabelType.PostCode")
            Case LabelType.Home
                labelName = Language.GetString("LabelType.Home")
            Case LabelType.Work
                labelName = Language.GetString("LabelType.Work")
            Case LabelType.Main
                labelName = Language.GetString("LabelType.Main")
            Case LabelType.Pager
                labelName = Language.GetString("LabelType.Pager")
            Case LabelType.Home2
                labelName = Language.GetString("LabelType.Home2")
            Case LabelType.Work2
                labelName = Language.GetString("LabelType.Work2")
            Case LabelType.HomeFax
                labelName = Language.GetString("LabelType.HomeFax")
            Case LabelType.WorkFax
                labelName = Language.GetString("LabelType.WorkFax")
            Case LabelType.OtherFax
                labelName = Language.GetString("LabelType.OtherFax")
            Case LabelType.iPhone
                labelName = Language.GetString("LabelType.iPhone")
            Case LabelType.HomepageUrl
                labelName = Language.GetString("LabelType.HomepageUrl")
            Case LabelType.BirthdayDate
                labelName = Language.GetString("LabelType.BirthdayDate")
            Case LabelType.BlogUrl
                labelName = Language.GetString("LabelType.BlogUrl")
            Case LabelType.RelatedName
                labelName = Language.GetString("LabelType.RelatedName")
            Case LabelType.Anniversary
                labelName = Language.GetString("LabelType.Anniversary")
        End Select
        Return labelName
    End Function

    ''' <summary>
    ''' Appends one row tagged with the contact and returns its index. The display name is LastName,
    ''' a space, then FirstName, and the phone is the first number after sorting.
    ''' </summary>
    Private Function AddContactRow(ByVal contact As Contact) As Integer
        Dim row As tbDataGridViewRow
        Dim name As String
        Dim phone As String

        row = New tbDataGridViewRow
        ' The key character bar becomes visible as soon as any row is added.
        If Not keyCharBar.Visible Then
            keyCharBar.Visible = True
        End If
        name = contact.LastName & " " & contact.FirstName
        phone = ""
        If contact.LastName.Length = 0 AndAlso contact.FirstName.Length = 0 Then
            name = Language.GetString("NoName")
        End If
        ' Only leading space is trimmed: LastName "" and FirstName "Ann" give " Ann", then "Ann".
        ' LastName "Lee" and FirstName "" keep a trailing space, giving "Lee ".
        name = name.TrimStart
        If contact.PhoneNumbers.Count > 0 Then
            ' Sorts the contact's own PhoneNumbers list in place, so its order stays changed after
            ' this call. The number that sorts first becomes the grid phone.
            contact.PhoneNumbers.Sort(New ContactItemComparer)
            phone = contact.PhoneNumbers(0).Value
        End If
        row.CreateCells(dgvContacts, name, phone)
        row.Tag = contact
        dgvContacts.Rows.Add(row)
        Return row.Index
    End Function

    ''' <summary>
    ''' Returns Nothing when the grid has no current row; otherwise returns the Contact stored in
    ''' that row's Tag.
    ''' </summary>
    Private Function GetCurrentContact() As Contact
        Dim contact As Contact
        contact = Nothing
        If Not dgvContacts.CurrentRow Is Nothing Then
            contact = DirectCast(dgvContacts.CurrentRow.Tag, Contact)
        End If
        Return contact
    End Function

    ''' <summary>
    ''' With useDefault the group named defaultGroupName is used. Otherwise the selected tree node's Tag
    ''' is taken as the group name. Returns Nothing when no node is selected.
    ''' </summary>
    Private Function GetSelectedGroup(ByVal useDefault As Boolean) As Object
        Dim group As ContactGroup
        group = Nothing
        If useDefault Then
            group = phoneContacts.GetGroupByName(defaultGroupName)
        ElseIf Not tvGroup.SelectedNode Is Nothing Then
            group = phoneContacts.GetGroupByName(CStr(tvGroup.SelectedNode.Tag))
        End If
        ' The result is typed Object, so callers must cast it back to ContactGroup.
        Return group
    End Function

    ''' <summary>
    ''' Copies the form's values into contact and adjusts group membership. Returns the groups it
    ''' touched or examined, or Nothing when contact is Nothing.
    ''' </summary>
    Private Function SaveContact(ByVal contact As Contact, ByVal group As ContactGroup) As List(Of ContactGroup)
        Dim rowContact As Contact
        Dim row As DataGridViewRow
        Dim changedGroups As List(Of ContactGroup)
        Dim name As String
        Dim phone As String
        Dim ctl As Control
        Dim newGroup As ContactGroup
        Dim item As ContactItem
        If Me.InvokeRequired Then
            ' Runs the same call again on the UI thread and hands its result back to the calling
            ' thread.
            Return DirectCast(Me.Invoke(New Func(Of Contact, ContactGroup, List(Of ContactGroup))(AddressOf SaveContact), New Object() {contact, group}), List(Of ContactGroup))
        End If
        If contact Is Nothing Then Return Nothing
        changedGroups = New List(Of ContactGroup)
        ' Each field is compared with the trimmed text and assigned only when it differs, so the
        ' stored value is always trimmed.
        If Not contact.FirstName = txtFirstName.Text.Trim Then
            contact.FirstName = txtFirstName.Text.Trim
        End If
        If Not contact.LastName = txtLastName.Text.Trim Then
            contact.LastName = txtLastName.Text.Trim
        End If
        If Not contact.JobTitle = txtJob.Text.Trim Then
            contact.JobTitle = txtJob.Text.Trim
        End If
        If Not contact.Department = txtDepartment.Text.Trim Then
            contact.Department = txtDepartment.Text.Trim
        End If
        If Not contact.CompanyName = txtCompany.Text.Trim Then
            contact.CompanyName = txtCompany.Text.Trim
        End If
        If Not contact.NickName = txtNickName.Text.Trim Then
            contact.NickName = txtNickName.Text.Trim
        End If
        ' Compares references, not image contents; picImage.Tag holds the Image being shown.
        If Not contact.Photo Is picImage.Tag Then
            contact.Photo = DirectCast(picImage.Tag, Image)
        End If
        ' Checkin becomes Change to mark an edit; Add and other states are left as they are.
        If contact.ChangeType = ChangeType.Checkin Then
            contact.ChangeType = ChangeType.Change
        End If

        ' Every ContactBase child control writes its own items into the contact.
        For Each ctl In pnl_Container.Controls
            If TypeOf ctl Is ContactBase Then
                DirectCast(ctl, ContactBase).Save()
            End If
        Next

        ' With no group given, a non-empty combo text names the group the contact joins. That
        ' group is returned even when the contact was already a member.
        If group Is Nothing Then
            If cboGroup.Text.Length > 0 Then
                group = phoneContacts.GetGroupByName(cboGroup.Text)
                If Not group.Members.Contains(contact.Identifier) Then
                    group.ChangeType = ChangeType.Change
                    group.Members.Add(contact.Identifier)
                End If
            End If
        Else
            ' A newly added contact joins the combo's group, which replaces the passed group when
            ' the names differ.
            If contact.ChangeType = ChangeType.Add Then
                If Not group.Name = cboGroup.Text Then
                    group = phoneContacts.GetGroupByName(cboGroup.Text)
                End If
                If Not group.Members.Contains(contact.Identifier) Then
                    group.ChangeType = ChangeType.Change
                    group.Members.Add(contact.Identifier)
                End If
            Else
                ' For an existing contact, a different combo text moves it: it leaves the old
                ' group and joins the combo's group. An empty combo text only removes it. If it
                ' was not in the old group, nothing changes.
                If Not group.Name = cboGroup.Text Then
                    If group.Members.Contains(contact.Identifier) Then
                        group.ChangeType = ChangeType.Change
                        group.Members.Remove(contact.Identifier)
                        If cboGroup.Text.Length > 0 Then
                            newGroup = phoneContacts.GetGroupByName(cboGroup.Text)
                            If Not newGroup.Members.Contains(contact.Identifier) Then
                                newGroup.ChangeType = ChangeType.Change
                                newGroup.Members.Add(contact.Identifier)
                                changedGroups.Add(newGroup)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Same display-name rule as AddContactRow.
        name = contact.LastName & " " & contact.FirstName
        phone = ""
        If contact.LastName.Length = 0 AndAlso contact.FirstName.Length = 0 Then
            name = Language.GetString("NoName")
        End If

        name = name.TrimStart

        ' Unlike AddContactRow, nothing is sorted here. The last number not marked Remove wins:
        ' for [A, B(Remove), C] the phone is C, and if every number is marked Remove it stays "".
        If contact.PhoneNumbers.Count > 0 Then
            For Each item In contact.PhoneNumbers
                If Not item.ChangeType = ChangeType.Remove Then
                    phone = item.Value
                End If
            Next
        End If

        ' CurrentRow is not always the row bound to this contact, for instance when the selection
        ' has moved. In that case the row at index editedRowIndex is updated instead.
        row = dgvContacts.CurrentRow
        rowContact = DirectCast(row.Tag, Contact)

        ' Uses editedRowIndex when the current row's Tag is a different contact.
        If Not rowContact Is contact Then
            row = dgvContacts.Rows(editedRowIndex)
        End If

        row.Cells("NameClmn").Value = name
        row.Cells("PhoneValueClmn").Value = phone

        ' The passed or looked-up group comes last, after any newGroup added during a move.
        If Not group Is Nothing Then
            changedGroups.Add(group)
        End If

        Return changedGroups
    End Function

    ''' <summary>
    ''' Reports whether SaveContact would change anything, returning at the first difference.
    ''' Contact fields and groups are not modified here.
    ''' </summary>
    Private Function IsContactChanged(ByVal contact As Contact, ByVal group As ContactGroup) As Boolean
        Dim ctl As Control
        If Me.InvokeRequired Then
            ' Marshals to the UI thread in the same way as SaveContact.
            Return CBool(Me.Invoke(New Func(Of Contact, ContactGroup, Boolean)(AddressOf IsContactChanged), New Object() {contact, group}))
        End If
        ' A Nothing contact counts as unchanged.
        If contact Is Nothing Then
            Return False
        End If
        If Not contact.FirstName = txtFirstName.Text.Trim Then
            Return True
        End If
        If Not contact.LastName = txtLastName.Text.Trim Then
            Return True
        End If
        If Not contact.JobTitle = txtJob.Text.Trim Then
            Return True
        End If
        If Not contact.Department = txtDepartment.Text.Trim Then
            Return True
        End If
        If Not contact.CompanyName = txtCompany.Text.Trim Then
            Return True
        End If
        If Not contact.NickName = txtNickName.Text.Trim Then
            Return True
        End If
        If Not contact.Photo Is picImage.Tag Then
            Return True
        End If

        For Each ctl In pnl_Container.Controls
            If TypeOf ctl Is ContactBase Then
                ' Each child control decides for itself whether its items differ.
                If DirectCast(ctl, ContactBase).CheckChanged() = True Then
                    Return True
                End If
            End If
        Next

        ' Mirrors SaveContact's no-group branch: True if the combo's group does not yet hold the
        ' contact.
        If group Is Nothing Then
            If cboGroup.Text.Length > 0 Then
                group = phoneContacts.GetGroupByName(cboGroup.Text)
                If Not group.Members.Contains(contact.Identifier) Then
                    Return True
                End If
            End If
        Else
            If contact.ChangeType = ChangeType.Add Then
                If Not group.Name = cboGroup.Text Then
                    group = phoneContacts.GetGroupByName(cboGroup.Text)
                End If
                If Not group.Members.Contains(contact.Identifier) Then
                    Return True
                End If
            Else
                ' True only when the combo names another group and the contact is still in the old
                ' one, which are the conditions under which SaveContact removes it.
                If Not group.Name = cboGroup.Text Then
                    If group.Members.Contains(contact.Identifier) Then
                        Return True
                    End If
                End If
            End If
        End If
        ' Reached only when no field, photo, child control or group membership differs.
        Return False

    End Function
End Class
End Namespace
