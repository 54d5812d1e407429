' Builds and drives the contact form's grid, context menu, label handling, group tree and detail
' panel. The grid is created in code, wired to selection, key and click handlers, and placed in
' pnlGrid. Menu clicks add a detail control for the current row's contact to pnl_Container. The
' shared _currentContact is dereferenced by the menu, label and group handlers, and _loading
' suppresses change tracking. InitContactForm resets the container to the header plus empty name,
' organization, notes and group sections.
Imports quameVik
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' The menu, label and tree handlers use this field without a null check, so it must be set
    ''' before those events fire.
    ''' </summary>
    Private _currentContact As Device.iPhoneContact
    ''' <summary>
    ''' InitContactForm sets this to 1, the only value assigned in this file.
    ''' </summary>
    Private _formMode As Integer
    ''' <summary>
    ''' While True, Contact_ValueChanged ignores edits, so filling controls from code does not
    ''' enable Save or Cancel.
    ''' </summary>
    Private _loading As Boolean
    ''' <summary>
    ''' dgv_CellClick sets this to True on every cell click, even when no row is selected.
    ''' </summary>
    Private _demoKinetic As Boolean
    ''' <summary>
    ''' This is updated only after both the scroll and the select calls succeed.
    ''' </summary>
    Private _selectedIndex As Integer

    ''' <summary>
    ''' Any exception, such as one from an invalid row index, is swallowed. The grid may then be
    ''' partly changed while _selectedIndex keeps its old value.
    ''' </summary>
    Private Sub SetSelectedIndex(ByVal index As Integer)
        Try
            Me.dgvContacts.FirstDisplayedScrollingRowIndex = index
            Me.dgvContacts.SelectRow(index)
            Me._selectedIndex = index
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each call builds a new read-only, single-selection grid with two fixed-width columns and no
    ''' user column resizing.
    ''' </summary>
    Private Sub dgvContacts_Init(ByVal name As String)
        Me.dgvContacts = New Components.tbDataGridView()
        With Me.dgvContacts
            .SuspendLayout()
            ' The grid shares munOperate as its context menu, so right-clicking it also runs
            ' munOperate_Opening's relabelling.
            .ContextMenuStrip = Me.munOperate
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .AllowUserToResizeColumns = False
            .MultiSelect = False
            .ReadOnly = True
            .Dock = System.Windows.Forms.DockStyle.Fill
            .Margin = New System.Windows.Forms.Padding(0)
            .ForeColor = Color.Black
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(75, 149, 229)
            .DefaultCellStyle.SelectionForeColor = Color.White
            ' The first column has a localized header and is 70 wide. The second has an empty
            ' header and is 100 wide.
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(Welmero.Components.DataType.GroupName, "NameClmn", Language.GetString("Main.Column.Group.Name"), 70, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(Welmero.Components.DataType.GroupName, "PhoneValueClmn", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
            ' SelectionChanged and CurrentCellChanged both call the same handler, so one click can
            ' run it twice.
            AddHandler Me.dgvContacts.SelectionChanged, AddressOf Me.dgvContacts_AfteSelectChanged
            AddHandler Me.dgvContacts.CurrentCellChanged, AddressOf Me.dgvContacts_AfteSelectChanged
            ' Removing before adding keeps a single subscription of each handler on this grid.
            RemoveHandler Me.dgvContacts.KeyDown, AddressOf Me.dgvGeneral_OnKeyDown
            AddHandler Me.dgvContacts.KeyDown, AddressOf Me.dgvGeneral_OnKeyDown
            RemoveHandler Me.dgvContacts.CellClick, AddressOf Me.dgv_CellClick
            AddHandler Me.dgvContacts.CellClick, AddressOf Me.dgv_CellClick
            .ResumeLayout()
        End With
        ' The grid is added only after it is configured, and it fills pnlGrid through
        ' DockStyle.Fill.
        Me.pnlGrid.Controls.Add(Me.dgvContacts)
    End Sub

    Public Sub dgv_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        _demoKinetic = True
        ' With no selected row, nothing is focused and pnlSimple stays as it was.
        If Me.dgvContacts.SelectedRows.Count <= 0 Then
            Return
        End If
        Me.dgvContacts.Focus()
        Me.pnlSimple.Visible = False
    End Sub

    Private Sub munOperate_ItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is implicitly converted, so this handler must be attached only to
        ' ToolStripMenuItem clicks.
        Dim tbtmOperate As System.Windows.Forms.ToolStripMenuItem = sender
        ' The contact is read from the current row's Tag; with no current row it is Nothing.
        Dim contact As Device.Contact = Me.GetCurrentContact()
        Dim control As ContactBase = Nothing
        ' The item's Name chooses the ItemType. An unmatched name adds nothing, but the item is
        ' still disabled below.
        Select Case tbtmOperate.Name
            Case "Contact.Show"
                control = Me.NewControl(ItemType.Contact, contact)
            Case "AddAddress"
                control = Me.NewControl(ItemType.Address, contact)
            Case "AddDate"
                control = Me.NewControl(ItemType.Date, contact)
            Case "AddPhone"
                control = Me.NewControl(ItemType.Phone, contact)
            Case "AddEMail"
                control = Me.NewControl(ItemType.Email, contact)
        End Select
        If control IsNot Nothing Then
            Me.pnl_Container.Controls.Add(control)
            Me.pnl_Container.ScrollControlIntoView(control)
            control.SetFocus()
        End If
        ' The clicked item is disabled whether or not a control was added.
        tbtmOperate.Enabled = False
    End Sub

    ''' <summary>
    ''' Menu items whose Tag is not numeric make CInt throw.
    ''' </summary>
    Private Sub munOperate_Opening(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim contextMenuStrip As System.Windows.Forms.ContextMenuStrip = sender
        For Each item As System.Windows.Forms.ToolStripItem In contextMenuStrip.Items
            If TypeOf item Is System.Windows.Forms.ToolStripMenuItem Then
                Dim label As LabelType = CInt(item.Tag)
                ' If the item's text is one of the contact's custom labels, it is left as is;
                ' otherwise it is replaced with the localized name for its Tag.
                If Me._currentContact.CustomLabels.Contains(item.Text) Then
                    Continue For
                End If

                item.Text = Me.GetLocalizedLabel(label)
            End If
        Next
    End Sub

    Private Sub contactDetail_LabelChanged(ByVal sender As Object, ByVal e As LabelEventArgs)
        ' A duplicate new label returns before any menu reload.
        If e.Operate = LabelOperate.[New] Then
            If Me._currentContact.CustomLabels.Contains(e.Label) Then
                Return
            End If

            Me._currentContact.CustomLabels.Add(e.Label)

            ' Every ContactBase section reloads its menu so the added label appears in all of
            ' them.
            For Each control As Control In Me.pnl_Container.Controls
                If TypeOf control Is ContactBase Then
                    DirectCast(control, ContactBase).ReloadMenu()
                End If
            Next
        ElseIf e.Operate = quameVik.LabelOperate.Load Then
            ' For Load, the handler writes the localized text for e.Type back into the event args.
            e.Label = Me.GetLocalizedLabel(e.Type)
        End If
    End Sub

    Private Sub Contact_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroup.SelectedIndexChanged, txtJob.TextChanged, txtNickName.TextChanged
        If Me._loading Then
            Return
        End If

        Me.btnSave.Enabled = True
        Me.btnCancel.Enabled = True
        ' Edits to group, job or nickname enable Save and Cancel and call SetEditState(False).
        Me.SetEditState(False)
    End Sub

    Private Sub EnabledControlBox(ByVal value As Boolean)
        ' Enabled is written only when it differs from the target value.
        If Me.pnl_Container.Enabled <> value Then
            Me.pnl_Container.Enabled = value
        End If

        If Me.pnlBaseBottom.Enabled <> value Then
            Me.pnlBaseBottom.Enabled = value
        End If
    End Sub

    Private Sub AdaptControlSize()
        Dim width As Integer

        Me.pnl_Container.SuspendLayout()
        width = Me.pnl_Container.Width
        If Me.pnl_Container.VerticalScroll.Visible Then
            ' For example, a 400-pixel panel with a 17-pixel scrollbar gives 400 - 18 = 382. Each
            ' child keeps its height.
            width -= (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
        End If
        For Each control As Windows.Forms.Control In Me.pnl_Container.Controls
            control.Size = New Size(width, control.Height)
        Next
        Me.pnl_Container.ResumeLayout()
    End Sub

    Private Sub treeSource_ControlAdding(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeNodeCancelEventArgs)
        Dim group As Device.ContactGroup

        ' A new node whose text matches an existing group name is cancelled after an informational
        ' message.
        group = Me._currentContact.GetGroupByName(e.Node.Text)
        If group IsNot Nothing Then
            MessageBox.Show(String.Format(Language.GetString("Contact.Group.Name.Exists"), e.Node.Text), Language.GetString("Main.Message.Caption.Info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub treeSource_AfterNodeDischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        Dim group As Device.ContactGroup

        ' The node's Tag must hold a ContactGroup.
        group = e.Node.Tag
        If group.ChangeType = Device.ChangeType.[New] AndAlso Me._currentContact.GetGroupByName(e.Node.Text) IsNot Nothing Then
            If Me.tvwDevice.SelectedNode Is e.Node Then
                ' Selection moves to the first root node before the selected node is removed.
                Me.tvwDevice.SelectedNode = Me.tvwDevice.Nodes(0)
            End If
            Me.tvwDevice.Nodes.Remove(e.Node)
            Return
        End If

        If group.ChangeType = Device.ChangeType.Unchanged AndAlso group.Name = e.Node.Text Then
            Return
        End If

        ' New groups keep ChangeType New; other changed groups are marked Modified.
        If group.ChangeType <> Device.ChangeType.[New] Then
            group.ChangeType = Device.ChangeType.Modified
        End If
        group.Name = e.Node.Text
        Me._currentContact.UpdateGroup(group)
        ' Groups are reloaded after the update, then the label and combo show the new name.
        Me.LoadGroups()
        Me.lblGroupInfo.Text = group.Name
        Me.cboGroup.Text = group.Name
    End Sub

    Private Sub InitContactForm()
        Dim header As Control

        Me._formMode = 1
        header = Me.pnlBaseTop
        With Me.pnl_Container.Controls
            ' The controls are copied to an array first, because disposing a control removes it
            ' from the live collection being enumerated.
            For Each control As Control In Me.pnl_Container.Controls.Cast(Of Control)().ToArray()
                If TypeOf control Is ContactBase Then
                    control.Dispose()
                End If
            Next
            ' Clear also drops the header, which is re-added first, ahead of the four sections.
            .Clear()
            .Add(header)
            ' The sections are created with no contact, so they start empty.
            .Add(Me.NewControl(ItemType.Name, Nothing))
            .Add(Me.NewControl(ItemType.Organization, Nothing))
            .Add(Me.NewControl(ItemType.Notes, Nothing))
            .Add(Me.NewControl(ItemType.Group, Nothing))
        End With
    End Sub

End Class
End Namespace
