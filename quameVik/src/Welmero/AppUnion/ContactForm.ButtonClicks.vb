' Handles the contact form's button, menu and search-box events by sending each one to routines
' elsewhere in the partial class, such as InitControls, SaveContact, AddContact, ExportTovCard and
' ImportFromDB. Several handlers follow the same pattern: once the picture or form contents
' change, they enable Save and Cancel and call SetReadOnly(False) so the change can be committed.
' The fields _Action, isFromBigIcon and actionSearch carry state between handlers. Many import and
' export actions have two handlers, one per menu, that call the same routine, so both menus behave
' the same.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Application object passed to the image viewer that btnZoom_Click opens.
    ''' </summary>
    Private iApp As Components.IApplication
    ''' <summary>
    ''' Contact whose Groups list fills the add-to-group dropdown each time it opens.
    ''' </summary>
    Private itemContact As iPhoneContact

    ''' <summary>
    ''' Popup menu that btnPicture_Click shows over the picture panel.
    ''' </summary>
    Private cmsAddIPhone As ContextMenuStrip

    ''' <summary>
    ''' When False, btnCancel_Click only calls CancelEdit; when True, it instead stops any running
    ''' background save or update.
    ''' </summary>
    Private isFromBigIcon As Boolean
    ''' <summary>
    ''' Operation for the next save: btnSave_Click sets Update before SaveContact, and
    ''' btnSimpleSave_Click sets Add before AddContact.
    ''' </summary>
    Private _Action As Action
    ''' <summary>
    ''' Set to True by btnCancel_Click after it asks the background workers to stop.
    ''' </summary>
    Private actionSearch As Boolean

#Region " 事件 "
    ''' <summary>
    ''' Clears the editor for a new contact, then hides the simple-entry panel and sends it to the
    ''' back so the full editor is on top and editable.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        InitControls(Nothing)
        pnlSimple.Visible = False
        pnlSimple.SendToBack()
        btnSave.Enabled = True
        btnCancel.Enabled = True
        SetReadOnly(False)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtLastName.Focus()
        EditContact()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The offset (0, button height) puts the menu's top-left corner at the button's
        ' bottom-left corner, so the menu drops down under the button.
        ShowMenu(cmsImport, btnImport, 0, btnImport.Height)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginWaitThis(tsmiExportTovCardSelected)
        ShowMenu(cmsExport, btnExport, 0, btnExport.Height)
    End Sub

    Private Sub TsmiAddIPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SimpleForm(False, Nothing)
        SetIsFromBigIcon()
    End Sub

    ''' <summary>
    ''' Cancel is disabled while saving. Fields are locked again only if SaveContact returns True,
    ''' so a failed save leaves the editor open for correction.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        _Action = Action.Update
        btnCancel.Enabled = False
        If SaveContact(Nothing) Then SetInfoReadOnly(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Focus moves off the edit boxes before either cancel path runs.
        pnlLeftBottom.Focus()
        If Not isFromBigIcon Then
            CancelEdit()
            Exit Sub
        End If
        ' CancelAsync only requests a stop, and each worker must check CancellationPending itself.
        ' The IsBusy checks skip workers that are idle.
        If bgwSave.IsBusy Then
            bgwSave.CancelAsync()
        End If
        If bgwUpdate.IsBusy Then
            bgwUpdate.CancelAsync()
        End If
        actionSearch = True
    End Sub

    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The point is (width - 8, height - 1 - menu height), so the menu's bottom edge lands on
        ' the panel's last pixel row. For example, a 100x120 panel and a menu 50 tall give (92,
        ' 69).
        cmsAddIPhone.Show(pnlPic, New Point(pnlPic.Width - 8, pnlPic.Height - 1 - cmsAddIPhone.Height))
    End Sub

    Private Sub SelectPicItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim form As tbImageViewForm
        ' With no image shown, a click on zoom opens photo selection instead of the viewer.
        If picImage.Image Is Nothing Then
            SelectPhoto()
            Exit Sub
        End If
        form = New tbImageViewForm(iApp)
        form.ViewType = Welmero.Components.ViewType.iPhoneContact
        form.ShowPath = False
        form.ShowListView = False
        ' The viewer's source is the image in Tag, not picImage.Image. It gets a clone, so changes
        ' in the viewer do not touch the form's copy. Tag must hold an Image, or the cast throws.
        If picImage.Tag IsNot Nothing Then
            form.SrcPicture = CType(CType(picImage.Tag, Image).Clone, Image)
        End If
        form.HideButton = ToolBarButtonType.HideButton
        form.ShowDialog()
    End Sub

    Private Sub pnlIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        pnlGroup.Visible = True
        txtSearch.Focus()

    End Sub

    Private Sub txtSearch_ClearClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.ClearClick
        txtSearch.Visible = False
    End Sub

    Private Sub txtSearch_TextChangedByTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChangedByTimer
        ' The text is trimmed, so leading or trailing spaces do not change the search results.
        SearchContact(Trim(txtSearch.SearchText))
    End Sub

    Private Sub WebLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Common.OpenExplorer(WebUrl.ContactUseUrl)
    End Sub

    Private Sub btnHowToUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHowToUse.Click
        Common.OpenExplorer(WebUrl.ContactUseUrl)
    End Sub

    Private Sub pnliPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowiCloudBackup()
    End Sub

    Private Sub lblDeletePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDeletePic.Click
        ' Removing the picture counts as an edit, so Save and Cancel are enabled and the fields
        ' are unlocked.
        SetPicture(Nothing)
        btnSave.Enabled = True
        btnCancel.Enabled = True
        SetReadOnly(False)
    End Sub

    Private Sub btnSimpleSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Does nothing when all four boxes are empty after trimming, so a box holding only spaces
        ' counts as empty.
        If txtFirstNameSimple.Text.Trim.Length = 0 AndAlso txtLastNameSimple.Text.Trim.Length = 0 AndAlso _
           txtPhoneSimple.Text.Trim.Length = 0 AndAlso txtEmailSimple.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        CreateSimpleContact()
        ' The boxes are cleared only after CreateSimpleContact, so that routine must read them
        ' before it returns.
        txtFirstNameSimple.Text = ""
        txtLastNameSimple.Text = ""
        txtPhoneSimple.Text = ""
        txtEmailSimple.Text = ""
        ' The group chosen in the simple combo is copied to the full-form cboGroup only when it
        ' has text. Otherwise cboGroup keeps its earlier selection.
        If cboGroupSimple.Text.Length > 0 Then
            ContactFunc.SelectCurrentCboGroup(cboGroup, ContactFunc.GetSelectedCurrentGoup(cboGroupSimple))
        End If
        _Action = Action.Add
        AddContact(Nothing)
    End Sub

    Private Sub pnliCloudNotify_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        pnliCloudNotify.SendToBack()
        pnliCloudNotify.Visible = False
        ' The per-device "do not show again" setting is written only when the device has a
        ' non-blank identifier.
        If iphone.Identifier.Trim.Length <= 0 Then Exit Sub
        IniSetting.SetShowiCloudContactNotify(iphone.Identifier, False)
    End Sub

    Private Sub tsmiAddToGroup_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' The dropdown is rebuilt every time it opens. Remove-from-group is enabled only when the
        ' selected tree node's Tag holds a group, so SelectedNode must not be Nothing.
        SetMenuItemEnabled(tmsiTovCardSelected)
        tsmiRemoveFromGroup.Enabled = Not (tvwDevice.SelectedNode.Tag Is Nothing)
        tsmiAddToGroup.DropDownItems.Clear()
        Dim selectedGroup As ContactGroup = CType(tvwDevice.SelectedNode.Tag, ContactGroup)
        ' Every group of itemContact is listed except the one already selected, matched by Key. If
        ' the selected node has no group, every group is listed.
        For Each grp As ContactGroup In itemContact.Groups
            If selectedGroup Is Nothing OrElse selectedGroup.Key <> grp.Key Then
                Dim item As New ToolStripMenuItem()
                item.Name = grp.Key
                item.Text = grp.Name
                item.Tag = grp
                ' Removing the handler before adding it keeps each item at exactly one Click
                ' subscription. The item's Tag carries the group to SelectedGroup_Click.
                RemoveHandler item.Click, AddressOf SelectedGroup_Click
                AddHandler item.Click, AddressOf SelectedGroup_Click
                Me.tsmiAddToGroup.DropDownItems.Add(item)
            End If
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitControls(Nothing)
    End Sub

    Private Sub tsmiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditContact()
    End Sub

    Private Sub tsmiAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddGroup()
    End Sub

    Private Sub tsmiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSelectAll.Click
        ' Selects every row in the grid, including rows that are not visible.
        For Each r As DataGridViewRow In dgvContacts.Rows
            r.Selected = True
        Next
    End Sub

    Private Sub tsmiReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Flips each row's selection; for example, rows selected [yes, no] become [no, yes].
        For Each r As DataGridViewRow In dgvContacts.Rows
            r.Selected = Not r.Selected
        Next
    End Sub

    Private Sub tsmiCancelSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each r As DataGridViewRow In dgvContacts.Rows
            r.Selected = False
        Next
    End Sub

    Private Sub tsmiImportvCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ImportFromvCard()
    End Sub

    Private Sub tsmiFromvCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFromvCard.Click
        ImportFromvCard()
    End Sub

    ''' <summary>
    ''' False exports only the selected contacts and True exports all of them; the same pairing
    ''' holds for the other vCard export handlers.
    ''' </summary>
    Private Sub tmsiTovCardSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmsiTovCardSelected.Click
        ExportTovCard(False)
    End Sub

    Private Sub tmsiTovCardTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmsiTovCardTotal.Click
        ExportTovCard(True)
    End Sub

    Private Sub tsmiExportTovCardSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportTovCardSelected.Click
        ExportTovCard(False)
    End Sub

    Private Sub tsmiExportTovCardTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportTovCard(True)
    End Sub

    Private Sub tsmiImportFromOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ImportFromOutlook()
    End Sub

    Private Sub tsmiFromOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFromOutlook.Click
        ImportFromOutlook()
    End Sub

    Private Sub tsmiExportToOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportToOutlook.Click
        ExportToOutlook()
    End Sub

    Private Sub tmsiToOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportToOutlook()
    End Sub

    Private Sub tsmiExportAllToDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportAllToDB()
    End Sub

    Private Sub tsmiExportToDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportToDB()
    End Sub

    Private Sub tsmiImportFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ImportFromDB()
    End Sub

    Private Sub tsmiFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFromDB.Click
        ImportFromDB()
    End Sub

    Private Sub tsmiSelectPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSelectPhoto.Click
        SelectPhoto()
    End Sub

    Private Sub tsmiEditPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiEditPhoto.Click
        EditPhoto()
    End Sub

    Private Sub ImageEdit_Completed(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        ' Nothing changes when the edit was not accepted or returned no image. Otherwise the new
        ' picture is applied and the editor unlocks, as in lblDeletePic_Click.
        If Not e.Result Then Exit Sub
        If e.ImageEdit Is Nothing Then Exit Sub
        SetPicture(e.ImageEdit)
        btnSave.Enabled = True
        btnCancel.Enabled = True
        SetReadOnly(False)
    End Sub
#End Region

End Class
End Namespace
