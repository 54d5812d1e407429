' Handles saving a contact, deleting groups and contacts, and showing or editing a contact photo
' on this form. Save asks the user to confirm pending changes and then waits for the background
' save to finish; if the user declines, an unsaved new row is dropped. Group and contact deletions
' set the ContactGroup's change type, record the operation in m_operation and pass the group to
' SaveGroup. The photo methods draw the picture into a framed bitmap the size of picImage and keep
' the unframed image in picImage.Tag for the embedded editor, whose EditCompleted event returns
' through SetImage.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports quameVik.AppUnion

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set by DeleteGroup to the node being deleted before SaveGroup is called.
    ''' </summary>
    Private m_groupNode As tbTreeNode
    ''' <summary>
    ''' Records which operation the pending save belongs to: SaveContact, DeleteGroup or
    ''' DeleteContact in this file.
    ''' </summary>
    Private m_operation As OperationType
    ''' <summary>
    ''' Row index that Save removes when a new contact is discarded; it is checked against RowCount
    ''' before use.
    ''' </summary>
    Private m_index As Integer

#Region "Save"
    ''' <summary>
    ''' Returns without doing anything when the save button is hidden or no contact can be found. A
    ''' passed item takes priority over the current contact, and isAddNew goes to both
    ''' GetCurrentGroup and RunSave.
    ''' </summary>
    Private Sub Save(Optional ByVal isAddNew As Boolean = False, Optional ByVal item As Contact = Nothing)
        Dim group As ContactGroup
        Dim contact As Contact
        Dim message As String

        If Not btnSave.Visible Then
            Return
        End If

        group = CType(GetCurrentGroup(isAddNew), ContactGroup)
        contact = item
        If contact Is Nothing Then
            contact = GetCurrentContact()
        End If

        If contact Is Nothing Then
            Return
        End If

        ' Unchanged contacts need no prompt. In that case, and also when the user answers No, a
        ' contact still marked Add only has its row removed.
        If IsContactChanged(contact, group) Then
            Dim name As String = String.Format("", contact.LastName, contact.FirstName).Trim()
            message = String.Format(Language.GetString(""), name)

            If tbMessageBox.Show(Me, message, Language.GetString(""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                m_operation = OperationType.SaveContact
                ' The flag and the contact travel to RunSave as a single object array.
                RunSave(New Object() {isAddNew, contact})
                ' Do...Loop While runs its body at least once, so the caller always waits at least
                ' 0.5 seconds. It is then held until bgwSave finishes, so callers such as
                ' CreateGroup continue only after the save.
                Do
                    Utility.WaitSeconds(0.5)
                Loop While bgwSave.IsBusy
            Else
                If contact.ChangeType = ChangeType.Add Then
                    Try
                        ' The RowCount check keeps m_index in range, and any exception raised
                        ' while removing the row is ignored.
                        If dgvContacts.RowCount > m_index Then
                            dgvContacts.AddRemoveRow(CType(dgvContacts.Rows(m_index), tbDataGridViewRow))
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Else
            If contact.ChangeType = ChangeType.Add Then
                Try
                    If dgvContacts.RowCount > m_index Then
                        dgvContacts.AddRemoveRow(CType(dgvContacts.Rows(m_index), tbDataGridViewRow))
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
#End Region

#Region "Group"
    ''' <summary>
    ''' Commits pending contact edits first, then adds a group marked Add and opens label editing so
    ''' the user can name it.
    ''' </summary>
    Private Sub CreateGroup()
        Dim group As ContactGroup
        Dim node As tbTreeNode

        SetReadOnly(False)
        Save(False, Nothing)

        group = New ContactGroup
        group.ChangeType = ChangeType.Add
        group.Name = Language.GetString("")

        node = AddGroupNode(group)
        tvwDevice.SelectedNode = node
        node.BeginEdit()
    End Sub

    Private Sub DeleteGroup(ByVal node As tbTreeNode)
        Dim group As ContactGroup

        ' Anything other than OK leaves the tree and the group untouched.
        If tbMessageBox.Show(Me, Language.GetString(""), _
                             Language.GetString(""), _
                             MessageBoxButtons.OKCancel, _
                             MessageBoxIcon.Asterisk, _
                             MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        m_groupNode = node
        group = CType(node.Tag, ContactGroup)

        ' A group still marked Add only has its node removed and returns here, before SaveGroup,
        ' so nothing is sent to the phone for it.
        If group.ChangeType = ChangeType.Add Then
            node.Remove()
            Exit Sub
        End If

        ' An existing group is marked Delete, and removing it from the phone is left to SaveGroup.
        group.ChangeType = ChangeType.Delete
        m_operation = OperationType.DeleteGroup

        SaveGroup(group)
    End Sub
#End Region

#Region "Contacts"
    ''' <summary>
    ''' Clamps the index to the last row, so index 5 with 3 rows selects row 2. With no rows, it
    ''' clears the details and disables the panel and the Add button. RefreshForm runs in both
    ''' cases.
    ''' </summary>
    Private Sub SelectRow(ByVal index As Integer)
        If dgvContacts.RowCount <> 0 Then
            If index > dgvContacts.RowCount - 1 Then
                index = dgvContacts.RowCount - 1
            End If

            dgvContacts.SetCurrentRow(index)
        Else
            ShowContact(Nothing)
            pnl_Container.Enabled = False
            btnAdd.Enabled = False
        End If

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Deletion is a membership change: the selected contacts are removed from the current group's
    ''' Members by EntryKey, and the group is saved as Modify.
    ''' </summary>
    Private Sub DeleteContacts()
        Dim group As ContactGroup
        Dim contact As Contact

        If dgvContacts.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        If tbMessageBox.Show(Me, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        group = CType(tvwDevice.SelectedNode.Tag, ContactGroup)
        group.ChangeType = ChangeType.Modify

        For Each deleteRow As DataGridViewRow In dgvContacts.SelectedRows
            contact = CType(deleteRow.Tag, Contact)
            ' Contacts still marked Add are skipped, so only the keys of stored contacts are
            ' removed from Members.
            If contact.ChangeType = ChangeType.Add Then
                Continue For
            End If
            group.Members.Remove(contact.EntryKey)
        Next

        m_operation = OperationType.DeleteContact

        SaveGroup(group)
    End Sub
#End Region

#Region "Image"
    ''' <summary>
    ''' The new framed image is assigned before the old one is disposed, so the PictureBox never
    ''' holds a disposed image. Tag keeps the unframed image for EditImage.
    ''' </summary>
    Private Sub SetImage(ByVal newImage As Image)
        Dim oldImage As Image = picImage.Image

        If newImage Is Nothing Then
            Me.picImage.Image = Nothing
        Else
            Me.picImage.Image = CType(CreateImage(newImage), Image)
        End If

        If oldImage IsNot Nothing Then
            oldImage.Dispose()
        End If

        picImage.Tag = newImage
    End Sub

    ''' <summary>
    ''' Builds a bitmap the size of picImage. It stretches the default contact frame over the whole
    ''' bitmap, whitens an inner zone inset by 5 pixels on the left and right, 4 at the top and 6 at
    ''' the bottom, and draws the picture inside that zone.
    ''' </summary>
    Private Function CreateImage(ByVal pic As Image) As Object
        Dim resImage As Image
        Dim bmp As Bitmap
        Dim drawRect As Rectangle
        Dim zoneSize As Size
        Dim g As Graphics
        Dim drawingZone As Rectangle
        Dim selectRect As Rectangle

        bmp = New Bitmap(picImage.Width, picImage.Height)
        resImage = My.Resources.contact_default
        drawingZone = New Rectangle(5, 4, bmp.Width - 5 - 5, bmp.Height - 4 - 6)
        g = Graphics.FromImage(bmp)
        zoneSize = drawingZone.Size

        drawRect = drawingZone
        selectRect = New Rectangle(0, 0, pic.Width, pic.Height)

        ' A picture smaller than the zone in both dimensions is centred at its own size: in a
        ' 90x80 zone, a 40x30 picture goes to (30,29). Otherwise a centred square with the length
        ' of the shorter side is scaled into the zone: a 300x200 picture uses 200x200 starting at
        ' (50,0).
        If pic.Width < zoneSize.Width AndAlso pic.Height < zoneSize.Height Then
            drawRect = New Rectangle(drawRect.X + (drawRect.Width - selectRect.Width) \ 2, drawRect.Y + (drawRect.Height - selectRect.Height) \ 2, selectRect.Width, selectRect.Height)
        Else
            Dim w As Integer = 0
            Dim h As Integer = 0
            If pic.Width > pic.Height Then
                w = pic.Height
                h = pic.Height
            Else
                w = pic.Width
                h = pic.Width
            End If

            selectRect = New Rectangle((pic.Width - w) \ 2, (pic.Height - h) \ 2, w, h)
        End If

        g.DrawImage(resImage, New Rectangle(0, 0, bmp.Width, bmp.Height), New Rectangle(0, 0, resImage.Width, resImage.Width), GraphicsUnit.Pixel)
        g.FillRectangle(Brushes.White, drawingZone)
        g.DrawImage(pic, drawRect, selectRect, GraphicsUnit.Pixel)

        g.Dispose()

        Return bmp
    End Function

    ''' <summary>
    ''' Draws originalImage scaled to the size of picImage, then writes the text in white, centred
    ''' horizontally with its bottom 6 pixels above the lower edge.
    ''' </summary>
    Private Function CreateTextImage(ByVal originalImage As Image, ByVal text As String) As Object
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim textLeft As Integer
        Dim textTop As Integer
        Dim textSize As SizeF

        bmp = New Bitmap(picImage.Width, picImage.Height)
        textLeft = 0
        textTop = 0

        g = Graphics.FromImage(bmp)

        textSize = g.MeasureString(text, Me.Font, originalImage.Size, StringFormat.GenericDefault, 0, 0)

        ' A 100-pixel bitmap with text 40 pixels wide gives textLeft = 30.
        textLeft = CInt((bmp.Width - textSize.Width) / 2)
        textTop = CInt(bmp.Height - textSize.Height - 6)

        g.DrawImage(originalImage, New Rectangle(0, 0, bmp.Width, bmp.Height), New Rectangle(0, 0, bmp.Width, bmp.Width), GraphicsUnit.Pixel)
        g.DrawString(text, Me.Font, Brushes.White, textLeft, textTop)

        g.Dispose()

        Return bmp
    End Function

    ''' <summary>
    ''' Cancelling the dialog leaves the photo and the buttons unchanged. On OK, the form becomes
    ''' editable and is marked changed.
    ''' </summary>
    Private Sub ChangeImage()
        Dim dlg As OpenFileDialog

        dlg = New OpenFileDialog
        dlg.Title = String.Format("", Language.GetString(""))
        dlg.InitialDirectory = Welmero.CoreFoundation.Folder.BackupFolder
        If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        ' Image.FromFile keeps the file open for as long as the image lives, so the image is
        ' copied into a new bitmap and the file is released at once. Tag keeps the copy.
        Using fileImage As Image = Image.FromFile(dlg.FileName)
            SetImage(New Bitmap(fileImage))
        End Using
        btnChange.Enabled = True
        btnCancel.Enabled = True

        btnAbrot.Enabled = True
        SetReadOnly(False)
        MarkChanged()
    End Sub

    ''' <summary>
    ''' The editor receives the unframed image from Tag. Each handler is removed before it is added,
    ''' so it is attached only once. tlpMain stays disabled while the editor is shown in pnlSimple.
    ''' </summary>
    Private Sub EditImage()
        Dim editForm As ImageEditForm

        editForm = New ImageEditForm(mApplication)

        editForm.Image = CType(picImage.Tag, Image)
        editForm.ImageMiniSize = Size.Empty

        RemoveHandler editForm.EditCompleted, New EventHandler(Of ImageEditEventArgs)(AddressOf PictureEdited)
        AddHandler editForm.EditCompleted, New EventHandler(Of ImageEditEventArgs)(AddressOf PictureEdited)

        RemoveHandler editForm.FormClosed, New FormClosedEventHandler(AddressOf ImageEditForm_FormClosed)
        AddHandler editForm.FormClosed, New FormClosedEventHandler(AddressOf ImageEditForm_FormClosed)

        Utility.AddForm2Panel(editForm, pnlSimple, True)
        pnlSimple.Enabled = True
        pnlSimple.BringToFront()

        tlpMain.Enabled = False
    End Sub

    ''' <summary>
    ''' Only an edited, non-null image replaces the photo, re-enables the buttons and restores
    ''' tlpMain in place of pnlSimple.
    ''' </summary>
    Private Sub PictureEdited(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        If e.IsEdited Then
            If e.ImageEdit Is Nothing Then
                Exit Sub
            End If

            SetImage(e.ImageEdit)

            btnChange.Enabled = True
            btnCancel.Enabled = True
            btnAbrot.Enabled = True
            SetReadOnly(False)

            pnlSimple.Enabled = False
            pnlSimple.SendToBack()
            tlpMain.Enabled = True
        End If
    End Sub
#End Region

End Class
End Namespace
