' Handles the contact form's picture box, letter bar, toolbar layout and group tree context menu,
' mostly by forwarding clicks to form methods such as ExportTovCard, ImportFromOldDB,
' SaveSelectToFile and RenewContactList. Group data comes from contactFacade.Groups, which fills
' the two group combo boxes, the tree nodes built by RegisterGroupNode and the Add to group
' submenu rebuilt each time the context menu opens. Adding selected contacts to a group updates
' that group's Members, sets mThreadType and passes the new contacts with the group to
' RenewContactList.
Imports Welmero.Components
Imports quameVik.Core
Imports Welmero.Device
Imports System.Text
Imports System.ComponentModel

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

    ''' <summary>
    ''' Supplies the group list and the name lookup; it must be set before the context menu opens or
    ''' InitCboGroup runs, since both iterate its Groups.
    ''' </summary>
    Private contactFacade As iPhoneContact
    ''' <summary>
    ''' Records the pending contact operation; NewGroupOnClick sets it to AddToGroup just before
    ''' calling RenewContactList.
    ''' </summary>
    Private mThreadType As ContactThreadType
    Private IsMousedDown As Boolean

    ''' <summary>
    ''' With no picture shown, a click starts choosing a contact image; otherwise the stored image
    ''' opens in a viewer.
    ''' </summary>
    Private Sub picImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picImage.Click
        If Me.picImage.Image Is Nothing Then
            Me.ChangeContactImage()
            Exit Sub
        End If

        Dim imageViewForm As New tbImageViewForm
        imageViewForm.ViewType = Welmero.Components.ViewType.BorderBar
        imageViewForm.ShowPath = False
        imageViewForm.ShowListView = False
        If Me.picImage.Tag IsNot Nothing Then
            ' The viewer gets a clone of the Image held in Tag, so closing or changing it leaves
            ' the form's copy intact; a Tag that is not an Image throws here.
            imageViewForm.SrcPicture = CType(CType(Me.picImage.Tag, Image).Clone(), Image)
        End If
        imageViewForm.HideButton = ToolBarButtonType.SingleImageToolBars
        imageViewForm.Show()
    End Sub

    Private Sub keyCharBar_SelectedCharChanged(sender As Object, e As Welmero.AppUnion.CharSelectedChangeEventArgs) Handles keyCharBar.SelectedCharChanged
        ' The selected letter is passed on as a one-character string.
        Me.LocateByChar(e.SelectedChar.ToString())
    End Sub

    ''' <summary>
    ''' Buttons are laid out left to right with 10-pixel gaps, each placed from the previous one's
    ''' Right, so this order matters; e.g. btnNewContact.Right 100 and a 60-wide btnDelete put
    ''' btnDelete at 110 and btnImport at 180.
    ''' </summary>
    Private Sub btnNewGroup_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewGroup.SizeChanged, btnImport.SizeChanged
        Me.btnDelete.Location = New Point(Me.btnNewContact.Right + 10, Me.keyCharBar.Top)
        Me.btnImport.Location = New Point(Me.btnDelete.Right + 10, Me.btnNewGroup.Top)
        Me.btnNewGroup.Location = New Point(Me.btnImport.Right + 10, Me.keyCharBar.Top)
    End Sub

    Private Sub chkSelectAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSelectAll.MouseDown
        Me.IsMousedDown = False
    End Sub

    ''' <summary>
    ''' The notice is always hidden, but the stored setting is only switched off when the device has
    ''' at least one iCloud account.
    ''' </summary>
    Private Sub btnTipOnIcould_Click(sender As Object, e As EventArgs)
        Me.pnliCloudNotify.SendToBack()
        Me.pnliCloudNotify.Visible = False
        '检查是否已经配置Apple ID
        If Me.mDevice.ICloudAccounts.Count > 0 Then
            IniSetting.SetShowiCloudContactNotify(Me.mDevice.Identifier, False)
        End If
    End Sub

    ''' <summary>
    ''' Only a plain Enter, without Alt, Control or Shift, reaches SendKeys.Send.
    ''' </summary>
    Private Sub dgvContacts_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            If e.Alt = False Then
                If Not (e.Control OrElse e.Shift) Then
                    SendKeys.Send("")
                End If
            End If
        End If
    End Sub

#Region " tvwDevice "

#Region " Context Menu "

    ''' <summary>
    ''' The Add to group submenu is rebuilt on every opening so it reflects the current groups.
    ''' </summary>
    Private Sub cmsRootNode_Opening(sender As Object, e As CancelEventArgs)
        Dim iSelectedGroup As ContactGroup
        Me.UpdateMenuItemVisible(Me.tmsiTovCardSelected)
        iSelectedGroup = Nothing
        ' Remove from group is enabled only when the selected node's Tag is a ContactGroup.
        If Me.tvwDevice.SelectedNode.Tag Is Nothing Then
            Me.tsmiRemoveFromGroup.Enabled = False
        ElseIf TypeOf Me.tvwDevice.SelectedNode.Tag Is ContactGroup Then
            Me.tsmiRemoveFromGroup.Enabled = True
            iSelectedGroup = CType(Me.tvwDevice.SelectedNode.Tag, ContactGroup)
        Else
            Me.tsmiRemoveFromGroup.Enabled = False
        End If

        Me.tsmiAddToGroup.DropDownItems.Clear()
        For Each group As ContactGroup In Me.contactFacade.Groups
            ' Groups are compared by Key and the selected group is left out, so contacts are never
            ' offered back into the group being viewed; with no group selected, every group is
            ' listed.
            If iSelectedGroup Is Nothing OrElse iSelectedGroup.Key <> group.Key Then
                Dim menuItem As ToolStripMenuItem = New ToolStripMenuItem()
                menuItem.Name = group.Key
                menuItem.Text = group.Name
                menuItem.Tag = group
                RemoveHandler menuItem.Click, AddressOf NewGroupOnClick
                AddHandler menuItem.Click, AddressOf NewGroupOnClick
                Me.tsmiAddToGroup.DropDownItems.Add(menuItem)
            End If
        Next
    End Sub

#End Region

    Private Sub NewGroupOnClick(sender As Object, e As EventArgs)
        ' The target group comes from the menu item's Tag set in cmsRootNode_Opening.
        Dim newGroup As ContactGroup = CType(CType(sender, ToolStripMenuItem).Tag, ContactGroup)
        Dim newContacts As New List(Of Contact)
        Dim bAdded As Boolean = False
        For Each row As tbDataGridViewRow In Me.dgvContacts.SelectedRows
            Dim contactItem As Contact = CType(row.Tag, Contact)
            ' Identifiers already in Members are skipped, so selecting three contacts of which one
            ' is a member adds two.
            If newGroup.Members.Contains(contactItem.Identifier) Then Continue For
            newGroup.Members.Add(contactItem.Identifier)
            newContacts.Add(contactItem)
            bAdded = True
        Next

        ' Nothing new was added, so the group is left unmarked and no refresh runs.
        If bAdded = False Then
            Exit Sub
        End If
        newGroup.ChangeType = ChangeType.Add
        Me.mThreadType = ContactThreadType.AddToGroup
        ' RenewContactList receives the added contacts first and the target group second.
        Dim args As Object() = New Object() {newContacts, newGroup}
        Me.RenewContactList(args)
    End Sub

    Private Sub tmsiNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CreateNewGroup(Nothing)
    End Sub

    Private Sub tmsiDeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Me.DeleteGroup()
    End Sub

    Private Sub tsmiRemoveFromGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRemoveFromGroup.Click
        Me.RemoveFromGroup()
    End Sub

#End Region

#Region " Tool Bar "

    Private Sub btnContactInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ShowContactInfo()
    End Sub

#End Region

    Private Sub ImportFromvCard(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiFromvCard.Click
        Me.ImportVCards()
    End Sub

    Private Sub ExportTovCardFromDB(ByVal sender As Object, ByVal e As EventArgs)
        Me.ExportTovCard(False)
    End Sub

    Private Sub ExportTovCardFromDBToGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ExportTovCard(True)
    End Sub

    Private Sub btnExportTovCardSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiExportTovCardSelected.Click
        Me.ExportTovCard(False)
    End Sub

    Private Sub btnExportTovCardSelectedToGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ExportTovCard(True)
    End Sub

    Private Sub btnExportToOutlook_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.SaveSelectedToOutlook()
    End Sub

    Private Sub btnExportTovCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SaveContact()
    End Sub

    Private Sub btnSavevCard_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SaveSelectToFile()
    End Sub

    Private Sub btnSaveSelectedTovCard_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SaveSelectToFile()
    End Sub

    Private Sub btnExportGroupToOutLook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SaveGroupToOutLook()
    End Sub

    Private Sub ExportToDBFromGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ExportToDB()
    End Sub

    Private Sub ImportFromDB(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiImportFromDB.Click
        Me.ImportFromOldDB()
    End Sub

    Private Sub ImportFromDBFromGroup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFromDB.Click
        Me.ImportFromOldDB()
    End Sub

    ''' <summary>
    ''' Both combo boxes start with a blank entry at index 0, so group names begin at index 1 in
    ''' Groups order.
    ''' </summary>
    Private Sub InitCboGroup()
        Me.cboGroup.Items.Clear()
        Me.cboGroup.Items.Add("")
        Me.cboGroupSimple.Items.Clear()
        Me.cboGroupSimple.Items.Add("")

        '取到所有的组
        For Each group As ContactGroup In Me.contactFacade.Groups
            Me.cboGroup.Items.Add(group.Name)
            Me.cboGroupSimple.Items.Add(group.Name)
        Next
    End Sub

    Private Function RegisterGroupNode(ByVal group As ContactGroup) As tbTreeNode
        Dim n As tbTreeNode
        ' The node is keyed by group.Key and shows group.Name; Tag keeps the group for the type
        ' check in cmsRootNode_Opening.
        n = Me.tvwDevice.Nodes.Add(group.Key, group.Name)
        n.ShowNodeNumber = True
        n.NodeType = tbTreeNode.DischargeStyle.ShowAll
        n.NodeDischargePadding = New Padding(0, 0, 15, 0)
        n.AllowEditLabel = True
        n.Tag = group

        ' The member count is shown as the node's number.
        n.NodeNumber = IIf(group.Members.Count > 0, group.Members.Count, 0)

        ' Removing before adding keeps a single subscription of each handler on the node.
        RemoveHandler n.TreeNodeTextValidating, AddressOf Me.GroupRenaming
        AddHandler n.TreeNodeTextValidating, AddressOf Me.GroupRenaming

        RemoveHandler n.TreeNodeAfterEdited, AddressOf Me.tvwDevice_AfterEdited
        AddHandler n.TreeNodeAfterEdited, AddressOf Me.tvwDevice_AfterEdited

        Return n
    End Function

    ''' <summary>
    ''' Validates a rename: if any group already has the new name, a message is shown and the edit
    ''' is cancelled; otherwise the new text is accepted.
    ''' </summary>
    Private Sub GroupRenaming(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeNodeCancelEventArgs)
        Dim currentGroup As ContactGroup = Me.contactFacade.GetGroupByName(e.NewText)
        If currentGroup Is Nothing Then Exit Sub

        tbMessageBox.Show(Me, String.Format(Language.GetString(""), e.NewText), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        e.Cancel = True
    End Sub

End Class
End Namespace
