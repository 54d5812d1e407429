Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' Members the pieces of the contacts screen call and none of them holds; each goes to what the
''' screen's other pieces already do (mvarContactDB is the phone's contact list they work on).
''' </summary>
Partial Public Class frmContact

#Region "Setup (frmContact.InitControls)"
    ''' <summary>The screen runs from its template: no loading picture came with its layout.</summary>
    Private ReadOnly Property IsMouldMode As Boolean
        Get
            Return pbLoading IsNot Nothing AndAlso pbLoading.Image Is Nothing
        End Get
    End Property

    ''' <summary>The tree offers the group menu, the list the contact menu.</summary>
    Private Sub InitContactMenus()
        If tvwDevice IsNot Nothing Then tvwDevice.ContextMenuStrip = cmsOperate
        If dgvContacts IsNot Nothing Then dgvContacts.ContextMenuStrip = cmsForContact
    End Sub

    ''' <summary>The search button's text, in the user's language.</summary>
    Private Sub SetSearchButtonText(ByVal key As String)
        If btnSearch IsNot Nothing Then btnSearch.Text = Me.Language.GetString(key)
    End Sub

    ''' <summary>Builds the contact list of a contacts screen.</summary>
    Private Sub InitDataGridView(ByVal owner As frmContact)
        owner.InitDataGridView(owner.Name)
    End Sub

    ''' <summary>An empty contact list shows its no-data notice.</summary>
    Private Sub SetNoContactNotificationIcon(ByVal owner As frmContact)
        owner.dgvContacts.tbShowNoData = True
    End Sub

    ''' <summary>The quick-add panel starts hidden; its group box offers the phone's groups.</summary>
    Private Sub InitQuickAddPanel(ByVal owner As frmContact)
        owner.pnlSimple.Visible = False
        owner.cboGroupSimple.Items.Clear()
        owner.cboGroupSimple.Items.Add("")
        If owner.mvarContactDB Is Nothing Then Return
        For Each group As ContactGroup In owner.mvarContactDB.Groups
            owner.cboGroupSimple.Items.Add(group.Name)
        Next
    End Sub

    ''' <summary>
    ''' The add-field menu (cmenu): one item for each kind of field a contact has; choosing one adds
    ''' its field box to the editor.
    ''' </summary>
    Private Sub InitAddFieldMenus()
        cmenu = New tbContextMenuStrip()
        Dim kinds As ItemType() = {ItemType.Phone, ItemType.Email, ItemType.Address, ItemType.URL, ItemType.IM, ItemType.Birthday, ItemType.Dates, ItemType.Related, ItemType.Note}
        Dim names As String() = {"Phone", "Email", "Address", "URL", "IM", "Birthday", "Dates", "Related", "Note"}
        For i As Integer = 0 To kinds.Length - 1
            ' The kinds have several names each, so the item names are given, not ToString().
            Dim item As New ToolStripMenuItem(Me.Language.GetString(names(i)))
            item.Name = names(i)
            item.Tag = kinds(i)
            AddHandler item.Click, AddressOf AddFieldMenu_Click
            cmenu.Items.Add(item)
        Next
    End Sub

    Private Sub AddFieldMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim box As ContactBase = CreateContactItem(CType(CType(sender, ToolStripMenuItem).Tag, ItemType), CurrentContact())
        pnl_Container.Controls.Add(box)
        pnl_Container.ScrollControlIntoView(box)
        UpdateSaveState()
    End Sub

    ''' <summary>Shows or hides the notice to sync contacts with iCloud.</summary>
    Private Sub SetiCloudNotify(ByVal show As Boolean)
        If pnliCloudNotify Is Nothing Then Return
        pnliCloudNotify.Visible = show
        If show Then pnliCloudNotify.BringToFront() Else pnliCloudNotify.SendToBack()
    End Sub
#End Region

#Region "Tree and list (frmContact.ToolBarAndGroupMenu, frmContact.SaveImmediately, frmContact.ImportExport, frmContact.Workers)"
    Private Delegate Sub RemoveContactRowHandler(ByVal lst As List(Of Contact))
    Private Delegate Sub SetProgressVisibleHandler(ByVal value As Boolean)

    Private Sub ChangeContactImage()
        ChangeImage()
    End Sub

    Private Sub LocateByChar(ByVal value As String)
        SearchRowByKeyCode(value)
    End Sub

    ''' <summary>A menu item about the selected contacts shows only while some are selected.</summary>
    Private Sub UpdateMenuItemVisible(ByVal item As ToolStripMenuItem)
        item.Visible = dgvContacts.SelectedRows.Count > 0
    End Sub

    ''' <summary>Sends the contacts and the group they were put in ({contacts, group}) to the phone.</summary>
    Private Sub RenewContactList(ByVal args As Object())
        mvarContactDB.Changes(CType(args(0), List(Of Contact)), CType(args(1), ContactGroup))
        RefreshForm()
    End Sub

    Private Sub CreateNewGroup(ByVal arg As Object)
        CreateGroup()
    End Sub

    ''' <summary>Deletes the group of the selected tree node.</summary>
    Private Sub DeleteGroup()
        If tvwDevice.SelectedNode IsNot Nothing AndAlso TypeOf tvwDevice.SelectedNode.Tag Is ContactGroup Then
            DeleteGroup(tvwDevice.SelectedNode)
        End If
    End Sub

    ''' <summary>Takes the selected contacts out of the selected group.</summary>
    Private Sub RemoveFromGroup()
        DeleteContacts()
    End Sub

    Private Sub ShowContactInfo()
        ShowContact(CurrentContact())
    End Sub

    ''' <summary>Saves the contact shown in the editor to the phone.</summary>
    Private Sub SaveContact()
        Save()
    End Sub

    Private Sub tvwDevice_AfterEdited(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        OnGroupNodeRenamed(sender, e)
    End Sub

    Private Function GetContactFromRow(ByVal row As DataGridViewRow) As Contact
        Return TryCast(row.Tag, Contact)
    End Function

    Private Function GetSelectedGroup(ByVal isNewContact As Boolean) As ContactGroup
        Return CType(SelectedGroup(isNewContact), ContactGroup)
    End Function

    ''' <summary>Copies the editor into the contact; returns the groups whose members changed.</summary>
    Private Function GetDefaultGroupsByGroup(ByVal c As Contact, ByVal group As ContactGroup) As List(Of ContactGroup)
        Return SaveContact(c, group)
    End Function

    ''' <summary>The group the quick-add panel names.</summary>
    Private Function GetName() As String
        Return cboGroupSimple.Text
    End Function

    Private Function GetEditingContact() As Contact
        Return CurrentContact()
    End Function

    Private Function AddContact(ByVal c As Contact) As Integer
        Return AddContactRow(c)
    End Function

    Private Sub dgvContacts_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        dgv_SelectionChanged(sender, e)
    End Sub

    Private Sub SelectRowByIndex(ByVal index As Integer)
        SelectRow(index)
    End Sub

    ''' <summary>The contacts of a grouping node are shown as its tool tip.</summary>
    Private Sub SetNodeTip(ByVal node As tbTreeNode, ByVal names As List(Of String))
        If mNodeTip Is Nothing Then mNodeTip = New ToolTip()
        mNodeTip.SetToolTip(node, String.Join(Environment.NewLine, names.ToArray()))
    End Sub

    Private mNodeTip As ToolTip

    ''' <summary>A contact to be written is on the phone already (the contact list's conflict event).</summary>
    Private Sub iPhoneContact_SyncConflictEvent(ByVal e As SyncConflictEventArgs)
        OnConflictResolve(e)
    End Sub

    ''' <summary>The list of a node is built again from the phone's contacts.</summary>
    Private Sub LoadContactList(ByVal keepSelection As Boolean)
        Dim index As Integer = If(dgvContacts.CurrentRow Is Nothing, 0, dgvContacts.CurrentRow.Index)
        dgvContacts.Rows.Clear()
        Dim group As ContactGroup = TryCast(If(tvwDevice.SelectedNode Is Nothing, Nothing, tvwDevice.SelectedNode.Tag), ContactGroup)
        For Each c As Contact In mvarContactDB.Contacts
            If group Is Nothing OrElse group.Members.Contains(c.Identifier) Then AddContactRow(c)
        Next
        If keepSelection Then SelectRow(index)
        RefreshForm()
    End Sub

    Private Sub ReloadContacts()
        mvarContactDB.Load()
        RefreshGroupNodes()
        LoadContactList(False)
    End Sub

    Private Sub LoadNewContacts()
        LoadContactList(True)
    End Sub

    ''' <summary>The tree holds a node for each of the phone's groups, with its count.</summary>
    Private Sub RefreshGroupNodes()
        Dim nodes As New List(Of tbTreeNode)
        For Each node As tbTreeNode In tvwDevice.Nodes
            If TypeOf node.Tag Is ContactGroup AndAlso Not mvarContactDB.Groups.Contains(CType(node.Tag, ContactGroup)) Then nodes.Add(node)
        Next
        For Each node As tbTreeNode In nodes
            tvwDevice.Nodes.Remove(node)
        Next
        For Each group As ContactGroup In mvarContactDB.Groups
            Dim found As Boolean = False
            For Each node As tbTreeNode In tvwDevice.Nodes
                If node.Tag Is group Then found = True
            Next
            If Not found Then AddGroupNode(group)
        Next
        RefreshForm()
    End Sub

    Private Sub RefreshGroups()
        RefreshGroupNodes()
    End Sub

    Private Sub RefreshValuesByIndex()
        ShowContact(CurrentContact())
    End Sub

    ''' <summary>A job ends: the progress bar goes and the screen takes input again (True).</summary>
    Private Sub EndWork(ByVal enable As Boolean)
        pgbProgress.Visible = False
        pgbProgress.tbPlayValue = 0
        SetControlsEnabled(enable)
    End Sub

    Private Sub SetControlsEnabled(ByVal value As Boolean)
        tvwDevice.Enabled = value
        dgvContacts.Enabled = value
        btnImport.Enabled = value
        btnExport.Enabled = value
        btnRefresh.Enabled = value
        btnNewContact.Enabled = value
        SetReadOnly(Not value)
    End Sub
#End Region

#Region "Import, export and sync (frmContact.ImportExport, frmContact.Workers)"
    ''' <summary>A record to be written is on the phone already: the user chooses what to keep.</summary>
    Private Sub OnConflictResolve(ByVal e As SyncConflictEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New SyncConflictEventHandler(AddressOf OnConflictResolve), e)
            Return
        End If
        If cfm Is Nothing Then cfm = New frmContactConfirm(Me.mApplication)
        Dim des As Contact = TryCast(e.DesData, Contact)
        If des IsNot Nothing Then cfm.Contact = des.FullName
        cfm.ShowDialog(Me)
        e.SelectType = cfm.SelectType
        e.UnPrompt = cfm.UnPrompt
    End Sub

    Private Sub OnSyncConflict(ByVal e As SyncConflictEventArgs)
        OnConflictResolve(e)
    End Sub

    ''' <summary>A sync step: the progress bar and the current file show how far it is.</summary>
    Private Sub OnSync(ByVal e As SyncEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New SyncEventHandler(AddressOf OnSync), e)
            Return
        End If
        pgbProgress.Visible = True
        pgbProgress.tbPlayValue = If(e.Total = 0, 0, e.Current * 100 \ e.Total)
        lblCurrentFile.Text = e.StateText
    End Sub

    Private Sub OnSyncProgress(ByVal e As SyncEventArgs)
        OnSync(e)
    End Sub

    ''' <summary>Copies the phone's contacts into Outlook.</summary>
    Private Function ExportToOutlook(ByVal arg As Object) As Boolean
        Return ContactHelper.ExportToOutlook(mvarContactDB, AddressOf OnSync, AddressOf OnConflictResolve)
    End Function

    ''' <summary>
    ''' Writes contacts to vCard files in a folder the user picks: the selected ones (selected) or
    ''' the one given, else all of the list; True when written.
    ''' </summary>
    Private Function ExportContacts(ByVal selected As Boolean, ByVal c As Contact) As Boolean
        Dim path As String = CStr(Me.Invoke(New Func(Of String)(AddressOf AskExportFolder)))
        If String.IsNullOrEmpty(path) Then Return False
        Dim contacts As New List(Of Contact)
        If c IsNot Nothing Then
            contacts.Add(c)
        ElseIf selected Then
            contacts.AddRange(GetCurrentSelectContactList())
        Else
            contacts.AddRange(mvarContactDB.Contacts)
        End If
        ContactHelper.ExportTovCard(path, contacts, mvarContactDB)
        Return True
    End Function

    Private Function AskExportFolder() As String
        Using dlg As New FolderBrowserDialog()
            If dlg.ShowDialog(Me) = DialogResult.OK Then Return dlg.SelectedPath
        End Using
        Return String.Empty
    End Function

    ''' <summary>The bottom bar (progress and status) shows or goes.</summary>
    Private Sub ShowBottomBar(ByVal show As Boolean)
        pnlProgress.Visible = show
    End Sub

    Private Sub OpenBottomBar(ByVal show As Boolean, ByVal arg As Object)
        ShowBottomBar(show)
    End Sub

    ''' <summary>Set once the phone's list has been read into the screen.</summary>
    Private Property HasIndexed As Boolean
        Get
            Return blnLoaded
        End Get
        Set(ByVal value As Boolean)
            blnLoaded = value
        End Set
    End Property

    ''' <summary>Whether the refresh button may read the list again.</summary>
    Private Property AllowRefresh As Boolean
        Get
            Return btnRefresh.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnRefresh.Enabled = value
        End Set
    End Property

    ''' <summary>The folder the contact backups of the phones are kept in.</summary>
    Private ReadOnly Property LogPath As String
        Get
            Return Folder.BackupFolder
        End Get
    End Property

    ''' <summary>
    ''' Adds contacts to the phone: from a vCard or backup file (strFile), or, with none, from the
    ''' newest backup of the phones; then reads the list again.
    ''' </summary>
    Private Sub ImportFrom(ByVal strFile As String)
        If String.IsNullOrEmpty(strFile) Then
            Dim backups As String() = If(IO.Directory.Exists(LogPath), IO.Directory.GetFiles(LogPath, "*.db"), New String() {})
            If backups.Length = 0 Then Return
            Array.Sort(backups, Function(a, b) IO.File.GetLastWriteTime(b).CompareTo(IO.File.GetLastWriteTime(a)))
            strFile = backups(0)
        End If
        If strFile.EndsWith(".vcf", StringComparison.OrdinalIgnoreCase) Then
            ContactHelper.ImportFromvCard(New String() {strFile}, mvarContactDB, AddressOf OnConflictResolve, Nothing, GetName())
        Else
            mvarContactDB.LoadFromDB(strFile, AddressOf OnConflictResolve, True)
        End If
        ReloadContacts()
    End Sub

    ''' <summary>The list, the tree and the editor are emptied before the list is read again.</summary>
    Private Sub ResetView()
        dgvContacts.Rows.Clear()
        ShowContact(Nothing)
    End Sub

    ''' <summary>Adds the contacts of vCard files the user picks to the phone.</summary>
    Private Sub ImportVCards()
        Using ofd As New OpenFileDialog()
            ofd.Filter = "vCard (*.vcf)|*.vcf"
            ofd.Multiselect = True
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Return
            ContactHelper.ImportFromvCard(ofd.FileNames, mvarContactDB, AddressOf OnConflictResolve, Nothing, GetName())
        End Using
        ReloadContacts()
    End Sub

    Private Sub SaveSelectedToOutlook()
        ExportToOutlook(Nothing)
    End Sub

    Private Sub SaveGroupToOutLook()
        ExportToOutlook(Nothing)
    End Sub

    ''' <summary>Writes the selected contacts to vCard files.</summary>
    Private Sub SaveSelectToFile()
        ExportContacts(True, Nothing)
    End Sub

    ''' <summary>Adds the contacts of a backup file the user picks to the phone.</summary>
    Private Sub ImportFromOldDB()
        Using ofd As New OpenFileDialog()
            ofd.Filter = "*.db|*.db"
            If IO.Directory.Exists(LogPath) Then ofd.InitialDirectory = LogPath
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Return
            ImportFrom(ofd.FileName)
        End Using
    End Sub
#End Region


#Region "Transfers (frmContact.FilterAndTransfers)"
    ''' <summary>The import runs on this worker (its work is frmContact.Workers's bgwSave_DoWork job, Import).</summary>
    Friend WithEvents bgwImport As New BackgroundWorker()
    ''' <summary>The line that tells how far an import or a save beside the list is.</summary>
    Friend WithEvents lblImportMessage As New tbLabel()
    ''' <summary>The mail bar beside the contacts, off while a transfer runs.</summary>
    Friend WithEvents tbMails As New tbPanel()

    Private Delegate Function FuncCallback() As String

    ''' <summary>Language keys of the transfer texts.</summary>
    Private Const LNG_MSG_PREARING_DATA As String = "_Messages.PrepareData"
    Private Const MSG_EXPORT_CONTACT_PROGRESS As String = "_Messages.ExportContactProgress"
    Private Const LNG_MSG_IMPORT_CONTACT_PROGRESS As String = "_Messages.ImportContactProgress"
    Private Const LNG_MSG_SAVING_CONTACT As String = "_Messages.SavingContact"
    Private Const MSG_SAVE_CONTACT As String = "_Messages.SaveContact"
    Private Const LNG_SELECT_MENU As String = "_Menus.SelectContact"
    Private Const LNG_DELETE_SIGNLE_MENU As String = "_Menus.DeleteContact"
    Private Const LNG_DELETE_MULTI_MENU As String = "_Menus.DeleteContacts"

    Private mCanClose As Boolean = True

    ''' <summary>False while a transfer runs: the screen then refuses to close.</summary>
    Private Property CanClose As Boolean
        Get
            Return mCanClose
        End Get
        Set(ByVal value As Boolean)
            mCanClose = value
        End Set
    End Property

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If Not mCanClose AndAlso e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>The new-contact button (the other version's btnNew).</summary>
    Private ReadOnly Property btnNew As tbButton
        Get
            Return btnNewContact
        End Get
    End Property

    ''' <summary>The quick-add phone number box (the other version's masked box).</summary>
    Private ReadOnly Property mskPhoneNumberSimple As tbTextBox
        Get
            Return txtMobilePhoneSimple
        End Get
    End Property

    ''' <summary>The tree's group nodes show their current member counts.</summary>
    Private Sub InitializeContactsPanels(ByVal tree As tbTreeView)
        For Each node As tbTreeNode In tree.Nodes
            If TypeOf node.Tag Is ContactGroup Then node.NodeNumber = CType(node.Tag, ContactGroup).Members.Count
        Next
    End Sub

    ''' <summary>The editor takes input (True) or not; its save and reset buttons follow.</summary>
    Private Sub SetEditMode(ByVal editing As Boolean)
        SetReadOnly(Not editing)
        btnSave.Enabled = editing
        btnReset.Enabled = editing
    End Sub

    ''' <summary>Saves a contact (Nothing: the one shown in the editor) to the phone.</summary>
    Private Sub SaveContacts(ByVal c As Contact)
        If c Is Nothing Then c = CurrentContact()
        If c Is Nothing Then Return
        Save(c.ChangeType = ChangeType.Add, c)
    End Sub
#End Region

#Region "Editor and list (frmContact.ButtonHandlers)"
    ''' <summary>The tool bar above the editor (the other version's pnlTool): the group info panel.</summary>
    Private ReadOnly Property pnlTool As tbPanel
        Get
            Return pnlGroupInfo
        End Get
    End Property

    Private Function CreateItemControl(ByVal kind As ItemType, ByVal c As Contact) As ContactBase
        Return CreateContactItem(kind, c)
    End Function

    Private Function GetLabelTypeText(ByVal kind As LabelType) As String
        Return GetLabelText(kind)
    End Function

    ''' <summary>The editor takes no input (True) or takes it again (False).</summary>
    Private Sub SetEditLocked(ByVal locked As Boolean)
        SetReadOnly(locked)
    End Sub

    ''' <summary>
    ''' The one contact list of the phone, under each name the screen's pieces read it by.
    ''' </summary>
    Private Sub UseContactDB(ByVal db As iPhoneContact)
        mvarContactDB = db
        m_Device = db
        m_iPhoneContact = db
        iPhoneContact = db
    End Sub

    ''' <summary>
    ''' Reads the phone's contacts and groups and shows them (the quick-add panel too when
    ''' showSimple); node, when a tree node, is selected afterwards.
    ''' </summary>
    Private Sub LoadContacts(ByVal showSimple As Boolean, ByVal node As Object)
        If mvarContactDB Is Nothing Then UseContactDB(New iPhoneContact(mDevice))
        ResetView()
        mvarContactDB.Load()
        RefreshGroupNodes()
        If TypeOf node Is tbTreeNode Then tvwDevice.SelectedNode = CType(node, tbTreeNode)
        LoadContactList(False)
        pnlSimple.Visible = showSimple
        If showSimple Then pnlSimple.BringToFront()
    End Sub

    Private Sub RefreshGroupView()
        RefreshGroupNodes()
    End Sub

    Private Sub RefreshContacts()
        LoadContacts(False, tvwDevice.SelectedNode)
    End Sub

    ''' <summary>The delete button of a group node deletes the group.</summary>
    Private Sub Page_GoBack(ByVal node As tbTreeNode)
        If node IsNot Nothing AndAlso TypeOf node.Tag Is ContactGroup Then DeleteGroup(node)
    End Sub

    ''' <summary>A new, empty contact in the editor.</summary>
    Private Sub Default_CreateContact()
        ShowNewContact(Nothing)
    End Sub

    Private Sub LoadContactEditor(ByVal c As Contact)
        ShowContact(c)
    End Sub

    ''' <summary>The name is edited: the last-name box takes the text.</summary>
    Private Sub BeginEditName()
        txtLastName.ReadOnly = False
        txtLastName.Focus()
    End Sub

    ''' <summary>A new contact (c, or an empty one) gets a row and is shown in the editor.</summary>
    Private Sub ShowNewContact(ByVal c As Contact)
        If c Is Nothing Then
            c = New Contact()
            c.ChangeType = ChangeType.Add
        End If
        SelectRow(AddContactRow(c))
        ShowContact(c)
        SetReadOnly(False)
        txtLastName.Focus()
    End Sub

    ''' <summary>What was typed in the quick-add panel goes into the editor's name boxes.</summary>
    Private Sub CopySimpleToDetail()
        txtLastName.Text = txtLastNameSimple.Text
        txtFirstName.Text = txtFirstNameSimple.Text
        Dim c As Contact = CurrentContact()
        If c Is Nothing Then Return
        FillSimpleItems(c)
        DisplayContact(New List(Of Contact)(New Contact() {c}))
    End Sub

    ''' <summary>The quick-add phone number and e-mail go into a contact.</summary>
    Private Sub FillSimpleItems(ByVal c As Contact)
        If txtMobilePhoneSimple.Text.Trim().Length > 0 Then
            Dim phone As New ContactItem()
            phone.ChangeType = ChangeType.Add
            phone.LabelType = LabelType.Mobile
            phone.Value = txtMobilePhoneSimple.Text.Trim()
            c.PhoneNumbers.Add(phone)
        End If
        If txtEmailSimple.Text.Trim().Length > 0 Then
            Dim email As New ContactItem()
            email.ChangeType = ChangeType.Add
            email.LabelType = LabelType.Other
            email.Value = txtEmailSimple.Text.Trim()
            c.Emails.Add(email)
        End If
    End Sub

    ''' <summary>The quick-add panel becomes a new contact in the list (AddContacts saves it).</summary>
    Private Sub FillSimpleContact()
        Dim c As New Contact()
        c.ChangeType = ChangeType.Add
        c.LastName = txtLastNameSimple.Text.Trim()
        c.FirstName = txtFirstNameSimple.Text.Trim()
        FillSimpleItems(c)
        SelectRow(AddContactRow(c))
    End Sub

    ''' <summary>Saves the new contact of the current row (or the one given) to the phone.</summary>
    Private Sub AddContacts(ByVal arg As Object)
        SaveContacts(TryCast(arg, Contact))
    End Sub

    ''' <summary>The editor shows the contact as it stands; a new contact never saved leaves the list.</summary>
    Private Sub CancelEdit()
        Dim c As Contact = CurrentContact()
        If c IsNot Nothing AndAlso c.ChangeType = ChangeType.Add AndAlso dgvContacts.CurrentRow IsNot Nothing Then
            dgvContacts.Rows.Remove(dgvContacts.CurrentRow)
            c = CurrentContact()
        End If
        ShowContact(c)
        btnSave.Enabled = False
        btnCancel.Enabled = False
    End Sub

    ''' <summary>The export-selected item names how many contacts it exports, and is off with none.</summary>
    Private Sub InitExportMenu(ByVal item As ToolStripMenuItem)
        item.Enabled = dgvContacts.SelectedRows.Count > 0
    End Sub

    ''' <summary>The tool buttons follow the list: delete and export need contacts.</summary>
    Private Sub UpdateToolButtons()
        btnDelete.Enabled = dgvContacts.SelectedRows.Count > 0
        btnExport.Enabled = dgvContacts.Rows.Count > 0
    End Sub

    ''' <summary>Only the rows whose contact fits the text stay visible (all with none).</summary>
    Private Sub SearchContacts(ByVal text As String)
        For Each row As DataGridViewRow In dgvContacts.Rows
            Dim c As Contact = TryCast(row.Tag, Contact)
            If c Is Nothing Then Continue For
            Dim fits As Boolean = text.Length = 0 OrElse c.FullName.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0
            If Not fits Then
                For Each item As ContactItem In c.PhoneNumbers
                    If item.Value IsNot Nothing AndAlso item.Value.Contains(text) Then fits = True
                Next
            End If
            row.Visible = fits
        Next
    End Sub
#End Region
End Class
End Namespace
