' Sets the localized captions of the contact form, then handles the list-side interaction:
' dragging the column splitter, reacting to row selection changes, and jumping to a contact by
' typing a key. The splitter code reads the dragging flag, which a left-button release on the
' first splitter clears. The selection handler keeps mLastRowIndex so the previously current row's
' contact can be passed to ShowContact before the new selection is published. The key handler
' passes one character to SelectContact, which uses selectText and selectRowIndex to choose
' between a fresh search from the top and continuing past the last position.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Each caption is looked up by a resource key through either Language.GetString or
    ''' Me.Language. Keys are reused across controls, such as "lastName" for both the full and the
    ''' simple name label.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        ' The base form's interface setup runs first, so the captions assigned below are the ones
        ' that remain.
        MyBase.SetInterface()
        lblLinkMan.Text = Language.GetString("linkMan")
        btnAdd.Text = Language.GetString("add")
        Me.lblDeviceTotal.Text = Language.GetString("allDevices")
        btnImport.Text = Me.Language("import")
        btnExport.Text = Me.Language("export")
        btnExportToDevice.Text = Language.GetString("toDevice")
        lblLastName.Text = Language.GetString("lastName")
        lblFirstName.Text = Me.Language("firstName")
        ' Captions that go through SetTextWithoutMnemonic are set through that helper instead of
        ' the Text property.
        lblJob.SetTextWithoutMnemonic(Language.GetString("job"))
        lblCompany.SetTextWithoutMnemonic(Language.GetString("company"))
        lblGroup.Text = Me.Language("group")
        Me.lblMobilePhone.Text = Me.Language("mobilePhone")
        lblQuickAdd.Text = Language.GetString("quickAdd")
        btnAddField.Text = Me.Language("addField")
        lblCurrentFile.SetTextWithoutMnemonic(Language.GetString("current"))
        lbliCloudTip.SetTextWithoutMnemonic(Language.GetString("currentFile"))
        btnCancel.Text = Language.GetString("stopLoad")
        lblQuickaddTip.Text = Language.GetString("quickAdd")
        tsmiAdd.Text = Me.Language("add")
        tsmiDelete.Text = Me.Language("delete")
        tsmiImport.Text = Language.GetString("import")
        tsmiFromvCard.Text = Language.GetString("fromvCard")
        tmsiFromExcel.Text = Me.Language("fromOutlook")
        tsmiFromDB.Text = Me.Language("fromDB")
        tsmiExport.Text = Language.GetString("export")
        tsmiExportAll.Text = Me.Language("exportAll")
        tsmiAllToMail.Text = Language.GetString("toMail")
        tsmiToDB.Text = Me.Language("toDB")
        tsmiAddToGroup.Text = Language.GetString("addContactsToGroup")
        tsmiRemoveFromGroup.Text = Language.GetString("removeContactsFromGroup")
        tsmiSelectAll.Text = Me.Language("selectAll")
        tsmiSelectInv.Text = Language.GetString("invertSelection")
        tsmiCleanAll.Text = Language.GetString("cleanAll")
        tsmiExportTovCard.Text = Language.GetString("tovCard")
        tsmiExportToOutlook.Text = Language.GetString("toOutlook")
        tsmiExportToDB.Text = Language.GetString("toDB")
        tsmiImportFromvCard.Text = Me.Language("importFromvCard")
        tsmiImportFromOutlook.Text = Me.Language("importFromOutlook")
        tsmiAllToOther.Text = Language.GetString("toOther")
        Me.tsmiSelectPhoto.Text = Me.Language("selectPhoto")
        Me.tsmiDelPhoto.Text = Language.GetString("deletePhoto")
        Me.tsmiEditPhoto.Text = Me.Language("editPhoto")
        Me.lblLastNameSimple.Text = Language.GetString("lastName")
        Me.lblFirstNameSimple.Text = Language.GetString("firstName")
        lblMobilePhoneSimple.SetTextWithoutMnemonic(Language.GetString("mobilePhone"))
        lblHomePhoneSimple.SetTextWithoutMnemonic(Me.Language("homePhone"))
        Me.lblNickNameSimple.Text = Language.GetString("nickname")
        lblContactTitle.Text = Language.GetString("contact")
        lblContactDescription.Text = Language.GetString("contactDescribe")
        lblLoginiCloud.Text = Language.GetString("loginiCloud")
        lblQuickAddContact.SetTextWithoutMnemonic(Language.GetString("addContact"))
        lblSeeMore.SetTextWithoutMnemonic(Me.Language("seeMore"))
        btnSaveToDevice.Text = Language.GetString("saveToDevice")
        tmsiTovCardTotal.Text = Language.GetString("tovCard")
        tsmiExportTovCardTotal.Text = Language.GetString("exportTovCard")
        lblNickName.Text = Me.Language("nickname")
        lblModifyPic.Text = Me.Language("modifyPic")
        lblDeletePic.Text = Me.Language("deletePic")
        btnHide.Text = Language.GetString("hide")
        lbliCloudNotify.Text = Language.GetString("iCloudNotify")
        ' Puts the iCloud login label on the same row as lblHowToUse, shifted right from the
        ' description label's X by the login button's width.
        lblLoginiCloud.Location = New Point(Me.lblContactDescription.Location.X + Me.btnLogin.Width, Me.lblHowToUse.Location.Y)
        ' Reads lblLoginiCloud.Width, so this has to come after that label's text and location are
        ' set. The button keeps its own Y and sits one pixel past lblHowToUse's X plus that width.
        btnHowToUse.Location = New Point(lblHowToUse.Location.X + lblLoginiCloud.Width + 1, btnHowToUse.Location.Y)
    End Sub

    ''' <summary>
    ''' Resizes column 1 of tlpMain only while dragging is set and the left button is pressed, then
    ''' realigns the top contact panel with the new layout.
    ''' </summary>
    Private Sub Spliter2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Spliter2.MouseDown
        If Not dragging Then
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If
        ' The offset is the pointer's X minus the stored oPoint.X. For example, a width of 200,
        ' oPoint.X of 5 and e.X of 25 give an offset of 20 and a new width of 220.
        Dim oPos As Integer = e.X - oPoint.X
        Dim xPos As Integer = CInt(tlpMain.ColumnStyles(1).Width + oPos)
        ' Clamps the width to keep SplitWidth free on both sides. With a client width of 800,
        ' Spliter1 width 4 and SplitWidth 100, the result stays between 100 and 696.
        If xPos < SplitWidth Then
            xPos = SplitWidth
        ElseIf xPos >= tlpMain.ClientRectangle.Width - Spliter1.ClientRectangle.Width - SplitWidth Then
            Dim tmp As Rectangle = Me.tlpMain.ClientRectangle
            xPos = tmp.Width - Spliter1.ClientRectangle.Width - SplitWidth
        End If
        tlpMain.ColumnStyles(1).Width = xPos
        ' After the resize, the top contact panel takes the base panel's width and moves to one
        ' pixel right of the device tree.
        pnlContactTop.Width = pnlBaseTop.Width
        pnlContactTop.Location = New Point(tvwDevice.Width + 1, pnlContactTop.Location.Y)
    End Sub

    ''' <summary>
    ''' Ends a splitter drag on a left-button release, which stops the resizing above.
    ''' </summary>
    Private Sub Spliter1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            dragging = False
        End If
    End Sub

    ''' <summary>
    ''' Ignored in quick edit mode. mLastRowIndex of -1 means there is no previous row to hand to
    ''' ShowContact.
    ''' </summary>
    Private Sub frmContact_SelectionChange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If QuickEditMode Then
            Exit Sub
        End If
        ' With no rows or no current row, the selection is cleared and quick add is disabled.
        If Me.dgvContacts.RowCount = 0 OrElse Me.dgvContacts.CurrentRow Is Nothing Then
            UpdateSelectedContacts(Nothing)
            SetQuickAddEnabled(False)
            mLastRowIndex = -1
            Exit Sub
        End If
        SetQuickAddEnabled(True)
        ' When CanChange is set and the remembered row index still exists, that previous row's
        ' contact is passed to ShowContact with False before the selection moves on.
        If CanChange AndAlso dgvContacts.RowCount > 0 Then
            If mLastRowIndex >= 0 AndAlso dgvContacts.RowCount > mLastRowIndex Then
                Dim contact As Contact = CType(dgvContacts.Rows(mLastRowIndex).Tag, Contact)
                If contact IsNot Nothing Then
                    Me.ShowContact(False, contact)
                End If
            End If
        End If
        UpdateSelectedContacts(GetSelectedContacts())
        ' Remembered so the next selection change can act on the row being left.
        mLastRowIndex = dgvContacts.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Ignores keys pressed with Control or Shift. Any other key's KeyValue becomes a single
    ''' character, so SelectContact always gets a non-empty string.
    ''' </summary>
    Private Sub frmContact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then
            Exit Sub
        End If
        If e.Shift Then
            Exit Sub
        End If
        SelectContact(Chr(e.KeyValue))
    End Sub

    ''' <summary>
    ''' Matches each row's name initials, built by MakePinYin from LastName and FirstName. A letter
    ''' matches initials that start with it, ignoring case. Any other character matches the first
    ''' row whose initials start with a digit.
    ''' </summary>
    Private Sub SelectContact(ByVal searchText As String)
        Dim newFocus As Boolean
        Dim tmpText As String

        tmpText = searchText
        newFocus = False
        ' Needs at least one character, because index 0 is read here.
        If Char.IsLetter(tmpText, 0) Then
            newFocus = True
        End If

        ' A key different from the previous one starts the search at the top and focuses the first
        ' match.
        If tmpText <> selectText Then
            For Each row As DataGridViewRow In dgvContacts.Rows
                Dim contact As Contact = CType(row.Tag, Contact)
                Dim firstLetter As String = PinYinClass.MakePinYin(contact.LastName & contact.FirstName, PinYinOptions.FisrtLetterOnly)
                If newFocus Then
                    If firstLetter.StartsWith(tmpText, StringComparison.OrdinalIgnoreCase) Then
                        SetFocus(row.Index)
                        Exit For
                    End If
                ElseIf firstLetter IsNot Nothing AndAlso firstLetter.Length <> 0 Then
                    Dim firstCh As Char = CChar(firstLetter.Substring(0, 1))
                    If Char.IsNumber(firstCh) Then
                        SetFocus(row.Index)
                        Exit For
                    End If
                End If
            Next
        Else
            ' Repeating the same key continues after selectRowIndex to the end of the list, then
            ' wraps to rows 0 through selectRowIndex.
            For i As Integer = selectRowIndex + 1 To dgvContacts.RowCount - 1
                Dim row As DataGridViewRow = Me.dgvContacts.Rows(i)
                Dim contact As Contact = CType(row.Tag, Contact)
                Dim firstLetter As String = PinYinClass.MakePinYin(contact.LastName & contact.FirstName, PinYinOptions.FisrtLetterOnly)
                If newFocus Then
                    If firstLetter.StartsWith(selectText, StringComparison.OrdinalIgnoreCase) Then
                        SetFocus(row.Index)
                        GoTo SearchDone
                    End If
                ElseIf firstLetter IsNot Nothing AndAlso firstLetter.Length <> 0 Then
                    Dim firstCh As Char = CChar(firstLetter.Substring(0, 1))
                    If Char.IsNumber(firstCh) Then
                        SetFocus(row.Index)
                        GoTo SearchDone
                    End If
                End If
            Next

            ' The wrap pass only runs when selectRowIndex is a valid row index, so the loop up to
            ' it stays in range.
            If dgvContacts.RowCount > selectRowIndex Then
                For i As Integer = 0 To selectRowIndex
                    Dim row As DataGridViewRow = Me.dgvContacts.Rows(i)
                    Dim contact As Contact = CType(row.Tag, Contact)
                    Dim firstLetter As String = PinYinClass.MakePinYin(contact.LastName & contact.FirstName, PinYinOptions.FisrtLetterOnly)
                    If newFocus Then
                        If firstLetter.StartsWith(selectText, StringComparison.OrdinalIgnoreCase) Then
                            SetFocus(row.Index)
                            GoTo SearchDone
                        End If
                    ElseIf firstLetter IsNot Nothing AndAlso firstLetter.Length <> 0 Then
                        Dim firstCh As Char = CChar(firstLetter.Substring(0, 1))
                        If Char.IsNumber(firstCh) Then
                            SetFocus(row.Index)
                            GoTo SearchDone
                        End If
                    End If
                Next
            End If
            ' Reached only when neither pass found a match, because every match jumps past this
            ' line to SearchDone.
            selectRowIndex = 0
        End If
SearchDone:
        ' Stored on every path, so the next keystroke can tell whether it repeats this one.
        selectText = tmpText
    End Sub

End Class
End Namespace
