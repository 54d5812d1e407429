Imports quameVik
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' What the pieces of the contacts page call and none of them holds: the states they name, the
''' state they keep under several names kept in step, and the helpers they share.
''' </summary>
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "What the page is doing"
    ''' <summary>How a load or save runs: shown with the loading panel, or in the background.</summary>
    Private Enum LoadType
        Normal
        Background
        Importing
        Exporting
    End Enum

    ''' <summary>Which save is running.</summary>
    Private Enum SaveMode
        None
        Update
        Delete
        DeleteContacts
        DeleteGroup
    End Enum

    ''' <summary>What the last contact event was.</summary>
    Private Enum ContactEventType
        Plain
        RemoveFromGroup
        Import
        ImportByManual
        Restore
    End Enum

    ''' <summary>What the save button does: add the quick-entry contact or save the one shown.</summary>
    Private Enum Action
        Add
        Update
    End Enum

    ''' <summary>Where the photo shown comes from.</summary>
    Private Enum IMG_TYPE
        None
        Contact
        File
    End Enum

    Private Delegate Sub dDeleteContact(ByVal lst As List(Of Contact))
    Private Delegate Function dgGetText() As String

    ''' <summary>The contact the editor shows (Nothing while it is empty).</summary>
    Private mShownContact As Contact

    ''' <summary>The contact typed into the quick-entry panel.</summary>
    Private NotInheritable Class QuickEntry
        Public Property Contact As Contact
    End Class
#End Region

#Region "The state the pieces keep under several names"
    ''' <summary>The narrowest the contact list and the editor may be made by the splitter.</summary>
    Private Const SplitWidth As Integer = 160
    ''' <summary>The splitter is being dragged, from oPoint.</summary>
    Private dragging As Boolean
    Private oPoint As Point
    ''' <summary>The row shown in the editor before the selection moved (-1: none).</summary>
    Private mLastRowIndex As Integer = -1
    ''' <summary>The key last typed to jump in the list, and the row it jumped to.</summary>
    Private selectText As String = String.Empty
    Private selectRowIndex As Integer
    ''' <summary>The contact the quick-entry panel made, waiting to be added.</summary>
    Private mSimpleContact As Contact
    ''' <summary>The group node being renamed or deleted.</summary>
    Private ReadOnly Property tvGroup() As tbTreeView
        Get
            Return Me.tvwDevice
        End Get
    End Property
    Private ReadOnly Property tvGroups() As tbTreeView
        Get
            Return Me.tvwDevice
        End Get
    End Property
    ''' <summary>The worker the saves run on.</summary>
    Private ReadOnly Property bgwList() As System.ComponentModel.BackgroundWorker
        Get
            Return Me.bgwSave
        End Get
    End Property
    ''' <summary>The quick-entry phone box.</summary>
    Private ReadOnly Property txtPhoneSimple() As tbTextBox
        Get
            Return Me.txtMobilePhoneSimple
        End Get
    End Property
    ''' <summary>The editor of the contact shown.</summary>
    Private ReadOnly Property ContactInfoControl() As Control
        Get
            Return Me.pnl_Container
        End Get
    End Property
    ''' <summary>The contact the quick-entry fields describe.</summary>
    Private ReadOnly Property SimpleContact() As QuickEntry
        Get
            Dim entry As New QuickEntry()
            entry.Contact = New Contact()
            entry.Contact.ChangeType = ChangeType.Add
            Return entry
        End Get
    End Property
    ''' <summary>The quick-entry panel is in front.</summary>
    Private ReadOnly Property QuickEditMode() As Boolean
        Get
            Return Me.pnlSimple.Visible
        End Get
    End Property
    ''' <summary>The editor holds changes not yet saved.</summary>
    Private ReadOnly Property CanChange() As Boolean
        Get
            Return Me.btnSave.Enabled
        End Get
    End Property
    ''' <summary>The phone's contact list as the worker that saves one record reaches it.</summary>
    Private ReadOnly Property iPhoneDB() As iPhoneContact
        Get
            Return Me.deviceContacts
        End Get
    End Property
#End Region

#Region "Setting up"
    Private Sub InitTitle(ByVal strTitle As String)
        Me.Text = strTitle
    End Sub

    ''' <summary>The contact list, the editor's fields and the menu of the fields to add.</summary>
    Private Sub InitGrid()
        Me.dgvContacts_Init("")
        With Me.pnl_Container.Controls
            .Clear()
            .Add(Me.pnlBaseTop)
            .Add(Me.CreateItem(ItemType.Phone, Nothing))
            .Add(Me.CreateItem(ItemType.Email, Nothing))
            .Add(Me.CreateItem(ItemType.Address, Nothing))
            .Add(Me.CreateItem(ItemType.Message, Nothing))
        End With
        Me.MenuEvent = New ContextMenuStrip()
        Me.components.Add(Me.MenuEvent)
        For Each entry As KeyValuePair(Of String, ItemType) In New KeyValuePair(Of String, ItemType)() { _
                New KeyValuePair(Of String, ItemType)("rp", ItemType.生日), New KeyValuePair(Of String, ItemType)("AddMemo", ItemType.网址), _
                New KeyValuePair(Of String, ItemType)("rpSms", ItemType.即时通讯), New KeyValuePair(Of String, ItemType)("mpMemo", ItemType.日期), _
                New KeyValuePair(Of String, ItemType)("rpRelated", ItemType.关联人)}
            Dim item As New ToolStripMenuItem()
            item.Name = entry.Key
            item.Tag = entry.Value
            item.Text = Language.GetString("Contact.Field." & entry.Value.ToString())
            AddHandler item.Click, AddressOf Me.AddField_Click
            Me.MenuEvent.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' The pieces keep the phone's contact list under their own names: all are the one InitControls
    ''' made. The workers, the tree, the buttons and menus are joined to what they do, and the
    ''' contacts are read from the phone.
    ''' </summary>
    Private Sub InitContactEvents()
        Me.curContact = Me.contact : Me._currentContact = Me.contact : Me._Contacts = Me.contact
        Me.phoneContacts = Me.contact : Me.m_Contact = Me.contact : Me._contactList = Me.contact
        Me.m_cont = Me.contact : Me.itemContact = Me.contact : Me.deviceContacts = Me.contact

        AddHandler Me.bgwLoad.DoWork, AddressOf Me.DeviceLoadContactsWorker
        ' The group boxes are filled from the groups read before the tree shows them.
        AddHandler Me.bgwLoad.RunWorkerCompleted, AddressOf Me.FetchGroupsAfterLoad
        AddHandler Me.bgwLoad.RunWorkerCompleted, AddressOf Me.DeviceLoadContactsWorkerComplete
        AddHandler Me.bgwSave.DoWork, AddressOf Me.SaveContactsWorker
        AddHandler Me.bgwUpdate.DoWork, AddressOf Me.UpdateContactsWorker

        AddHandler Me.tvwDevice.SelectedIndexChanged, AddressOf Me.tvwDevice_SelectedIndexChanged
        AddHandler Me.tvwDevice.DischargeButtonClick, AddressOf Me.tvwDevice_DischargeButtonClick

        AddHandler Me.btnImport.Click, AddressOf Me.Button6_Click
        AddHandler Me.btnExport.Click, AddressOf Me.btnExport_Click
        AddHandler Me.btnDelete.Click, AddressOf Me.btnDelete_Click
        AddHandler Me.btnReload.Click, AddressOf Me.btnReload_Click
        AddHandler Me.btnAddGroup.Click, AddressOf Me.tsmiAddGroup_Click
        AddHandler Me.btnAddField.Click, AddressOf Me.btnAddField_Click
        AddHandler Me.btnSaveToDevice.Click, AddressOf Me.btnSaveToDevice_Click
        AddHandler Me.btnSearch.Click, AddressOf Me.txtSearch_TextChangedByTimer
        AddHandler Me.btnHide.Click, AddressOf Me.pnliCloudNotify_VisibleChanged
        AddHandler Me.lblQuickAdd.Click, AddressOf Me.btnSimpleSave_Click
        AddHandler Me.lblModifyPic.Click, AddressOf Me.tsmiSelectPhoto_Click
        AddHandler Me.picImage.Click, AddressOf Me.picImage_Click
        AddHandler Me.Spliter1.MouseMove, AddressOf Me.Spliter2_MouseDown
        AddHandler Me.Spliter1.MouseUp, AddressOf Me.Spliter1_MouseUp

        AddHandler Me.tsmiAdd.Click, AddressOf Me.btnAdd_Click
        AddHandler Me.tsmiDelete.Click, AddressOf Me.btnDelete_Click
        AddHandler Me.tsmiImportFromvCard.Click, AddressOf Me.tsmiImportvCard_Click
        AddHandler Me.tsmiImportFromOutlook.Click, AddressOf Me.tsmiImportFromOutlook_Click
        AddHandler Me.tsmiImportFromDB.Click, AddressOf Me.tsmiImportFromDB_Click
        AddHandler Me.tsmiExportTovCardTotal.Click, AddressOf Me.tsmiExportTovCardTotal_Click
        AddHandler Me.tsmiToOutlook.Click, AddressOf Me.tmsiToOutlook_Click
        AddHandler Me.tsmiToDB.Click, AddressOf Me.tsmiExportToDB_Click
        AddHandler Me.tsmiExportToDB.Click, AddressOf Me.tsmiExportToDB_Click
        AddHandler Me.tsmiAddToGroup.DropDownOpening, AddressOf Me.tsmiAddToGroup_Opening
        AddHandler Me.tsmiRemoveFromGroup.Click, AddressOf Me.tsmiRemoveFromGroup_Click
        AddHandler Me.tsmiSelectInv.Click, AddressOf Me.tsmiReverse_Click
        AddHandler Me.tsmiSelectNone.Click, AddressOf Me.tsmiCancelSelect_Click
        AddHandler Me.tsmiDelPhoto.Click, AddressOf Me.lblDeletePic_Click

        ' A click on a row (which puts the quick-entry panel away) shows its contact.
        AddHandler Me.dgvContacts.CellClick, AddressOf Me.dgvContacts_SelectionChanged
        For Each box As tbTextBox In New tbTextBox() {Me.txtLastName, Me.txtFirstName, Me.txtCompany, Me.txtDepartment}
            AddHandler box.TextChanged, AddressOf Me.Contact_ValueChanged
        Next

        Me.LoadContacts()
    End Sub

    ''' <summary>The notice about contacts kept in iCloud shows on a phone that has iCloud (iOS 5 and later) unless it was hidden.</summary>
    Private Sub SetiCloudNotifyVisible(ByVal blnShow As Boolean)
        Me.pnliCloudNotify.Visible = blnShow AndAlso Me.iphone.VersionNumber >= 500
    End Sub

    ''' <summary>Whether the mail program the contacts can go to and come from is on this computer.</summary>
    Private Function IsOutlookInstalled() As Boolean
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Outlook.Application")
                Return key IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Before the page closes, changes not yet saved are offered for saving.</summary>
    Private Sub AttachConfirmQuitEvent(ByVal form As Form)
        AddHandler form.FormClosing, AddressOf Me.ConfirmQuit
    End Sub

    Private Sub ConfirmQuit(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If Me.btnSave.Enabled Then Me.PromptSaveContact()
    End Sub

    Private Sub Log(ByVal text As String)
        Common.Log(text)
    End Sub
#End Region

#Region "Events the designer left unjoined"
    ''' <summary>Starts dragging the splitter between the list and the editor.</summary>
    Private Sub Spliter1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Spliter1.MouseDown
        If e.Button <> MouseButtons.Left Then Return
        Me.dragging = True
        Me.oPoint = e.Location
    End Sub

    Private Sub tvwDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If Me.tvwDevice.SelectedNode Is Nothing OrElse e.Node IsNot Me.tvwDevice.SelectedNode Then Return
        Me.ReadContacts()
    End Sub

    ''' <summary>The delete button of a group node.</summary>
    Private Sub tvwDevice_DischargeButtonClick(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        If e.Node Is Nothing OrElse e.Node.Tag Is Nothing Then Return
        Me.DeleteGroup(e.Node)
    End Sub

    Private Sub FetchGroupsAfterLoad(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.FetchGroups()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DeleteContacts()
    End Sub

    Private Sub btnReload_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadContacts()
    End Sub

    Private Sub btnAddField_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.ShowMenu(Me.MenuEvent, Me.btnAddField, 0, Me.btnAddField.Height)
    End Sub

    Private Sub btnSaveToDevice_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.SyncContacts()
    End Sub

    Private Sub picImage_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.cmsSetting.Show(Me.picImage, New Point(0, Me.picImage.Height))
    End Sub

    Private Sub tsmiAddToGroup_Opening(ByVal sender As Object, ByVal e As EventArgs)
        Me.tsmiAddToGroup_DropDownOpening(sender, New System.ComponentModel.CancelEventArgs())
    End Sub

    Private Sub tsmiRemoveFromGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.HoveContact()
    End Sub

    ''' <summary>Adds the field its menu entry names (birthday, web address ...) to the editor.</summary>
    Private Sub AddField_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim control As ContactBase = Me.CreateItem(CType(item.Tag, ItemType), Nothing)
        control.Initial(Me.deviceContacts)
        Dim current As Contact = Me.GetCurrentContact()
        If current IsNot Nothing Then control.CurrentContact = current
        Me.pnl_Container.Controls.Add(control)
        Me.pnl_Container.ScrollControlIntoView(control)
        item.Visible = False
        control.SetFocus()
    End Sub

    ''' <summary>A tip of the tips menu: its text is the entry's name.</summary>
    Private Sub popLinks_ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        MessageBox.Show(Language.GetString(item.Name), item.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub popLinks_Opening(ByVal sender As Object, ByVal e As EventArgs)
        Me.munOperate_Opening(sender, e)
    End Sub

    Private Sub contactBase_LabelChanged(ByVal sender As Object, ByVal e As LabelEventArgs)
        Me.contactDetail_LabelChanged(sender, e)
    End Sub

    Private Sub contactBase_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.Contact_ValueChanged(sender, e)
    End Sub

    Private Sub tvwRoot_TreeNodeTextValidating(ByVal sender As Object, ByVal e As tbTreeNodeCancelEventArgs)
        Me.treeSource_ControlAdding(sender, e)
    End Sub

    ''' <summary>A group node was renamed.</summary>
    Private Sub DeleteBut_Click(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        Me.treeSource_AfterNodeDischargeButtonClick(sender, e)
    End Sub

    Private Sub dgvContacts_AfteSelectChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' While ReadContacts fills the list it shows the selection once, at its end.
        If Me._pauseEdit Then Return
        Me.frmContact_SelectionChange(sender, e)
    End Sub

    Private Sub dgvContacts_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.frmContact_SelectionChange(sender, e)
    End Sub

    Private Sub dgvGeneral_OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            Me.DeleteContacts()
        ElseIf e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z Then
            Me.frmContact_KeyPress(sender, e)
        End If
    End Sub

    Private Sub imageEditor_EditCompleted(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        Me.ImageEdit_Completed(sender, e)
    End Sub

    Private Sub SelectedGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.mniPaste_Click(sender, e)
    End Sub

    Private Sub m_cont_SyncCurrentChanged(ByVal e As SyncEventArgs)
        Me.app_sync(e)
    End Sub

    Private Sub OnSyncProgress(ByVal e As SyncEventArgs)
        Me.app_sync(e)
    End Sub

    Private Sub m_cont_SyncConflictOccured(ByVal e As SyncConflictEventArgs)
        Me.app_conflict(e)
    End Sub

    Private Sub OnSyncConflict(ByVal e As SyncConflictEventArgs)
        Me.app_conflict(e)
    End Sub

    Private Sub DealConflict(ByVal e As SyncConflictEventArgs)
        Me.app_conflict(e)
    End Sub
#End Region

#Region "Loading"
    ''' <summary>Reads the contacts and groups from the phone in the background.</summary>
    Private Sub LoadContacts(Optional ByVal blnShowSimple As Boolean = False, Optional ByVal node As Object = Nothing)
        If Me.bgwLoad.IsBusy Then Return
        Me.ShowLoadingState()
    End Sub

    Private Sub ShowContacts()
        Me.ReadContacts()
    End Sub

    Private Sub OnRefreshEvent(ByVal node As tbTreeNode)
        Me.tvwDevice.SelectedNode = node
        Me.ReadContacts()
    End Sub

    Private Function AddGroupNode(ByVal group As ContactGroup) As tbTreeNode
        Return Me.AddRootNode(group)
    End Function

    Private Function CreateGroupNode(ByVal group As ContactGroup) As tbTreeNode
        Return Me.AddRootNode(group)
    End Function

    ''' <summary>The group lists (the editor's and the quick-entry's) and the counts of the tree.</summary>
    Private Sub LoadGroups()
        Me.FetchGroups()
        Me.InitializeGroupTree()
    End Sub

    Private Sub UpdateContactCount()
        Me.InitializeGroupTree()
    End Sub

    ''' <summary>Adds a contact's row to the list and returns its index; Nothing adds the quick-entry contact and saves it.</summary>
    Private Function AddContact(Optional ByVal c As Contact = Nothing) As Integer
        If c Is Nothing Then
            If Me.mSimpleContact Is Nothing Then Return -1
            c = Me.mSimpleContact
            Dim index As Integer = Me.AddContactRow(c)
            Me.mOperateType = OperateType.SaveSimple
            Me.StartSave(c)
            Return index
        End If
        Return Me.AddContactRow(c)
    End Function
#End Region

#Region "The editor"
    ''' <summary>A field box of the editor; related people are a text box of their own labels (father, friend ...).</summary>
    Private Function CreateItem(ByVal type As ItemType, ByVal content As Contact) As ContactBase
        If type = ItemType.Related Then
            Dim related As ContactBase = Me.GetContactControl(ItemType.Phone, content)
            related.ItemType = ItemType.Related
            related.LabelType = LabelType.Friend
            related.LabelText = Me.GetLabelText(LabelType.Friend)
            related.ReloadMenu()
            related.Tag = ItemType.Related
            Return related
        End If
        Return Me.GetContactControl(type, content)
    End Function

    Private Function NewControl(ByVal type As ItemType, ByVal content As Contact) As ContactBase
        Return Me.GetContactControl(type, content)
    End Function

    ''' <summary>The name of a label as the editor shows it.</summary>
    Private Function GetLabelText(ByVal type As LabelType) As String
        Dim text As String = Me.GetLabelTypeName(type)
        If String.IsNullOrEmpty(text) Then text = type.ToString()
        Return text
    End Function

    Private Function GetLocalizedLabel(ByVal type As LabelType) As String
        Return Me.GetLabelText(type)
    End Function

    Private Function GetSelectedContact() As Contact
        Return Me.GetCurrentContact()
    End Function

    Private Function GetCurrentValue() As Contact
        Return Me.GetCurrentContact()
    End Function

    Private Function GetSelectedContacts() As List(Of Contact)
        Dim list As New List(Of Contact)
        For Each row As DataGridViewRow In Me.dgvContacts.SelectedRows
            If TypeOf row.Tag Is Contact Then list.Add(CType(row.Tag, Contact))
        Next
        Return list
    End Function

    ''' <summary>The group the editor's group box names.</summary>
    Private Function GetGroupName() As String
        Return Me.cboGroup.Text
    End Function

    Private Function GetCurrentGroup(ByVal useDefault As Boolean) As ContactGroup
        Return CType(Me.GetSelectedGroup(useDefault), ContactGroup)
    End Function

    ''' <summary>Copies the editor into the contact; returns the groups whose members changed.</summary>
    Private Function AppendMembers(ByVal c As Contact, ByVal group As ContactGroup) As List(Of ContactGroup)
        Return Me.SaveContact(c, group)
    End Function

    Private Function GetContactGroups(ByVal c As Contact, ByVal group As ContactGroup) As List(Of ContactGroup)
        Return Me.SaveContact(c, group)
    End Function

    Private Function ContactChanged(ByVal c As Contact, ByVal group As ContactGroup) As Boolean
        Return Me.IsContactChanged(c, group)
    End Function

    ''' <summary>The contacts selected in the list are shown in the editor (one), or it is emptied.</summary>
    Private Sub UpdateSelectedContacts(ByVal contacts As List(Of Contact))
        If contacts Is Nothing OrElse contacts.Count = 0 Then
            Me.ClearContactInfo()
        Else
            Me.ShowContactDetail(contacts(0))
        End If
        Me.SetContactButtonsEnabled(contacts IsNot Nothing AndAlso contacts.Count > 0)
    End Sub

    Private Sub ShowContactDetail(ByVal c As Contact)
        If c Is Nothing OrElse Me.tvwDevice.SelectedNode Is Nothing Then
            Me.ClearContactInfo()
            Return
        End If
        Me.Set_Contact(c)
        Me.mShownContact = c
        Me.SetPhotoDeleted(c.Photo Is Nothing)
    End Sub

    ''' <summary>Empties the editor.</summary>
    Private Sub ClearContactInfo()
        Me.mShownContact = Nothing
        Me._loading = True
        For Each box As tbTextBox In New tbTextBox() {Me.txtLastName, Me.txtFirstName, Me.txtCompany, Me.txtDepartment, Me.txtJob, Me.txtNickName}
            box.Text = String.Empty
        Next
        Me.SetPhoto(Nothing)
        Dim blank As New Contact()
        For Each control As Control In Me.pnl_Container.Controls
            If TypeOf control Is ContactBase Then CType(control, ContactBase).CurrentContact = blank
        Next
        Me._loading = False
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' The contact of the row the selection left: when the editor shows it and holds changes to
    ''' it, they are saved (after asking, when ask is set).
    ''' </summary>
    Private Sub ShowContact(ByVal ask As Boolean, ByVal c As Contact)
        If c Is Nothing OrElse c IsNot Me.mShownContact OrElse Not Me.btnSave.Enabled Then Return
        If Not Me.IsContactChanged(c, Nothing) Then Return
        If ask AndAlso MessageBox.Show(Language.GetString("SFSaveContactChanged"), Language.GetString("Prompt"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        Me.SaveContact(c)
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    ''' <summary>The editor's name boxes show in the contact's row while it is typed.</summary>
    Private Sub UpdateContactInfo(ByVal c As Contact)
        If Me.dgvContacts.CurrentRow Is Nothing Then Return
        Dim name As String = (Me.txtLastName.Text.Trim() & " " & Me.txtFirstName.Text.Trim()).Trim()
        If name.Length > 0 Then Me.dgvContacts.CurrentRow.Cells(0).Value = name
    End Sub

    ''' <summary>A new contact: its row is added and selected, and the editor shows it.</summary>
    Private Overloads Sub InitControls(ByVal c As Contact)
        Me.NewContact(c)
    End Sub

    Private Sub EditContact()
        Me.pnlSimple.Visible = False
        Me.pnlSimple.SendToBack()
        Me.EnabledControlBox(True)
        Me.txtLastName.Focus()
    End Sub

    ''' <summary>Puts the editor back as the contact stands; a new contact that was never saved leaves the list.</summary>
    Private Sub CancelEdit()
        Dim c As Contact = Me.GetCurrentContact()
        If c IsNot Nothing AndAlso CInt(Val(c.Identifier)) <= 0 AndAlso Me.dgvContacts.CurrentRow IsNot Nothing Then
            Me.dgvContacts.Rows.Remove(Me.dgvContacts.CurrentRow)
            c = Me.GetCurrentContact()
        End If
        Me.ShowContactDetail(c)
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    ''' <summary>Changes not yet saved are saved (save) or dropped before something else is loaded.</summary>
    Private Sub CloseEditingMode(ByVal save As Boolean, ByVal c As Contact)
        If Not Me.btnSave.Enabled Then Return
        If save Then
            Me.SaveContact(c)
            Me.btnSave.Enabled = False
            Me.btnCancel.Enabled = False
        Else
            Me.CancelEdit()
        End If
    End Sub

    ''' <summary>A new contact is being edited (True) or the editor shows one as saved.</summary>
    Private Sub SetEditMode(ByVal editing As Boolean)
        Me.pnlSimple.Visible = False
        Me.pnlSimple.SendToBack()
        Me.EnabledControlBox(True)
        Me.btnSave.Enabled = editing
        Me.btnCancel.Enabled = editing
    End Sub

    ''' <summary>While a contact is edited the list actions wait (False); they come back when it is saved.</summary>
    Private Sub SetEditState(ByVal idle As Boolean)
        Me.btnAdd.Enabled = idle
        Me.btnImport.Enabled = idle
        Me.btnExport.Enabled = idle
        Me.btnReload.Enabled = idle
    End Sub

    ''' <summary>Nothing to save (True): save and cancel go off; False: the editor holds changes.</summary>
    Private Sub SetReadOnly(ByVal saved As Boolean)
        Me.btnSave.Enabled = Not saved
        Me.btnCancel.Enabled = Not saved
        If saved Then Me.SetEditState(True)
    End Sub

    Private Sub SetInfoReadOnly(ByVal saved As Boolean)
        Me.SetReadOnly(saved)
    End Sub

    Private Sub SetQuickAddEnabled(ByVal enabled As Boolean)
        Me.EnabledControlBox(enabled)
    End Sub

    Private Sub SetContactButtonsEnabled(ByVal enabled As Boolean)
        Me.btnDelete.Enabled = enabled
        Me.tsmiDelete.Enabled = enabled
        Me.tsmiExportTovCardSelected.Enabled = enabled
        Me.tmsiTovCardSelected.Enabled = enabled
    End Sub

    Private Sub SetToolbarEnabled(ByVal enabled As Boolean)
        Me.BeginWork(enabled)
        If enabled Then Me.UpdateButtonStatus()
    End Sub

    Private Sub SetFormEnabled(ByVal enabled As Boolean)
        Me.SetToolbarEnabled(enabled)
    End Sub

    Private Sub SetControlsEnabled(ByVal enabled As Boolean)
        Me.BeginWork(enabled)
    End Sub

    ''' <summary>The buttons as the selection allows.</summary>
    Private Sub UpdateButtonStatus()
        Me.SetEditState(True)
        Me.SetContactButtonsEnabled(Me.dgvContacts.SelectedRows.Count > 0)
        Me.btnCancel.Text = Language.GetString("Cancel")
    End Sub

    Private Sub UpdateStatus()
        Me.pnlProgress.Refresh()
    End Sub

    Private Sub SetFocus(ByVal rowIndex As Integer)
        Me.SetSelectedIndex(rowIndex)
        Me.selectRowIndex = rowIndex
    End Sub

    Private Sub SelectRowByIndex(ByVal index As Integer)
        If Me.dgvContacts.RowCount = 0 Then
            Me.ClearContactInfo()
            Return
        End If
        If index > Me.dgvContacts.RowCount - 1 Then index = Me.dgvContacts.RowCount - 1
        If index < 0 Then index = 0
        Me.SetSelectedIndex(index)
    End Sub

    Private Sub RemoveDataGridViewRow(ByVal dgv As DataGridView, ByVal index As Integer)
        If index >= 0 AndAlso index < dgv.RowCount Then dgv.Rows.RemoveAt(index)
    End Sub

    Private Sub SearchContact(ByVal text As String)
        Me.Filter(text)
    End Sub

    Private Sub FilterContacts(ByVal text As String)
        Me.SelectContact(text)
    End Sub

    Private Sub ShowMenu(ByVal menu As ContextMenuStrip, ByVal control As Control, ByVal x As Integer, ByVal y As Integer)
        menu.Show(control, New Point(x, y))
    End Sub

    ''' <summary>A menu entry about the selected contacts is on only while some are selected.</summary>
    Private Sub SetMenuItemEnabled(ByVal item As ToolStripMenuItem)
        item.Enabled = Me.dgvContacts.SelectedRows.Count > 0
    End Sub

    Private Sub BeginWaitThis(ByVal item As ToolStripMenuItem)
        Me.SetMenuItemEnabled(item)
    End Sub
#End Region

#Region "The photo"
    ''' <summary>Shows a photo (Nothing: none); the contact takes it from picImage.Tag when saved.</summary>
    Private Sub SetPhoto(ByVal image As Image)
        Me.picImage.Tag = image
        If image Is Nothing Then
            Me.picImage.Image = Nothing
        Else
            Me.picImage.Image = CType(Me.DrawPhoto(image), Image)
        End If
    End Sub

    Private Sub SetPicture(ByVal image As Image)
        Me.SetPhoto(image)
        Me.SetPhotoDeleted(image Is Nothing)
    End Sub

    Private Sub SetImage(ByVal image As Image)
        Me.SetPhoto(image)
    End Sub

    ''' <summary>The photo was removed (True), so only choosing one is offered.</summary>
    Private Sub SetPhotoDeleted(ByVal deleted As Boolean)
        Me.lblDeletePic.Visible = Not deleted
        Me.tsmiDelPhoto.Enabled = Not deleted
        Me.tsmiEditPhoto.Enabled = Not deleted
    End Sub

    Private Sub SelectPhoto()
        Me.GetImageByFile()
    End Sub

    Private Sub EditPhoto()
        If Me.picImage.Tag Is Nothing Then
            Me.SelectPhoto()
        Else
            Me.ShowImageForm()
        End If
    End Sub

    ''' <summary>Writes text with a dark outline around it, so it reads on any photo.</summary>
    Private Sub DrawStroke(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer)
        For dx As Integer = -1 To 1
            For dy As Integer = -1 To 1
                If dx <> 0 OrElse dy <> 0 Then g.DrawString(text, font, Brushes.DimGray, x + dx, y + dy, StringFormat.GenericTypographic)
            Next
        Next
        g.DrawString(text, font, brush, x, y, StringFormat.GenericTypographic)
    End Sub
#End Region

#Region "The quick-entry panel"
    ''' <summary>The quick-entry panel in front (or, with detail, the editor for the contact).</summary>
    Private Sub SimpleForm(ByVal detail As Boolean, ByVal c As Contact)
        If detail Then
            Me.NewContact(c)
            Return
        End If
        Me.pnlSimple.Visible = True
        Me.pnlSimple.BringToFront()
        Me.txtLastNameSimple.Focus()
    End Sub

    Private Sub SetIsFromBigIcon()
        Me.isFromBigIcon = Me.pnlSimple.Visible
    End Sub

    Private Sub CreateSimpleContact()
        Me.CreateContact()
    End Sub

    ''' <summary>The quick-entry contact waits to be added (AddContact(Nothing) adds it).</summary>
    Private Sub SetSimpleContact(ByVal c As Contact)
        Me.mSimpleContact = c
    End Sub

    ''' <summary>
    ''' Runs on the save worker: the quick-entry contact is written to the phone, in the group the
    ''' quick-entry group box names.
    ''' </summary>
    Private Function SaveSimpleContact(ByVal c As Contact) As Boolean
        If c Is Nothing Then c = Me.mSimpleContact
        If c Is Nothing Then Return False
        Me.mSimpleContact = Nothing
        Dim groups As New List(Of ContactGroup)
        Dim group As ContactGroup = Me.deviceContacts.GetGroupByName(Me.GetCurrentGroup())
        If group IsNot Nothing Then
            If Not group.Members.Contains(c.Identifier) Then group.Members.Add(c.Identifier)
            groups.Add(group)
        End If
        Return Me.deviceContacts.Changes(New List(Of Contact)(New Contact() {c}), groups, New SyncConflictEventHandler(AddressOf Me.OnSyncConflict))
    End Function

    Private Sub ShowContactInfo(ByVal control As Control, ByVal c As Contact)
        control.Visible = True
        Me.NewContact(c)
    End Sub

    ''' <summary>What was typed in the quick-entry panel goes into the editor.</summary>
    Private Sub LoadSimpleToDetail()
        Me.txtLastName.Text = Me.txtLastNameSimple.Text
        Me.txtFirstName.Text = Me.txtFirstNameSimple.Text
        Dim c As Contact = Me.GetCurrentContact()
        If c Is Nothing Then Return
        If Me.txtMobilePhoneSimple.Text.Trim().Length > 0 Then
            Dim phone As New ContactItem()
            phone.ChangeType = ChangeType.Add
            phone.LabelType = LabelType.Mobile
            phone.Value = Me.txtMobilePhoneSimple.Text.Trim()
            c.PhoneNumbers.Add(phone)
        End If
        If Me.txtEmailSimple.Text.Trim().Length > 0 Then
            Dim email As New ContactItem()
            email.ChangeType = ChangeType.Add
            email.LabelType = LabelType.Work
            email.Value = Me.txtEmailSimple.Text.Trim()
            c.Emails.Add(email)
        End If
        For Each control As Control In Me.pnl_Container.Controls
            If TypeOf control Is ContactBase Then CType(control, ContactBase).CurrentContact = c
        Next
    End Sub

    Private Sub ShowiCloudBackup()
        Me.pnliCloudNotify.Visible = True
        Me.pnliCloudNotify.BringToFront()
    End Sub
#End Region

#Region "Import, export, sync"
    ''' <summary>Adds the contacts of vCard files to the phone, in the group selected in the tree.</summary>
    Private Sub ImportFromvCard()
        Me.CloseEditingMode(False, Nothing)
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "vCard (*.vcf)|*.vcf|" & My.Resources.AllFileFilter
        ofd.Multiselect = True
        If ofd.ShowDialog() <> DialogResult.OK Then Return
        Me.Loading = LoadType.Importing
        Me.mOperateType = OperateType.ImportvCard
        Me.StartSave(ofd.FileNames)
    End Sub

    Private Sub AddGroup()
        Me.AddNode()
    End Sub

    Private Sub ExportTovCard(ByVal all As Boolean)
        Me.ExportAsvCard(all)
    End Sub

    Private Sub ImportFromOutlook()
        Me.CloseEditingMode(False, Nothing)
        Me.Loading = LoadType.Importing
        Me.mOperateType = OperateType.ImportOutlook
        Me.StartSave(Nothing)
    End Sub

    ''' <summary>Writes the phone's contacts into the mail program.</summary>
    Private Sub ExportToOutlook()
        Me.BeginWork(False)
        Dim succeed As Boolean = quameVik.ContactHelper.ExportToOutlook(Me.deviceContacts, New quameVik.SyncEventHandler(AddressOf Me.OnSyncProgress), New SyncConflictEventHandler(AddressOf Me.OnSyncConflict))
        Me.pnlProgress.Visible = False
        Me.BeginWork(True)
        If succeed Then Me.mApplication.ShowMainTipForm(Language.GetString(649))
    End Sub

    Private Sub ExportAllToDB()
        Me.ExportToDB()
    End Sub

    ''' <summary>
    ''' Adds the contacts of backup files to the phone (none given: the newest backup in the backup
    ''' folder), then reads the list again.
    ''' </summary>
    Private Sub LoadDataByDB(ByVal files As String())
        If files Is Nothing OrElse files.Length = 0 Then
            Dim backups As String() = If(IO.Directory.Exists(Folder.BackupFolder), IO.Directory.GetFiles(Folder.BackupFolder, "Contact_Backup_*.db"), New String() {})
            If backups.Length = 0 Then Return
            Array.Sort(backups, Function(a, b) IO.File.GetLastWriteTime(b).CompareTo(IO.File.GetLastWriteTime(a)))
            files = New String() {backups(0)}
        End If
        Me.BeginWork(False)
        For Each strFile As String In files
            Me.deviceContacts.LoadFromDB(strFile, New SyncConflictEventHandler(AddressOf Me.OnSyncConflict))
        Next
        Me.BeginWork(True)
        Me.LoadContacts()
    End Sub

    Private Sub SendToDevice(ByVal strFile As String)
        Me.LoadDataByDB(New String() {strFile})
    End Sub

    ''' <summary>Saves the contact shown (readOnly: with the group of the tree) on the save worker.</summary>
    Private Sub SaveChanges(ByVal blnReadOnly As Boolean, ByVal c As Contact)
        Me.mOperateType = OperateType.SaveContact
        Me.StartSave(New Object() {blnReadOnly, c})
    End Sub

    ''' <summary>A group renamed or deleted is written on the update worker.</summary>
    Private Sub SaveGroup(ByVal group As ContactGroup)
        If group.ChangeType = ChangeType.Deleted Then
            Me.mOperateType = OperateType.DeleteGroup
            Me.mDeleteGroupNode = Me._editingNode
        Else
            Me.mOperateType = OperateType.EditGroup
        End If
        Me.StartUpdate(group)
    End Sub

    Private Sub DeleteContacts(ByVal contacts As List(Of Contact))
        Me.mOperateType = OperateType.DeleteContact
        Me.StartUpdate(contacts)
    End Sub

    ''' <summary>Contacts join a group: the group is written.</summary>
    Private Sub AddContactsToGroup(ByVal contacts As List(Of Contact), ByVal group As ContactGroup)
        Me.mOperateType = OperateType.AddToGroup
        Me.StartUpdate(New Object() {contacts, group})
    End Sub

    ''' <summary>Contacts left a group: the group is written and their rows leave the list.</summary>
    Private Sub RemoveContactsFromGroup(ByVal group As ContactGroup)
        Me.mOperateType = OperateType.RemoveFromGroup
        Me.StartUpdate(group)
    End Sub
#End Region

End Class

''' <summary>
''' What the contacts page calls on the framework's controls: a label's text without its "&amp;"
''' read as a mnemonic, and the main window's note of a record added for the cloud.
''' </summary>
Friend Module ContactFormExtensions
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetTextWithoutMnemonic(ByVal label As Label, ByVal text As String)
        label.UseMnemonic = False
        label.Text = text
    End Sub

    <System.Runtime.CompilerServices.Extension()> _
    Public Function iCloudSyncManage(ByVal application As IApplication) As iCloudSyncManager
        Return iCloudSyncManager.Instance
    End Function
End Module

''' <summary>
''' Keeps the records added on the phone since the program started, per kind ("contacts" ...),
''' for the cloud sync to hand on; the program reaches no cloud service, so they stay listed.
''' </summary>
Friend NotInheritable Class iCloudSyncManager
    Public Shared ReadOnly Instance As New iCloudSyncManager()
    Private ReadOnly mAdded As New Dictionary(Of String, List(Of Object))

    Public Sub NotityAdd(ByVal record As Object, ByVal kind As String)
        SyncLock mAdded
            If Not mAdded.ContainsKey(kind) Then mAdded(kind) = New List(Of Object)
            mAdded(kind).Add(record)
        End SyncLock
    End Sub
End Class

''' <summary>The contacts page's group boxes: the group a box shows, and showing one.</summary>
Friend NotInheritable Class ContactFunc
    ''' <summary>The group a box shows; its first entry (all contacts, or none) names no group.</summary>
    Public Shared Function GetSelectedCurrentGoup(ByVal combo As ComboBox) As String
        If combo.SelectedIndex <= 0 Then Return String.Empty
        Return combo.Text
    End Function

    Public Shared Sub SelectCurrentCboGroup(ByVal combo As ComboBox, ByVal groupName As String)
        For i As Integer = 0 To combo.Items.Count - 1
            If CStr(combo.Items(i)) = groupName Then
                combo.SelectedIndex = i
                Return
            End If
        Next
        If combo.Items.Count > 0 Then combo.SelectedIndex = 0
    End Sub
End Class
End Namespace
