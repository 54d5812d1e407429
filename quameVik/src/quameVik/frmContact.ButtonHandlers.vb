' Handles the contact form's events from the field menu, device tree, search box and toolbar
' buttons, and routes each one into the form's load, edit, save and export methods. Many handlers
' enter edit mode the same way: they enable btnSave, btnCancel and btnAbrot together and call
' SetEditLocked(False). The field menu cms and the field controls in pnl_Container stay in step,
' because adding a field hides its menu item and removing the field shows the item again. Save
' paths set st to a SaveType before calling SaveContacts or AddContacts.
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

#Region " 字段属性 "

    Private cn As iPhoneContact

    ''' <summary>
    ''' Set only in tvwDevice_SelectedIndexChanged, to the text of the newly selected node.
    ''' </summary>
    Private init As String

    '联系人上下文菜单
    Private cms As tbContextMenuStrip

    Private st As SaveType

    ''' <summary>
    ''' Set to True when abort is pressed while blnSaveNew is True, after any busy save or update
    ''' worker has been asked to cancel.
    ''' </summary>
    Private blnAbort As Boolean

    ''' <summary>
    ''' While True, text changes in the department and job boxes do not switch the form into edit
    ''' mode.
    ''' </summary>
    Private blnSeach As Boolean

    ''' <summary>
    ''' Chooses what btnAbrot does: True cancels the background workers, False calls CancelEdit.
    ''' </summary>
    Private blnSaveNew As Boolean

    ''' <summary>
    ''' Reset to False on every tree selection change.
    ''' </summary>
    Private blnCanceExp As Boolean

#End Region

#Region " 事件处理 "
    ''' <summary>
    ''' The sender's Name selects the ItemType, and the current grid row's Tag supplies the contact.
    ''' An unrecognised Name adds no control but still hides the menu item.
    ''' </summary>
    Private Sub Control_New(ByVal c As Object, ByVal e As System.EventArgs)
        Dim fieldMenuItem As ToolStripMenuItem = c
        Dim h As Welmero.Device.Contact = Me.dgvContacts.CurrentRow.Tag
        Dim cb As ContactBase = Nothing
        Select Case fieldMenuItem.Name
            Case "IM"
                cb = Me.CreateItemControl(ItemType.IM, h)
            Case "Phone"
                cb = Me.CreateItemControl(ItemType.Phone, h)
            Case "MSN"
                cb = Me.CreateItemControl(ItemType.MSN, h)
            Case "Solution1"
                cb = Me.CreateItemControl(ItemType.Solution1, h)
            Case "Address"
                cb = Me.CreateItemControl(ItemType.Address, h)
            Case "Postalcode"
                cb = Me.CreateItemControl(ItemType.Postalcode, h)
            Case "Notes"
                cb = Me.CreateItemControl(ItemType.Notes, h)
        End Select
        If Not cb Is Nothing Then
            ' Takes the font from lblLastName so the new field matches the form's labels.
            cb.Font = Me.lblLastName.Font
            Me.pnl_Container.Controls.Add(cb)
            Me.pnl_Container.ScrollControlIntoView(cb)
            cb.SetFocus()
        End If
        ' Hidden so the same field cannot be added twice; Control_Remove shows it again when the
        ' field is removed.
        fieldMenuItem.Visible = False
    End Sub

    ''' <summary>
    ''' Before the menu opens, each menu item's text is reset from its LabelType Tag unless that
    ''' text is one of cn's custom labels. Every ToolStripMenuItem in the menu must therefore carry
    ''' a LabelType in Tag.
    ''' </summary>
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As EventArgs)
        Dim menu As ContextMenuStrip = sender
        For Each item As ToolStripItem In menu.Items
            If TypeOf item Is ToolStripMenuItem Then
                Dim l As LabelType = CType(item.Tag, LabelType)
                If Not Me.cn.CustomLabels.Contains(item.Text) Then
                    item.Text = Me.GetLabelTypeText(l)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' New adds a label only if it is absent, then calls ReloadMenu on every ContactBase in the
    ''' container so each menu offers it. Load writes the display text back into e.Label for the
    ''' caller. Mod only enters edit mode.
    ''' </summary>
    Private Sub ownEditor_LoadCustomLabel(ByVal sender As Object, ByVal e As LabelEventArgs)
        If e.Operate = LabelOperate.[New] Then
            If Not Me.cn.CustomLabels.Contains(e.Label) Then
                Me.cn.CustomLabels.Add(e.Label)
                For Each ctl As Control In Me.pnl_Container.Controls
                    If TypeOf ctl Is ContactBase Then
                        DirectCast(ctl, ContactBase).ReloadMenu()
                    End If
                Next
            End If

        ElseIf e.Operate = LabelOperate.Load Then
            e.Label = Me.GetLabelTypeText(e.Type)
        ElseIf e.Operate = LabelOperate.[Mod] Then
            Me.btnSave.Enabled = True
            Me.btnCancel.Enabled = True
            Me.btnAbrot.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the department and job boxes.
    ''' </summary>
    Private Sub txtDepartment_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDepartment.TextChanged, txtJob.TextChanged
        If Not Me.blnSeach Then
            Me.btnSave.Enabled = True
            Me.btnCancel.Enabled = True
            Me.btnAbrot.Enabled = True
            Me.SetEditLocked(False)
        End If
    End Sub

    Private Sub Control_Remove(ByVal c As Object, ByVal e As FieldEventArgs)
        Dim fieldMenuItem As ToolStripMenuItem
        Try
            Dim strName As String = e.Type.ToString()
            ' The lookup key is the ItemType name, so each field menu item's Name must match its
            ' ItemType. A missing item leaves fieldMenuItem Nothing, and the exception this raises is
            ' swallowed.
            fieldMenuItem = Me.cms.Items(strName)
            fieldMenuItem.Visible = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A selection with no node reloads contacts and refreshes the group view. Any other selection
    ''' only records the node text.
    ''' </summary>
    Private Sub tvwDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs) Handles tvwDevice.SelectedIndexChanged
        Me.blnCanceExp = False
        If IsNothing(e.Node) Then
            Me.LoadContacts(True, Nothing)
            Me.RefreshGroupView()
        Else
            Me.init = e.Node.Text
        End If
    End Sub

    Private Sub tvwDevice_DischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs) Handles tvwDevice.DischargeButtonClick
        Me.Page_GoBack(e.Node)
    End Sub

    Private Sub tvwDevice_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvwDevice.MouseDown
        Me.tvwDevice.Focus()
    End Sub

#End Region

#Region " 内部方法 "
    '新建联系人
    Private Sub lib_Contact_DragArrow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Default_CreateContact()
    End Sub

#End Region

#Region " 工具按钮 "
    ''' <summary>
    ''' Leaves the quick-entry panel for the full editor with no contact loaded, already in edit
    ''' mode.
    ''' </summary>
    Private Sub btnCancelSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LoadContactEditor(Nothing)
        Me.pnlSimple.Visible = False
        Me.pnlSimple.SendToBack()
        Me.btnSave.Enabled = True
        Me.btnCancel.Enabled = True
        Me.btnAbrot.Enabled = True
        Me.SetEditLocked(False)
    End Sub

    Private Sub lblLastName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.txtLastName.Focus()
        Me.BeginEditName()
    End Sub

#Region " 操作按钮 "
    Private Sub btnSaveNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ShowNewContact(Nothing)
        Me.btnSave.Enabled = True
        Me.btnCancel.Enabled = True
        Me.btnAbrot.Enabled = True
        Me.SetEditLocked(False)
    End Sub

    ''' <summary>
    ''' Copies the group and fields into the detailed editor, but enters edit mode only if at least
    ''' one of the four quick fields has text. st returns to None in either case.
    ''' </summary>
    Private Sub btnSimpleDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.cboGroup.Text = Me.cboGroupSimple.Text
        Me.CopySimpleToDetail()
        If Me.txtFirstNameSimple.Text.Length > 0 OrElse Me.txtLastNameSimple.Text.Length > 0 OrElse Me.txtMobilePhoneSimple.Text.Length > 0 OrElse Me.txtEmailSimple.Text.Length > 0 Then
            Me.btnSave.Enabled = True
            Me.btnCancel.Enabled = True
            Me.btnAbrot.Enabled = True
            Me.SetEditLocked(False)
        End If
        Me.pnlSimple.Visible = False
        Me.pnlSimple.SendToBack()
        Me.st = SaveType.None
    End Sub

    ''' <summary>
    ''' btnAbrot is disabled before saving, so the update cannot be aborted through it once started.
    ''' </summary>
    Private Sub btnSaveContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.st = SaveType.Update
        Me.btnAbrot.Enabled = False
        Me.SaveContacts(Nothing)
    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Focus moves to the grid first, so an editor box does not keep focus after the abort.
        Me.dgvContacts.Focus()
        If Me.blnSaveNew Then
            If Me.bgwSave.IsBusy Then
                Me.bgwSave.CancelAsync()
            End If
            If Me.bgwUpdate.IsBusy Then
                Me.bgwUpdate.CancelAsync()
            End If
            Me.blnAbort = True
        Else
            Me.CancelEdit()
        End If
    End Sub
#End Region

#End Region

    Private Sub btnImport_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        ' A y offset of the button's height opens the menu directly below the button.
        Me.cmsImport.Show(CType(Me.btnImport, Control), 0, Me.btnImport.Height)
    End Sub

    Private Sub btnExport_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.InitExportMenu(Me.tsmiExportTovCardSelected)
        Me.cmsExport.Show(Me.btnExport, 0, Me.btnExport.Height)
    End Sub

    Private Sub ContactsReload_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadContacts(False, Nothing)
        Me.UpdateToolButtons()
    End Sub

    ''' <summary>
    ''' The entry is refused only when the first name, last name, mobile and email are all blank
    ''' after trimming. For example, names of "  " and "" with a mobile of "123" still go through.
    ''' </summary>
    Private Sub btnSaveToDevice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveToDevice.Click
        If Trim(Me.txtFirstNameSimple.Text).Length = 0 AndAlso Me.txtLastNameSimple.Text.Trim().Length = 0 Then
            If Trim(Me.txtMobilePhoneSimple.Text).Length = 0 AndAlso Trim(Me.txtEmailSimple.Text).Length = 0 Then
                Me.txtLastNameSimple.Focus()
                Return
            End If
        End If
        ' Called while the quick-entry boxes still hold their text; the boxes are cleared after
        ' it.
        Me.FillSimpleContact()
        Me.txtFirstNameSimple.Text = ""
        Me.txtLastNameSimple.Text = ""
        Me.txtMobilePhoneSimple.Text = ""
        Me.txtEmailSimple.Text = ""
        ' The group is copied only when one was entered, so an empty quick group leaves cboGroup
        ' unchanged.
        If Me.cboGroupSimple.Text.Length > 0 Then
            Me.cboGroup.Text = Me.cboGroupSimple.Text
        End If
        Me.st = SaveType.Add
        Me.AddContacts(Nothing)
        ' Focus returns to the last-name box so the next contact can be typed at once.
        Me.txtLastNameSimple.Focus()
    End Sub

    Private Sub btnAddField_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddField.Click
        ' Opens the menu near the button's lower-right corner. For an 80×24 button the point is
        ' (72, 23) relative to the button.
        Me.cms.Show(Me.btnAddField, New Point(Me.btnAddField.Width - 8, Me.btnAddField.Height - 1))
    End Sub

    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChangedByTimer
        ' Fired on the search box's timer rather than on each keystroke; the query is trimmed
        ' first.
        Me.SearchContacts(Trim(Me.txtSearch.Text))
    End Sub

    Private Sub ContactsRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.RefreshContacts()
    End Sub

    Private Sub pnl_Container_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnl_Container.Resize
        ' Setting TopDown and then LeftToRight ends at LeftToRight, but each change makes the
        ' panel lay out its field controls again at the new size.
        Me.pnl_Container.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnl_Container.FlowDirection = System.Windows.Forms.FlowDirection.LeftToRight
        ' Covers the container plus the tool strip. For example, a 600×400 container with a
        ' 30-high pnlTool gives 600×430.
        Me.pnlSimple.Size = New Size(Me.pnl_Container.Size.Width, Me.pnl_Container.Size.Height + Me.pnlTool.Height)
    End Sub

    Private Sub Contacts_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.dgvContacts.Focus()
    End Sub

End Class

End Namespace
