' Fills a contact-editing form from a device contact: it copies the name, job, company and photo
' into the fixed fields and selects the contact's group in a combo box. It then rebuilds the panel
' of per-detail editor controls, adding one control for each kind of detail the contact actually
' has. For each kind it shows, it hides the matching entry in the contact context menu. Every
' editor control in the panel then receives the shared phone-contact store and the current
' contact. A separate helper enables editing, resets the contact's change state and scrolls the
' contacts grid to its row.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Welmero.Components
Imports Welmero.Device
Imports System.Web
Imports quameVik.Android

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase

#Region "Contact"

#Region "Private Variables"

    Private m_iPhoneContact As Welmero.Device.iPhoneContact
    Private m_cmContacts As tbContextMenuStrip
    ''' <summary>
    ''' Set True at the start of filling and back to False right after the group combo is chosen; it
    ''' is not raised while the field controls are rebuilt.
    ''' </summary>
    Private _dataChanging As Boolean

#End Region

#Region "Form Layout"

    ''' <summary>
    ''' [通讯录]Do layout the form controls and attach popup menu items
    ''' </summary>
    ''' <param name="c"></param>
    Private Sub DoLayoutAndAttachCopies(ByVal c As Welmero.Device.Contact)
        _dataChanging = True
        ' A missing contact is replaced by an empty one, so the form is cleared rather than
        ' failing on member access.
        If c Is Nothing Then
            c = New Welmero.Device.Contact
        End If

        btnAbrot.Enabled = False
        btnSave.Enabled = False
        btnReset.Enabled = False
        txtLastName.Text = c.LastName
        txtFirstName.Text = c.FirstName

        'Fill current contact details.
        txtJob.Text = c.JobTitle
        txtDepartment.Text = c.Department
        txtCompany.Text = c.CompanyName
        SetImage(c.Photo)

        'Select the group of the contact.
        If tvwDevice.SelectedNode.Tag IsNot Nothing AndAlso TypeOf tvwDevice.SelectedNode.Tag Is ContactGroup Then
            For i As Integer = 1 To cboGroup.Items.Count - 1
                If cboGroup.Items(i) = tvwDevice.SelectedNode.Text Then
                    cboGroup.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            ' Otherwise the first group listing the contact's identifier wins, e.g. a member of
            ' groups A and B, with A enumerated first, selects A's entry; a contact in no group
            ' falls back to index 0.
            Dim id As Integer = 0
            For Each x As ContactGroup In m_iPhoneContact.Groups
                If x.Members.Contains(c.Identifier) Then
                    For i As Integer = 1 To cboGroup.Items.Count - 1
                        If cboGroup.Items(i) = x.Name Then
                            id = i
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
            cboGroup.SelectedIndex = id
        End If

        _dataChanging = False
        ' Every menu entry is shown first; the blocks below then hide the entry for each detail
        ' kind the contact already has, so the menu only offers kinds not yet on screen.
        For Each m As ToolStripMenuItem In m_cmContacts.Items
            m.Visible = True
        Next

        'Remove all field controls.
        Dim lst As New List(Of Control)
        ' Only controls tagged with one of these seven multi-value kinds are removed, so other
        ' editor controls survive; they are gathered into a list first because removing while
        ' enumerating Controls would throw.
        For Each ctrl As Control In pnl_Container.Controls
            If TypeOf ctrl Is ContactBase Then
                Dim item As ContactBase = CType(ctrl, ContactBase)
                Dim type As ItemType = CType(CInt(item.Tag), ItemType)
                Select Case type
                    Case ItemType.Address, ItemType.IM, ItemType.URL, ItemType.Birthday, ItemType.Event, ItemType.Phone, ItemType.Related
                        lst.Add(ctrl)
                End Select
            End If
        Next
        pnl_Container.SuspendLayout()
        For Each ctrl As Control In lst
            pnl_Container.Controls.Remove(ctrl)
        Next

        If c.Addresses.Count > 0 Then
            ' A single control stands for the whole collection; it is created without data and
            ' gets its values once CurrentContact is assigned below.
            pnl_Container.Controls.Add(NewControl(ItemType.Address, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiAddress"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        If c.Numbers.Count > 0 Then
            pnl_Container.Controls.Add(NewControl(ItemType.Phone, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiPhone"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        ' DateTime.MinValue is treated as "no birthday", so a default date adds no control.
        If c.Birthday <> DateTime.MinValue Then
            pnl_Container.Controls.Add(NewControl(ItemType.Birthday, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiBirthday"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        If c.URLs.Count > 0 Then
            pnl_Container.Controls.Add(NewControl(ItemType.URL, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiWebSite"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        If c.IMs.Count > 0 Then
            pnl_Container.Controls.Add(NewControl(ItemType.IM, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiIM"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        If c.Dates.Count > 0 Then
            pnl_Container.Controls.Add(NewControl(ItemType.Event, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiEvent"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If
        If c.Relateds.Count > 0 Then
            pnl_Container.Controls.Add(NewControl(ItemType.Related, Nothing))
            For Each mm As ToolStripMenuItem In m_cmContacts.Items
                Select Case mm.Name
                    Case "tsmiRelated"
                        mm.Visible = False
                        Exit For
                End Select
            Next
        End If

        'Attach the contact to the field controls.
        For Each ctrl As Control In pnl_Container.Controls
            If TypeOf ctrl Is ContactBase Then
                Dim item As ContactBase = CType(ctrl, ContactBase)
                item.PhoneContact = m_iPhoneContact
                item.CurrentContact = c
            End If
        Next
        pnl_Container.ResumeLayout()
    End Sub

#End Region

#Region "Form Helper"

    Private Sub SetCurrentContact(Optional ByVal c As Welmero.Device.Contact = Nothing)
        pnl_Container.Enabled = True
        btnAddField.Enabled = True
        If c Is Nothing Then
            c = New Welmero.Device.Contact
        End If
        ' Changes the passed object itself, so the caller's contact is marked unchanged.
        c.ChangeType = ChangeType.None

        'Scroll down contact and selected first member.
        Dim rowIndex As Integer = GetContactRowIndex(c)
        ' Any exception from the grid calls is discarded, so focus still moves to the last-name
        ' field.
        Try
            dgvContacts.SetCurrentRow(rowIndex)

            ' Scrolls so one row sits above the current one, e.g. row 5 shows from row 4; row 0 is
            ' clamped to 0.
            Dim firstRow As Integer = rowIndex - 1
            If firstRow < 0 Then
                firstRow = 0
            End If
            dgvContacts.FirstDisplayedScrollingRowIndex = firstRow

        Catch ex As Exception

        End Try
        txtLastName.Focus()
    End Sub

#End Region

#End Region
End Class
End Namespace
