' Builds and wires the controls of a contact editing form. It reacts to a group being renamed in
' the device tree, creates one editor control per contact field kind, maps label kinds to display
' text, and adds contacts as grid rows. The mvarContactDB field is shared across these steps. It
' gives group lookups for renames, it is the target for recorded changes, and it is handed to
' every item control so each control works on the same database. Rename edits go through
' mvarContactDB.Changes, and UpdateSaveState is called afterwards.
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

    #Region "<Designer>"

    #End Region


#Region "Private Varibles"
    ''' <summary>
    ''' Contact database shared by this part of the form: renames are checked and recorded against
    ''' it, and every control made by CreateContactItem gets a reference to it.
    ''' </summary>
    Private mvarContactDB As iPhoneContact
    ''' <summary>
    ''' Incremented once for each call to CreateContactItem.
    ''' </summary>
    Private bag As Integer
#End Region

    ''' <summary>
    ''' Handles a renamed group node by applying the node's new text to the ContactGroup stored in
    ''' its Tag. A new group whose name already exists in the database is dropped instead. An
    ''' unchanged name on an untouched group is ignored.
    ''' </summary>
    Private Sub OnGroupNodeRenamed(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        Dim grp As ContactGroup = CType(e.Node.Tag, ContactGroup)

        ' A group created in this session (ChangeType.Add) that takes a name the database already
        ' has is treated as a duplicate and its node is discarded. This check only runs for added
        ' groups, not for modified ones.
        If grp.ChangeType = ChangeType.Add AndAlso mvarContactDB.GetGroupByName(e.Node.Text) IsNot Nothing Then
            ' Selection is moved to the first root node before removal so the tree never keeps the
            ' removed node selected.
            If tvwDevice.SelectedNode Is e.Node Then
                tvwDevice.SelectedNode = tvwDevice.Nodes(0)
            End If
            tvwDevice.Nodes.Remove(e.Node)
            Return
        End If

        ' An untouched group renamed to its current name leaves no change to record, so
        ' UpdateSaveState is not triggered.
        If grp.ChangeType = ChangeType.None Then
            If grp.Name = e.Node.Text Then
                Return
            End If
        End If

        ' An added group keeps ChangeType.Add so it is still handled as a creation. Any other
        ' state becomes Modify.
        If grp.ChangeType <> ChangeType.Add Then
            grp.ChangeType = ChangeType.Modify
        End If
        grp.Name = e.Node.Text

        ' Records the group change in the database and then refreshes the save state, so the form
        ' reflects the pending edit.
        mvarContactDB.Changes(grp)
        UpdateSaveState()

        ' Keeps the group button and combo box showing the new name.
        btnGroup.Text = grp.Name
        cboGroup.Text = grp.Name

        ' Looks up a root node by the key kIQaBPVHk(174264) returns. Removing it and adding it
        ' back moves it to the end of the root node collection, behind the renamed group. If no
        ' such node exists, nothing moves.
        Dim node As tbTreeNode = tvwDevice.Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174264))
        If node IsNot Nothing Then
            tvwDevice.Nodes.Remove(node)
            tvwDevice.Nodes.Add(node)
        End If
    End Sub

    ''' <summary>
    ''' Creates the editor control for one contact field kind. It sets the field's item type,
    ''' database, contact, default text, default label and label edit text. All controls then get
    ''' the same layout and event handlers. kind must be one of the nine ItemType values handled
    ''' below, because ctl is only assigned inside those cases. curContact may be Nothing and is
    ''' passed through unchanged.
    ''' </summary>
    Private Function CreateContactItem(ByVal kind As ItemType, Optional ByVal curContact As Contact = Nothing) As ContactBase
        Dim ctl As ContactBase = Nothing
        ' Left padding of 132 leaves room beside the value area, with 10 above and below and 5 on
        ' the right. These padding values, zero margin and the transparent background are shared
        ' by every item.
        Dim itemPadding As New Padding(132, 10, 5, 10)
        Dim itemMargin As New Padding(0)
        Dim itemBackColor As Color = Color.Transparent
        bag += 1

        Select Case kind
            Case ItemType.Address
                Dim address As New ContactTextBoxAddress()
                With address
                    .ItemType = ItemType.Address
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174296))
                    .TextCity = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174340))
                    .TextProvince = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174380))
                    .TextPostalCode = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174428))
                    .TextCountry = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174480))
                    ' Each kind picks a default LabelType, and LabelText is derived from it
                    ' through GetLabelText. For example, Address starts as Home and Email starts
                    ' as Work.
                    .LabelType = LabelType.Home
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174526))
                End With
                ctl = address

            Case ItemType.IM
                Dim im As New ContactTextBoxIM()
                With im
                    .ItemType = ItemType.IM
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174808))
                    .LabelType = LabelType.Home
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174856))
                End With
                ctl = im

            Case ItemType.Phone
                Dim phone As New ContactTextBox()
                With phone
                    .ItemType = ItemType.Phone
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174706))
                    .LabelType = LabelType.Home
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174748))
                End With
                ctl = phone

            Case ItemType.Email
                Dim email As New ContactTextBox()
                With email
                    .ItemType = ItemType.Email
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174976))
                    .LabelType = LabelType.Work
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175026))
                End With
                ctl = email

            Case ItemType.Url
                Dim url As New ContactTextBox()
                With url
                    .ItemType = ItemType.Url
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    ' Unlike the other kinds, the URL's initial text is set directly, not through
                    ' Language.GetString.
                    .Text = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175086)
                    .LabelType = LabelType.HomePage
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175096))
                End With
                ctl = url

            ' Birthday and Dates both use ContactDateTimePicker and set no Text. They differ only
            ' in ItemType, default label and label edit text.
            Case ItemType.Birthday
                Dim birthday As New ContactDateTimePicker()
                With birthday
                    .ItemType = ItemType.Birthday
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .LabelType = LabelType.Birthday
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174586))
                End With
                ctl = birthday

            Case ItemType.Dates
                Dim dateItem As New ContactDateTimePicker()
                With dateItem
                    .ItemType = ItemType.Dates
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .LabelType = LabelType.Anniversary
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174646))
                End With
                ctl = dateItem

            Case ItemType.Note
                Dim note As New ContactTextBox()
                With note
                    .ItemType = ItemType.Note
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    ' A note gets four text lines and no initial Text.
                    .TextLineCount = 4
                    .LabelType = LabelType.Note
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(174916))
                End With
                ctl = note

            Case ItemType.RelatedName
                Dim related As New ContactTextBox()
                With related
                    .ItemType = ItemType.RelatedName
                    .ContactDB = mvarContactDB
                    .CurrentContact = curContact
                    .Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175156))
                    .LabelType = LabelType.Father
                    .LabelText = GetLabelText(.LabelType)
                    .LabelEditText = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175202))
                End With
                ctl = related

        End Select

        With ctl
            .Padding = itemPadding
            .Margin = itemMargin
            .BackColor = itemBackColor
            ' The Tag holds the ItemType, so handlers can tell which kind of field a control
            ' edits.
            .Tag = kind
            ' The width is taken from pnl_Container at creation time, so a control matches the
            ' container's width when it was built.
            .Width = pnl_Container.Width
            ' Each handler is removed before being added. Removing a handler that is not attached
            ' does nothing, so a control passed through here more than once still raises each
            ' event to the form only once.
            RemoveHandler .InitMenuStrip, AddressOf ContactItem_InitMenuStrip
            AddHandler .InitMenuStrip, AddressOf ContactItem_InitMenuStrip
            RemoveHandler .LabelChanged, AddressOf ContactItem_LabelChanged
            AddHandler .LabelChanged, AddressOf ContactItem_LabelChanged
            RemoveHandler .ValueChanged, AddressOf ContactItem_ValueChanged
            AddHandler .ValueChanged, AddressOf ContactItem_ValueChanged
            RemoveHandler .FieldChanged, AddressOf ContactItem_FieldChanged
            AddHandler .FieldChanged, AddressOf ContactItem_FieldChanged
        End With

        Return ctl
    End Function

    ''' <summary>
    ''' Maps a LabelType to its display text, mostly through Language.GetString. IPhone is the
    ''' exception: its text is used as returned, without a Language lookup. A LabelType not listed
    ''' here returns an empty string.
    ''' </summary>
    Private Function GetLabelText(ByVal kind As LabelType) As String
        Dim strLabel As String = ""

        Select Case kind
            Case LabelType.Mother
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175938))
            Case LabelType.Parent
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175984))
            Case LabelType.Child
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176028))
            Case LabelType.Friend
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176070))
            Case LabelType.HomeFax
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175724))
            Case LabelType.Sister
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175850))
            Case LabelType.Brother
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175894))
            Case LabelType.Spouse
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176114))
            Case LabelType.Partner
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176158))
            Case LabelType.Father
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175806))
            Case LabelType.Note
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175770))
            Case LabelType.Anniversary
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175262))
            Case LabelType.Main
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175508))
            Case LabelType.Work
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175548))
            Case LabelType.OtherFax
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175602))
            Case LabelType.WorkFax
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175642))
            Case LabelType.Mobile
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175684))
            Case LabelType.Other
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175404))
            Case LabelType.HomePage
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175450))
            Case LabelType.IPhone
                strLabel = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175492)
            Case LabelType.Birthday
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175316))
            Case LabelType.Home
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(175364))
            Case LabelType.Assistant
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176204))
            Case LabelType.Manager
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176254))
            Case LabelType.Pager
                strLabel = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176300))
        End Select

        Return strLabel
    End Function

    ''' <summary>
    ''' Appends a contact to dgvContacts as a row with a display name and a phone number. It stores
    ''' the Contact in the row's Tag and returns the new row's index. With three rows already in the
    ''' grid, the new row's index is 3.
    ''' </summary>
    Private Function AddContactRow(ByVal contactInfo As Contact) As Integer
        Dim row As New tbDataGridViewRow()

        ' Shows keyCharBar once the grid has at least one contact row.
        If Not keyCharBar.Visible Then
            keyCharBar.Visible = True
        End If

        ' The display name joins last name, then the kIQaBPVHk(176356) text, then first name.
        Dim strName As String = contactInfo.LastName & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176356) & contactInfo.FirstName
        Dim strPhone As String = ""

        ' Len of Nothing is 0, so a missing name counts as empty. When both name parts are empty,
        ' a text from Language.GetString replaces the joined name.
        If Len(contactInfo.LastName) = 0 AndAlso Len(contactInfo.FirstName) = 0 Then
            strName = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(176362))
        End If
        ' Leading whitespace is trimmed from the name.
        strName = strName.TrimStart()

        ' The contact's PhoneNumbers list is sorted in place with ContactItemComparer, which
        ' changes its order on the Contact itself. The first number after sorting is shown. A
        ' contact without numbers gets an empty phone cell.
        If contactInfo.PhoneNumbers.Count > 0 Then
            contactInfo.PhoneNumbers.Sort(New ContactItemComparer())
            strPhone = contactInfo.PhoneNumbers(0).Value
        End If

        ' The cells are created against dgvContacts so they match its columns. The two values fill
        ' the name and phone cells in order.
        row.CreateCells(dgvContacts, New Object() {strName, strPhone})
        ' Keeps the Contact on the row so later handling can reach it from the grid.
        row.Tag = contactInfo
        dgvContacts.Rows.Add(row)

        ' The index is read after Rows.Add, once the row belongs to the grid.
        Return row.Index
    End Function

End Class
End Namespace
