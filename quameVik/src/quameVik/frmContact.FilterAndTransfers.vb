' Filters the contact grid by search text and drives the form while import and save jobs run on
' background workers. A row matches on name, notes, phone numbers or a pinyin abbreviation prefix
' of the combined name. Callbacks from the transfer re-invoke themselves on the UI thread, update
' the progress bar and labels, and pass cancel and conflict choices back through their event
' arguments. EnableTransfers(False) runs before a worker starts, so the busy flag and disabled
' controls match the job in progress.
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

    ''' <summary>
    ''' Created on the first sync conflict and reused for later ones.
    ''' </summary>
    Private mfrmConfirm As frmContactConfirm
    Private mAskUser As AskType
    ''' <summary>
    ''' SetCurrentFile reads this during Exporting and Importing and turns it into e.Cancel for the
    ''' running transfer.
    ''' </summary>
    Private mIsCanceled As Boolean
    Private mIsBusy As Boolean
    ''' <summary>
    ''' Stopped while the conflict dialog is open and restarted afterwards unless mExitImmediately
    ''' is set.
    ''' </summary>
    Private mTimerCloseNotify As System.Timers.Timer
    Private mExitImmediately As Boolean

    Private Sub frmContact_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Me.pnlSimple.Visible = False
        ' CancelAsync only signals the import worker; the worker's own code must notice the
        ' request.
        Me.bgwImport.CancelAsync()
        Me.tlpMain.Visible = True
    End Sub
    ''' <summary>
    ''' Name, notes and phone checks use case-sensitive Contains. Only the pinyin check ignores case
    ''' and needs a prefix match. For LastName "Li" and FirstName "Wei", the query "iW" matches the
    ''' joined text "LiWei".
    ''' </summary>
    Private Function FilterItems(ByVal objContact As Contact, ByVal query As String) As Boolean
        If objContact.LastName.Contains(query) Then
            Return True
        End If

        If objContact.Notes.Contains(query) Then
            Return True
        End If
        If objContact.FirstName.Contains(query) OrElse objContact.LastName.Contains(query) OrElse (objContact.LastName & objContact.FirstName).Contains(query) Then
            Return True
        End If

        For Each item As ContactItem In objContact.PhoneNumbers
            If item.Value.Contains(query) Then
                Return True
            End If
        Next
        ' The pinyin abbreviation is built from last name then first name, the same order as the
        ' joined-name check above.
        Dim strPinyin As String = CStr(PinYinClass.MakePinYin(objContact.LastName & objContact.FirstName, PinYinOptions.Abbr))
        If strPinyin.StartsWith(query, StringComparison.OrdinalIgnoreCase) Then
            Return True
        End If
        Return False
    End Function
    Private Sub DoFilter(ByVal query As String)
        Me.dgvContacts.SuspendLayout()
        ' An empty query shows every row again. Any other query needs each row's Tag to hold a
        ' Contact.
        If query.Length = 0 Then
            For Each r As DataGridViewRow In Me.dgvContacts.Rows
                If Not r.Visible Then
                    r.Visible = True
                End If
            Next
        Else
            For Each r As DataGridViewRow In Me.dgvContacts.Rows
                r.Visible = FilterItems(CType(r.Tag, Contact), query)
            Next
        End If
        Me.dgvContacts.ResumeLayout()
    End Sub
#Region "Transfers progress"
    ''' <summary>
    ''' A value of False marks the form busy and disables its controls.
    ''' </summary>
    Private Sub EnableTransfers(ByVal value As Boolean)
        ' Errors while rebuilding the panels are ignored, so the controls are still toggled and
        ' mIsBusy is still updated.
        Try
            Me.InitializeContactsPanels(Me.tvwDevice)
        Catch ex As Exception

        End Try
        Me.mIsBusy = Not value
        Me.btnDelete.Enabled = value
        Me.btnNew.Enabled = value
        Me.btnRefresh.Enabled = value
        Me.txtSearch.Enabled = value
        Me.btnImport.Enabled = value
        Me.btnExport.Enabled = value
        ' tbMails and btnCancel are only ever disabled here. Passing True leaves them as they
        ' were.
        If Not value Then
            Me.tbMails.Enabled = value
            Me.btnCancel.Enabled = value
        End If
        Me.dgvContacts.Enabled = value
        Me.tvwDevice.Enabled = value
    End Sub
    Private Sub ConflictConfirm_OnConflict(ByVal e As SyncConflictEventArgs)
        ' Invoke blocks the worker until the dialog closes, so UnPrompt and SelectType are set on
        ' e before the worker reads them.
        If Me.InvokeRequired Then
            Me.Invoke(New SyncConflictEventHandler(AddressOf Me.ConflictConfirm_OnConflict), e)
            Exit Sub
        End If
        Me.mTimerCloseNotify.Stop()
        If Me.mfrmConfirm Is Nothing Then
            Me.mfrmConfirm = New frmContactConfirm(Me.mApplication)
        End If

        Me.mfrmConfirm.IsSimple = False
        Me.mfrmConfirm.SelectType = SelectType.Destination
        ' The dialog title is the destination contact's last name and first name, with leading
        ' spaces trimmed from the first name.
        Me.mfrmConfirm.Text = String.Format("{0} {1}", e.DesData.LastName, CStr(e.DesData.FirstName).TrimStart())
        Me.mfrmConfirm.ShowDialog()
        e.UnPrompt = Me.mfrmConfirm.UnPrompt
        e.SelectType = Me.mfrmConfirm.SelectType
        If Not Me.mExitImmediately Then
            Me.mTimerCloseNotify.Start()
        End If
    End Sub
    ''' <summary>
    ''' The form is kept from closing for as long as progress events arrive.
    ''' </summary>
    Private Sub SetCurrentFile(ByVal e As SyncEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New SyncEventHandler(AddressOf Me.SetCurrentFile), e)
            Exit Sub
        End If
        Me.CanClose = False
        If e.Action = ActionType.Exported OrElse e.Action = ActionType.Exporting OrElse e.Action = ActionType.ExportPrepare Then
            Me.pgbProgress.Visible = True
            ' Export progress is scaled to at most 90. With Current 45 and Total 100, integer
            ' division gives 4050 \ 100 = 40. A zero Total is caught before the division.
            If e.Total = 0 Then
                Me.pgbProgress.tbPlayValue = 0
            Else
                Me.pgbProgress.tbPlayValue = e.Current * 90 \ e.Total
            End If
        Else
            Me.pgbProgress.Visible = False
            Me.pgbProgress.tbPlayValue = 0
        End If
        Select Case e.Action
            Case Is = ActionType.ExportPrepare
                Me.lblCurrentFile.Text = Me.Language.GetString(LNG_MSG_PREARING_DATA)
            Case Is = ActionType.Exporting
                Me.lblCurrentFile.Text = String.Format(Me.Language.GetString(MSG_EXPORT_CONTACT_PROGRESS), Welmero.CoreFoundation.Common.StringFormat(e.StateText, 15, True, True, True), e.Current.ToString().PadLeft(e.Total.ToString().Length), e.Total)
                If Me.mIsCanceled Then
                    e.Cancel = True
                End If
            Case Is = ActionType.ImportPrepare
                Me.lblCurrentFile.Text = Me.Language.GetString("_Messages.PrepareDataForImport")
            Case Is = ActionType.Importing
                ' Import progress goes to lblImportMessage rather than lblCurrentFile.
                Me.lblImportMessage.Text = String.Format(Me.Language.GetString(LNG_MSG_IMPORT_CONTACT_PROGRESS), Welmero.CoreFoundation.Common.StringFormat(e.StateText, 15, True, True, True), e.Current.ToString().PadLeft(e.Total.ToString().Length), e.Total)
                If Me.mIsCanceled Then
                    e.Cancel = True
                End If
            Case Is = ActionType.Imported
                Me.lblCurrentFile.Text = Me.Language.GetString("_Messages.ImportedContact")
        End Select
        ' An Imported event updates the label but never reveals the progress panel.
        If Not Me.pnlProgress.Visible AndAlso e.Action <> ActionType.Imported Then
            Me.pnlProgress.Visible = True
        End If
        ' DoEvents lets the labels repaint while the worker waits on Invoke.
        Application.DoEvents()
    End Sub
#End Region

    Private Sub OnImportClick(ByVal c As Object)
        Me.lblCurrentFile.Text = Me.Language.GetString("_Messages.ImportingContact")
        Me.EnableTransfers(False)
        Me.CanClose = False
        ' The argument is passed straight to the import worker after the controls are locked.
        Me.bgwImport.RunWorkerAsync(c)
    End Sub

    Private Sub OnSaveClick(ByVal c As Object)
        ' Replace and update prompts report in lblImportMessage. Every other case uses
        ' lblCurrentFile.
        Select Case Me.mAskUser
            Case AskType.ReplaceDestination, AskType.UpdateSource
                Me.lblImportMessage.Text = Me.Language.GetString(LNG_MSG_SAVING_CONTACT)
            Case Else
                Me.lblCurrentFile.Text = Me.Language.GetString(MSG_SAVE_CONTACT)
        End Select
        Me.EnableTransfers(False)
        ' Edit mode is left as it is when the save is part of closing the form.
        If Me.mAskUser <> AskType.CloseForm Then
            Me.SetEditMode(False)
        End If
        Me.bgwSave.RunWorkerAsync(c)
    End Sub

    ''' <summary>
    ''' The phone number becomes a Mobile item and the email an Other item, both flagged as new.
    ''' Empty fields are still added as items.
    ''' </summary>
    Private Sub OnSimpleContactAddNewClick()
        Dim objContact As Contact = New Contact
        objContact.ChangeType = ChangeType.NewItem
        objContact.FirstName = Me.txtFirstNameSimple.Text
        objContact.LastName = Me.txtLastNameSimple.Text
        Dim ct As ContactItem = New ContactItem
        ct.ChangeType = ChangeType.NewItem
        ct.LabelType = LabelType.Mobile
        ct.Value = Me.mskPhoneNumberSimple.Text
        Dim item As ContactItem = New ContactItem
        item.ChangeType = ChangeType.NewItem
        item.LabelType = LabelType.Other
        item.Value = Me.txtEmailSimple.Text
        objContact.PhoneNumbers.Add(ct)
        objContact.Emails.Add(item)

        Me.SaveContacts(objContact)
    End Sub
    Private Sub ShowContextMenuSimple(ByVal c As ToolStripMenuItem)
        Dim strName As String = ""
        ' With nothing selected, the item is disabled and shows a generic prompt. Otherwise its
        ' text names the first cell of the first selected row.
        If Me.dgvContacts.SelectedRows.Count <= 0 Then
            c.Enabled = False
        Else
            c.Enabled = True
            strName = CStr(Me.dgvContacts.SelectedRows(0).Cells(0).Value)
        End If

        If Me.dgvContacts.SelectedRows.Count = 0 Then
            c.Text = Me.Language.GetString(LNG_SELECT_MENU)
        Else
            If Me.dgvContacts.SelectedRows.Count = 1 Then
                c.Text = String.Format(CStr(Me.Language.GetString(LNG_DELETE_SIGNLE_MENU)), strName)

            Else
                ' For several rows, the text includes that first name and the count of selected
                ' rows.
                c.Text = String.Format(Me.Language.GetString(LNG_DELETE_MULTI_MENU), strName, Me.dgvContacts.SelectedRows.Count)
            End If
        End If
    End Sub
    Private Function GetGroupName() As String
        ' Worker threads can call this; the combo box text is then read on the UI thread through
        ' Invoke.
        If Me.InvokeRequired Then
            Return CStr(Me.Invoke(New FuncCallback(AddressOf Me.GetGroupName)))
        End If
        Dim groupName As String
        groupName = Me.cboGroupSimple.Text
        Return groupName
    End Function
End Class
End Namespace
