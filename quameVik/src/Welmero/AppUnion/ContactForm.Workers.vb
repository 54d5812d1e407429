' Runs a contact form's device work on background workers and handles the edit events that mark
' contacts as changed. The form loads, imports, saves and updates contacts. Each DoWork handler
' branches on mOperateType, and its completion handler reads the same field again on the UI
' thread, so the field must be set before a worker starts and left unchanged until it completes.
' DoWork handlers pass a result through e.Result, and the completion handlers use it to choose
' whether to reload, show panels or show a tip. Exceptions in the work handlers are logged, and
' e.Result is then left unset, which CBool reads as False.
Imports quameVik
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private mApplication As IApplication
    Private mDevice As iPhoneDevice
    Private deviceContacts As iPhoneContact
    ''' <summary>
    ''' Chooses the branch in both the DoWork and completion handlers of the save and update
    ''' workers.
    ''' </summary>
    Private mOperateType As OperateType
    ''' <summary>
    ''' Must be set before a DeleteGroup update starts, because its completion removes this node and
    ''' then clears the field.
    ''' </summary>
    Private mDeleteGroupNode As tbTreeNode
    ''' <summary>
    ''' True only while selected rows are being removed programmatically in
    ''' UpdateContactsWorkerComplete.
    ''' </summary>
    Private mRemovingRows As Boolean

#Region "Edit Events"
    ''' <summary>
    ''' Any edit refreshes the shown contact info, enables Save and Cancel, and hides the iCloud
    ''' notice, because False is passed and no version check is made.
    ''' </summary>
    Private Sub ContactInfo_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateContactInfo(Nothing)
        Me.btnSave.Enabled = True
        Me.btnCancel.Enabled = True
        Me.HideiCloudNotify(False)
    End Sub

    ''' <summary>
    ''' With blnKeep True, the panel stays visible on devices whose VersionNumber is 500 or more.
    ''' For example, 500 keeps it and 499 hides it. With blnKeep False, a visible panel is always
    ''' hidden.
    ''' </summary>
    Private Sub HideiCloudNotify(Optional ByVal blnKeep As Boolean = False)
        If Me.pnliCloudNotify.Visible Then
            If Me.mDevice.VersionNumber >= 500 AndAlso blnKeep Then
                Return
            End If

            Me.pnliCloudNotify.Visible = False
            Me.pnliCloudNotify.SendToBack()
        End If
    End Sub

    Private Sub keyCharBar_SelectedCharChanged(ByVal sender As Object, ByVal e As CharSelectedChangeEventArgs) Handles keyCharBar.SelectedCharChanged
        Me.FilterContacts(e.SelectedChar.ToString())
    End Sub

    ''' <summary>
    ''' Moves from the simple entry panel to the full detail editor and carries over the simple
    ''' fields. Save and Cancel are enabled only if at least one simple field has text. The
    ''' operation type is then reset to None.
    ''' </summary>
    Private Sub lblSeeMore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblSeeMore.Click
        Me.ShowContactInfo(Me.ContactInfoControl, Me.SimpleContact.Contact)
        Me.LoadSimpleToDetail()

        If Me.txtFirstNameSimple.Text.Length > 0 OrElse Me.txtLastNameSimple.Text.Length > 0 OrElse Me.txtMobilePhoneSimple.Text.Length > 0 OrElse Me.txtEmailSimple.Text.Length > 0 Then
            Me.btnSave.Enabled = True
            Me.btnCancel.Enabled = True
            Me.HideiCloudNotify(False)
        End If

        Me.pnlSimple.Visible = False
        Me.pnlSimple.SendToBack()
        Me.mOperateType = OperateType.None
    End Sub

#End Region

#Region "Loading Methods"
    ''' <summary>
    ''' Runs off the UI thread. The Boolean argument is passed back as the result, and the
    ''' completion handler uses it to decide whether the simple panel is shown.
    ''' </summary>
    Private Sub DeviceLoadContactsWorker(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs)
        Try
            deviceContacts.Load()
            e.Result = CBool(e.Argument)
        Catch ex As Exception
            Me.Log("" + ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the group tree after a load. The selected group's text is captured before the nodes
    ''' are cleared, and the node with matching text is reselected. If none matches, the
    ''' all-contacts node is selected. With duplicate names, the last match wins.
    ''' </summary>
    Private Sub DeviceLoadContactsWorkerComplete(ByVal sender As Object, ByVal e As ComponentModel.RunWorkerCompletedEventArgs)
        Dim nodeSelected As tbTreeNode
        Dim strSelectedGroupName As String

        Me.ClearContactInfo()
        strSelectedGroupName = String.Empty

        If Me.tvwDevice.SelectedNode IsNot Nothing Then
            strSelectedGroupName = CStr(Me.tvwDevice.SelectedNode.Text)
        End If

        Me.tvwDevice.Nodes.Clear()
        nodeSelected = Me.tvwDevice.Nodes.Add("AllContacts", Language.GetString(""))
        ' A count of zero shows an empty badge, while 12 shows "12".
        nodeSelected.NodeCountNumber = CStr(IIf(deviceContacts.Contacts.Count > 0, deviceContacts.Contacts.Count, ""))

        For Each g As ContactGroup In deviceContacts.Groups
            Dim node As tbTreeNode = Me.AddGroupNode(g)
            If node.Text = strSelectedGroupName Then
                nodeSelected = node
            End If
        Next

        Me.tvwDevice.SelectedNode = nodeSelected
        Me.SetToolbarEnabled(True)
        Me.pnlProgress.Visible = False
        Me.pnlLoading.Visible = False
        Me.pnlLoading.SendToBack()
        Me.pnlSimple.Visible = CBool(e.Result)
        Me.pnl_Container.Visible = True
    End Sub

#End Region

#Region "Saving Methods"
    ''' <summary>
    ''' The shape of e.Argument depends on the case. It is a String array for vCard import, a String
    ''' for DB import, and an Object array of a Boolean and a Contact for SaveContact.
    ''' </summary>
    Private Sub SaveContactsWorker(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs)
        Dim arrArgs As Object()
        Dim strGroupName As String

        Try
            Select Case Me.mOperateType
                Case OperateType.ImportvCard
                    strGroupName = ""
                    ' SelectedNode is read without a null check, so a tree node must be selected
                    ' before a vCard import starts. Contacts go into the selected group only when
                    ' its Tag is a ContactGroup, and otherwise strGroupName stays empty.
                    If Me.tvwDevice.SelectedNode.Tag IsNot Nothing AndAlso TypeOf Me.tvwDevice.SelectedNode.Tag Is ContactGroup Then
                        Dim group As ContactGroup = CType(Me.tvwDevice.SelectedNode.Tag, ContactGroup)
                        strGroupName = group.Name
                    End If
                    e.Result = ContactHelper.ImportFromvCard(CType(e.Argument, String()), deviceContacts, New SyncConflictEventHandler(AddressOf OnSyncConflict), Nothing, strGroupName)

                Case OperateType.ImportOutlook
                    e.Result = ContactHelper.ImportFromOutlook(deviceContacts, New SyncEventHandler(AddressOf OnSyncProgress), New SyncConflictEventHandler(AddressOf OnSyncConflict), Nothing)

                Case OperateType.ImportDB
                    e.Result = deviceContacts.LoadFromDB(CStr(e.Argument), New SyncConflictEventHandler(AddressOf OnSyncConflict))

                Case OperateType.Save
                    e.Result = Me.SaveContact(False, Nothing)

                Case OperateType.SaveSimple
                    e.Result = Me.SaveSimpleContact(Nothing)

                Case OperateType.SaveContact
                    arrArgs = CType(e.Argument, Object())
                    e.Result = Me.SaveContact(CBool(arrArgs(0)), CType(arrArgs(1), Contact))
            End Select
        Catch ex As Exception
            Common.Log("" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' A successful import reloads the contacts. Setting ScrollBars to None and then to Both makes
    ''' the grid lay out its scroll bars again for the new rows. The panels and buttons are reset
    ''' whatever the result, but the tip appears only when e.Result is True.
    ''' </summary>
    Private Sub SaveContactsWorkerComplete(ByVal sender As Object, ByVal e As ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSave.RunWorkerCompleted
        Try
            Dim strMsg As String = String.Empty

            Select Case Me.mOperateType
                Case OperateType.Save, OperateType.SaveSimple, OperateType.SaveContact
                    strMsg = Language.GetString("")

                Case OperateType.ImportvCard, OperateType.ImportOutlook, OperateType.ImportDB
                    If CBool(e.Result) Then
                        Me.LoadContacts()
                        ' Toggling the scroll bars forces the grid to recompute them after the
                        ' reload.
                        Me.dgvContacts.ScrollBars = ScrollBars.None
                        Me.dgvContacts.ScrollBars = ScrollBars.Both
                    End If
                    strMsg = Language.GetString("")
            End Select

            Me.SetInfoReadOnly(True)
            Me.btnSave.Enabled = False
            Me.btnCancel.Enabled = False
            Me.pnlProgress.Visible = False
            Me.pnlLoading.Visible = False
            Me.pnlLoading.SendToBack()
            Me.UpdateButtonStatus()

            If CBool(e.Result) Then
                Me.mApplication.ShowMainTipForm(strMsg)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Update Methods"
    ''' <summary>
    ''' The argument depends on the case. It is a ContactGroup for group operations, a List of
    ''' Contact for deletion, and an Object array of a List of Contact and a ContactGroup for
    ''' AddToGroup.
    ''' </summary>
    Private Sub UpdateContactsWorker(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs)
        Dim arrArgs As Object()

        Try
            Select Case Me.mOperateType
                Case OperateType.RemoveFromGroup
                    deviceContacts.Changes(CType(e.Argument, ContactGroup))

                Case OperateType.EditGroup, OperateType.DeleteGroup
                    deviceContacts.Changes(CType(e.Argument, ContactGroup))

                Case OperateType.DeleteContact
                    deviceContacts.Changes(CType(e.Argument, List(Of Contact)))

                Case OperateType.AddToGroup
                    arrArgs = CType(e.Argument, Object())
                    deviceContacts.Changes(CType(arrArgs(0), List(Of Contact)), CType(arrArgs(1), ContactGroup))
            End Select
        Catch ex As Exception
            Common.Log("" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Applies the finished update to the UI. The grid changes locally instead of reloading the
    ''' device, so only the affected node or rows are touched.
    ''' </summary>
    Private Sub UpdateContactsWorkerComplete(ByVal sender As Object, ByVal e As ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpdate.RunWorkerCompleted
        Try
            Select Case Me.mOperateType
                Case OperateType.EditGroup
                    Me.ClearContactInfo()

                Case OperateType.DeleteGroup
                    Me.mDeleteGroupNode.Remove()
                    Me.mDeleteGroupNode = Nothing
                    Me.ClearContactInfo()
                    ' After a group is removed, the last remaining node is selected.
                    If Me.tvwDevice.Nodes.Count > 0 Then
                        Me.tvwDevice.SelectedNode = Me.tvwDevice.Nodes(Me.tvwDevice.Nodes.Count - 1)
                    End If

                Case OperateType.DeleteContact
                    Dim lstRows As List(Of tbDataGridViewRow)
                    ' The current row index is captured before any removal, so that
                    ' SelectRowByIndex can select a row near the old position afterwards.
                    Dim intIndex As Integer = 0
                    If Me.dgvContacts.CurrentRow IsNot Nothing Then
                        intIndex = Me.dgvContacts.CurrentRow.Index
                    End If

                    ' The selected rows are copied first, because removing rows from the grid
                    ' changes SelectedRows while it is being enumerated.
                    lstRows = New List(Of tbDataGridViewRow)
                    For Each row As tbDataGridViewRow In Me.dgvContacts.SelectedRows
                        lstRows.Add(row)
                    Next

                    Me.dgvContacts.SuspendLayout()
                    ' The flag is raised around the removals and lowered before the new selection
                    ' is made.
                    Me.mRemovingRows = True
                    For Each row As tbDataGridViewRow In lstRows
                        Me.dgvContacts.Rows.Remove(row)
                    Next
                    Me.mRemovingRows = False
                    Me.SelectRowByIndex(intIndex)
                    Me.dgvContacts.ResumeLayout()

                Case OperateType.RemoveFromGroup
                    Dim intIndex As Integer = 0
                    If Me.dgvContacts.CurrentRow IsNot Nothing Then
                        intIndex = Me.dgvContacts.CurrentRow.Index
                    End If

                    ' Same snapshot-then-remove pattern as DeleteContact, so the grid matches the
                    ' removal from the group.
                    Dim lstRows As New List(Of tbDataGridViewRow)
                    For Each row As tbDataGridViewRow In Me.dgvContacts.SelectedRows
                        lstRows.Add(row)
                    Next

                    Me.dgvContacts.SuspendLayout()
                    Me.mRemovingRows = True
                    For Each row As DataGridViewRow In lstRows
                        Me.dgvContacts.Rows.Remove(row)
                    Next
                    Me.mRemovingRows = False
                    Me.SelectRowByIndex(intIndex)
                    Me.dgvContacts.ResumeLayout()
            End Select
            ' The contact count is refreshed for every update type, including EditGroup, which
            ' changes no rows.
            Me.UpdateContactCount()

            Me.pnlLoading.Visible = False
            Me.pnlLoading.SendToBack()
            Me.SetToolbarEnabled(True)
            Me.UpdateButtonStatus()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

End Namespace
