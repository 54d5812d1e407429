' Copies the edits made on this contact form back into a Contact object, moves the contact between
' groups to match the group combo box, and refreshes the contact's name and number cells in the
' grid. IsContactChanged performs the same comparisons as SaveContact but writes nothing and
' returns at the first difference. Both methods re-enter themselves on the UI thread through
' Invoke before touching any control. Groups are resolved by name through m_Device. m_ItemIndex
' gives a fallback grid row when the current row holds a different contact.
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase
    Private m_Device As iPhoneContact
    Private m_DefaultGroup As String
    ''' <summary>
    ''' Index of the grid row to update when the current row's Tag is not the contact being saved.
    ''' </summary>
    Private m_ItemIndex As Integer

    ''' <summary>
    ''' Returns the Contact stored in the current grid row's Tag, or Nothing when no row is current.
    ''' </summary>
    Private Function CurrentContact() As Welmero.Device.Contact
        Dim cntItem As Welmero.Device.Contact = Nothing
        If Me.dgvContacts.CurrentRow IsNot Nothing Then
            cntItem = CType(Me.dgvContacts.CurrentRow.Tag, Welmero.Device.Contact)
        End If
        Return cntItem
    End Function
#Region "UI Operation"
    ''' <summary>
    ''' With Validation True, looks up the group named by m_DefaultGroup. Otherwise it uses the
    ''' selected tree node's text, and returns Nothing when no node is selected.
    ''' </summary>
    Private Function SelectedGroup(ByVal Validation As Boolean) As Object
        Dim grpItem As ContactGroup = Nothing
        If Validation Then
            grpItem = Me.m_Device.GetGroupByName(Me.m_DefaultGroup)
        ElseIf Me.tvwDevice.SelectedNode IsNot Nothing Then
            grpItem = Me.m_Device.GetGroupByName(Me.tvwDevice.SelectedNode.Text)
        End If
        Return grpItem
    End Function
#End Region

    ''' <summary>
    ''' Returns the groups whose membership it touched, or Nothing for a null contact. Group objects
    ''' are edited in place and marked Edited.
    ''' </summary>
    Private Function SaveContact(ByVal Contact As Contact, ByVal ContactGroup As ContactGroup) As List(Of ContactGroup)
        ' When called off the UI thread, the same call runs through Invoke and its list is passed
        ' back, because the method reads and writes form controls.
        If Me.InvokeRequired Then
            Return CType(Me.Invoke(New SimpleCallback(AddressOf SaveContact), Contact, ContactGroup), List(Of ContactGroup))
        End If
        If Contact Is Nothing Then Return Nothing
        Dim lstChangedGroup As New List(Of ContactGroup)
        Dim dgvrcntRow As DataGridViewRow
        Dim cntCurrent As Contact
        'Update Contact
        If Contact.FirstName <> Me.txtFirstName.Text.Trim Then Contact.FirstName = Me.txtFirstName.Text.Trim
        If Contact.LastName <> Me.txtLastName.Text.Trim Then Contact.LastName = Me.txtLastName.Text.Trim
        If Contact.JobTitle <> Me.txtJob.Text.Trim Then Contact.JobTitle = Me.txtJob.Text.Trim
        If Contact.Department <> Me.txtDepartment.Text.Trim Then Contact.Department = Me.txtDepartment.Text.Trim
        If Contact.CompanyName <> Me.txtCompany.Text.Trim Then Contact.CompanyName = Me.txtCompany.Text.Trim
        ' Reference comparison, so the photo is replaced only when the picture box Tag holds a
        ' different object.
        If Contact.Photo IsNot Me.picImage.Tag Then Contact.Photo = CType(Me.picImage.Tag, Image)
        ' Imported contacts become Edited. Added contacts keep their state, which the group branch
        ' below depends on.
        If Contact.ChangeType = ChangeType.Imported Then
            Contact.ChangeType = ChangeType.Edited
        End If
        For Each Item As Control In Me.pnl_Container.Controls
            If TypeOf Item Is ContactBase Then CType(Item, ContactBase).Save()
        Next
        'Save Contact Group
        If ContactGroup Is Nothing Then
            If Me.cboGroup.Text.Length > 0 Then
                ContactGroup = Me.m_Device.GetGroupByName(Me.cboGroup.Text)
                If ContactGroup.Members.Contains(Contact.Identifier) = False Then
                    ContactGroup.ChangeType = ChangeType.Edited
                    ContactGroup.Members.Add(Contact.Identifier)
                End If
            End If
        Else
            ' For an added contact, the combo's group replaces the passed group when their names
            ' differ, and the contact joins it if not already a member.
            If Contact.ChangeType = ChangeType.Added Then
                If ContactGroup.Name <> Me.cboGroup.Text Then
                    ContactGroup = Me.m_Device.GetGroupByName(Me.cboGroup.Text)
                End If
                If ContactGroup.Members.Contains(Contact.Identifier) = False Then
                    ContactGroup.ChangeType = ChangeType.Edited
                    ContactGroup.Members.Add(Contact.Identifier)
                End If
            ElseIf ContactGroup.Name <> cboGroup.Text Then
                'Group Changed
                If ContactGroup.Members.Contains(Contact.Identifier) Then
                    ' The contact moves only if it was a member of the old group. The new group is
                    ' listed here, and the old group is appended at the end, so the new group
                    ' comes first in the list.
                    ContactGroup.ChangeType = ChangeType.Edited
                    ContactGroup.Members.Remove(Contact.Identifier)
                    'Remove From a Group
                    If Me.cboGroup.Text.Length > 0 Then
                        'Adding to a new Group
                        Dim m_GroupNew As ContactGroup = Me.m_Device.GetGroupByName(Me.cboGroup.Text)
                        If m_GroupNew.Members.Contains(Contact.Identifier) = False Then
                            m_GroupNew.ChangeType = ChangeType.Edited
                            m_GroupNew.Members.Add(Contact.Identifier)
                            lstChangedGroup.Add(m_GroupNew)
                        End If
                    End If
                End If
            End If
        End If
        ' Builds the name as "Last First". A localized default replaces it when both parts are
        ' empty. TrimStart turns "" & " " & "Ann" into "Ann".
        Dim strName As String = Contact.LastName & " " & Contact.FirstName
        Dim strNumber As String = ""
        If Contact.LastName.Length = 0 AndAlso Contact.FirstName.Length = 0 Then
            strName = Language.GetString(79)
        End If
        strName = strName.TrimStart
        ' Each non-deleted number overwrites the last, so the grid shows the final one. The cell
        ' is empty if there are no numbers or all are deleted.
        If Contact.PhoneNumbers.Count > 0 Then
            For Each PhoneNumbers As Welmero.Device.ContactItem In Contact.PhoneNumbers
                If PhoneNumbers.ChangeType <> ChangeType.Deleted Then
                    strNumber = PhoneNumbers.Value
                End If
            Next
        End If
        ' If the selection has moved to another contact, the row at m_ItemIndex is updated
        ' instead.
        dgvrcntRow = Me.dgvContacts.CurrentRow
        cntCurrent = CType(dgvrcntRow.Tag, Contact)
        If cntCurrent IsNot Contact Then
            dgvrcntRow = Me.dgvContacts.Rows(Me.m_ItemIndex)
        End If
        dgvrcntRow.Cells(2).Value = strName
        dgvrcntRow.Cells(3).Value = strNumber
        ' Adds the passed group, or the group resolved from the combo, after any newly joined
        ' group.
        If ContactGroup IsNot Nothing Then lstChangedGroup.Add(ContactGroup)
        Return lstChangedGroup
    End Function

    ''' <summary>
    ''' Returns True as soon as any field, photo reference, item control or group membership would
    ''' be changed by SaveContact.
    ''' </summary>
    Private Function IsContactChanged(ByVal Contact As Contact, ByVal ContactGroup As ContactGroup) As Boolean
        If Me.InvokeRequired Then
            Return CType(Me.Invoke(New SaveComplexCallback(AddressOf IsContactChanged), Contact, ContactGroup), Boolean)
        End If
        If Contact Is Nothing Then Return False
        'Compare Controls and Object
        If Contact.FirstName <> Me.txtFirstName.Text.Trim Then Return True
        If Contact.LastName <> Me.txtLastName.Text.Trim Then Return True
        If Contact.JobTitle <> Me.txtJob.Text.Trim Then Return True
        If Contact.Department <> Me.txtDepartment.Text.Trim Then Return True
        If Contact.CompanyName <> Me.txtCompany.Text.Trim Then Return True
        If Contact.Photo IsNot Me.picImage.Tag Then Return True
        For Each Item As Control In Me.pnl_Container.Controls
            If TypeOf Item Is ContactBase AndAlso CType(Item, ContactBase).IsChanged Then Return True
        Next
        If ContactGroup Is Nothing Then
            If Me.cboGroup.Text.Length > 0 Then
                ContactGroup = Me.m_Device.GetGroupByName(Me.cboGroup.Text)
                If ContactGroup.Members.Contains(Contact.Identifier) = False Then
                    Return True
                End If
            End If
        ElseIf Contact.ChangeType = ChangeType.Added Then
            If ContactGroup.Name <> Me.cboGroup.Text Then
                ContactGroup = Me.m_Device.GetGroupByName(Me.cboGroup.Text)
            End If
            If ContactGroup.Members.Contains(Contact.Identifier) = False Then
                Return True
            End If
        ElseIf ContactGroup.Name <> Me.cboGroup.Text AndAlso ContactGroup.Members.Contains(Contact.Identifier) Then
            Return True
        End If
        Return False
    End Function
End Class
End Namespace
