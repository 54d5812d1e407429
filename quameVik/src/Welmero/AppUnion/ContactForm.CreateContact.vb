' Builds a new contact from the simple-entry fields and passes it to SetSimpleContact, and also
' handles small UI chores for the contact form. GetCurrentGroup can be called from any thread
' because it moves onto the UI thread before reading the group box. UpdateEnableForCurrentSelect
' sets a menu item's enabled state and localized caption from the grid's row selection.
Imports Welmero.DialogResultExtend
Imports Welmero.Device
Imports Welmero.InvokeExtend
Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' The contact and both of its items are marked ChangeType.Add. One mobile phone item and one
    ''' work email item are always attached, even when their text boxes are empty.
    ''' </summary>
    Private Sub CreateContact()
        Dim contact As New Contact()
        Dim email As ContactItem
        Dim telephone As ContactItem
        contact.ChangeType = ChangeType.Add

        contact.FirstName = Me.txtFirstName.Text
        contact.LastName = Me.txtLastNameSimple.Text
        contact.NickName = Me.txtNickName.GetText()
        telephone = New ContactItem
        telephone.ChangeType = ChangeType.Add
        telephone.LabelType = LabelType.Mobile
        telephone.Value = Me.txtMobilePhoneSimple.Text
        email = New ContactItem
        email.ChangeType = ChangeType.Add
        email.LabelType = LabelType.Work
        email.Value = CStr(Me.txtEmailSimple.GetText())
        contact.PhoneNumbers.Add(telephone)
        contact.Emails.Add(email)
        Me.SetSimpleContact(contact)
    End Sub

    Private Sub pnlBaseTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBaseTop.Click
        Me.pnlBaseTop.Focus()
    End Sub

    Private Sub pnl_Container_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnl_Container.Resize
        ' The panel always ends each resize with LeftToRight flow, because the TopDown assignment
        ' is overwritten at once.
        Me.pnl_Container.FlowDirection = Windows.Forms.FlowDirection.TopDown
        Me.pnl_Container.FlowDirection = Windows.Forms.FlowDirection.LeftToRight
    End Sub

    Private Sub Me_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.pnl_Container.Focus()
    End Sub

    Private Function GetCurrentGroup() As String
        Dim result As String = ""

        ' Off the UI thread, the method calls itself again through Invoke. That second call runs
        ' on the UI thread and takes the Else branch.
        If Me.InvokeRequired Then
            result = CStr(Me.Invoke(New dgGetText(AddressOf GetCurrentGroup)))
        Else
            result = Me.cboGroupSimple.Text
        End If
        Return result
    End Function

    Private Sub UpdateEnableForCurrentSelect(ByVal menuItem As ToolStripMenuItem)
        Dim userName As String = ""

        ' The name comes from the first cell of the first selected row. It stays empty when no row
        ' is selected.
        If Me.dgvContacts.SelectedRows.Count > 0 Then
            menuItem.Enabled = True
            userName = CStr(Me.dgvContacts.SelectedRows(0).Cells(0).Value)
        Else
            menuItem.Enabled = False
        End If

        ' The caption depends on the selection count: zero rows gives the plain caption, one row
        ' adds the name, and more rows add the name and the count. For example, 3 selected rows
        ' give the name plus 3.
        If Me.dgvContacts.SelectedRows.Count = 0 Then
            menuItem.Text = Language.GetString("删除联系人")
        ElseIf Me.dgvContacts.SelectedRows.Count = 1 Then
            menuItem.Text = String.Format(Language.GetString("删除联系人NAMEFormatString"), userName)
        Else
            menuItem.Text = String.Format(Language.GetString("删除联系人NAME等count个"), userName, Me.dgvContacts.SelectedRows.Count)
        End If
    End Sub
End Class

End Namespace
