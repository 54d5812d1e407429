' Handles note data updates for a grid whose rows carry Note objects in their Tag. Methods read
' the selected rows, set each note's ChangeType, and pass the notes to DeleteContacts or
' SaveNotes, with mAction recording which kind of operation is running. SaveCurrentNote asks
' ContentChanged whether the editor differs from the stored note; ContentChanged uses
' TranslateHtml or TranslateText so both sides are in comparable form. FilterNotes hides rows that
' don't match a key and opens the first match.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmNote
    Inherits frmDeviceBase

    ''' <summary>
    ''' Device notes object; its Changes method receives batches of notes.
    ''' </summary>
    Private mNotes As iPhoneNote
    ''' <summary>
    ''' Hidden browser created on first use by TranslateHtml and reused on later calls.
    ''' </summary>
    Private wbTemp As WebBrowser
    ''' <summary>
    ''' Set to Delete or Modify just before a delete or save is started.
    ''' </summary>
    Private mAction As SaveAction

#Region "数据更新"
    ''' <summary>
    ''' Builds the list from the selected rows' Tags when none is given; an empty list returns False
    ''' without calling mNotes; otherwise SyncConflict is passed as the conflict callback.
    ''' </summary>
    Private Function Changes(ByVal lstItem As List(Of Note)) As Boolean
        If lstItem Is Nothing Then
            lstItem = New List(Of Note)
            For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
                lstItem.Add(row.Tag)
            Next
        End If
        If lstItem Is Nothing OrElse lstItem.Count <= 0 Then Return False
        Return mNotes.Changes(lstItem, AddressOf SyncConflict)
    End Function

    Private Sub DeleteSelectedNotes()
        If Me.dgvContacts.SelectedRows.Count <= 0 Then
            tbMessageBox.Show(Me, Language.GetString("CANT_FIND_NOTE"), Language.GetString("PLEASE_CONFIRM"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim item As Note = dgvContacts.SelectedRows(0).Tag
        ' A single selected row still titled with the localized new-note subject is skipped, with
        ' no prompt.
        If Me.dgvContacts.SelectedRows.Count = 1 AndAlso item.Subject = Language.GetString("NOTE_NEW_TITLE") Then Return
        If tbMessageBox.Show(Me, Language.GetString("CHK_NOTE_MULTI"), Language.GetString("PLEASE_CONFIRM"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.OK Then Return
        Dim lstDelete As New List(Of Note)
        For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
            Dim noteItem As Note = row.Tag
            ' Every selected note is marked Delete before the batch goes to DeleteContacts.
            noteItem.ChangeType = ChangeType.Delete
            lstDelete.Add(noteItem)
        Next
        mAction = SaveAction.Delete
        '删除记录
        DeleteContacts(lstDelete)
    End Sub

    ''' <summary>
    ''' Writes the HTML into a blank document of the shared browser and reads the body's text,
    ''' turning line feeds into "&lt;br /&gt;"; empty input returns an empty string without using
    ''' the browser.
    ''' </summary>
    Private Function TranslateHtml(ByVal text As String) As String
        Dim browser As WebBrowser
        If String.IsNullOrEmpty(text) Then Return String.Empty
        If wbTemp Is Nothing Then
            wbTemp = New WebBrowser
        End If
        browser = wbTemp
        ' Clears the earlier document so text from a previous call is not mixed in.
        browser.DocumentText = String.Empty
        browser.Document.OpenNew(False)
        browser.Document.Write(text)
        If (browser.Document.Body Is Nothing OrElse browser.Document.Body.OuterText Is Nothing) Then
            text = ""
        Else
            text = browser.Document.Body.OuterText.Replace(Chr(10), "<br />")
        End If
        browser = Nothing
        Return text
    End Function

    ''' <summary>
    ''' Normalizes plain note text: "a&lt;br&gt;b" becomes "a", a line feed and "b"; character 160
    ''' becomes an ordinary space and character 65279 is removed.
    ''' </summary>
    Private Function TranslateText(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then
            Return String.Empty
        End If
        text = text.Replace("<br>", ChrW(10))
        text = text.Replace("<br />", Chr(10))
        text = text.Replace(ChrW(160), Chr(32))
        text = text.Replace("<br>", "")
        text = text.Replace("<br />", "")
        text = text.Replace(ChrW(65279), "")
        Return text
    End Function

    ''' <summary>
    ''' HTML notes compare both sides through TranslateHtml; plain notes are rendered in a scratch
    ''' rich text box with the editor's spacing and font size, line feeds are stripped, and the
    ''' result is compared with rtbContent.Tag, which must hold the editor's baseline. Returns True
    ''' when they differ.
    ''' </summary>
    Private Function ContentChanged(ByVal item As Note, ByVal text As String) As Boolean
        Dim rtb As tbRichTextBox
        Dim lastContent As String
        Dim currentContent As String
        currentContent = String.Empty
        lastContent = String.Empty
        rtb = New tbRichTextBox
        If item.ContentType = ContentType.Html Then
            currentContent = TranslateHtml(item.Content)
            lastContent = TranslateHtml(Me.rtbContent.Text)
        Else
            rtb.Text = TranslateText(item.Content)
            rtb.SetLineSpace(12)
            SetFontSize(rtb, 10)
            currentContent = rtb.Text.Replace(ChrW(10), "")
            lastContent = CStr(Me.rtbContent.Tag)
        End If
        rtb = Nothing
        If currentContent = lastContent Then
            Return False
        End If
        Return True
    End Function

    Private Sub SaveCurrentNote(Optional ByVal row As tbDataGridViewRow = Nothing)
        Dim item As Note
        Dim lstSave As List(Of Note)
        ' Falls back to the current row only when some row is selected; otherwise nothing is
        ' saved.
        If row Is Nothing Then
            If dgvContacts.SelectedRows.Count > 0 Then
                row = dgvContacts.CurrentRow
            End If
            If row Is Nothing Then Return
        End If
        item = row.Tag
        If ContentChanged(item, CStr(row.Cells("colContent").Value)) Then
            If tbMessageBox.Show(Me, String.Format(Language.GetString("NOTE_SAVE_CONFIRM"), item.Subject), Language.GetString("PLEASE_CONFIRM"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ApplyContent(item, row)
                ' A blank editor removes the row and marks the note Delete, so the save deletes
                ' it.
                If rtbContent.Text.Trim().Length <= 0 Then
                    Try
                        dgvContacts.AddRemoveRow(row)
                    Catch ex As Exception
                    End Try
                    item.ChangeType = ChangeType.Delete
                End If
                mAction = SaveAction.Modify
                lstSave = New List(Of Note)
                lstSave.Add(item)
                SaveNotes(lstSave)
                ' Polls in half-second steps until bgwSave finishes; the loop body runs once even
                ' if it is already idle.
                Do
                    Utility.WaitSeconds(0.5)
                Loop While bgwSave.IsBusy
            ElseIf item.ChangeType = ChangeType.Add Then
                ' Declining changes on a new note restores its row instead of saving.
                Try
                    RestoreRow(dgvContacts, row)
                Catch ex As Exception
                End Try
                Return
            End If
            ' A deleted note has no row left to refresh.
            If item.ChangeType = ChangeType.Delete Then Return
            row.Cells("colSubject").Value = item.Subject
            row.Cells("colSummary").Value = GetBrief(item.Content)
            row.Cells("colModified").Value = item.DateModified.ToString()
        ElseIf rtbContent.TextLength = 0 AndAlso item.ChangeType = ChangeType.Add AndAlso dgvContacts.Rows.Count > 1 Then
            Try
                dgvContacts.AddRemoveRow(row)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Escapes only angle brackets: "a&lt;b&gt;" becomes "a&amp;lt;b&amp;gt;".
    ''' </summary>
    Private Function FormatText(ByVal text As String) As String
        Dim result As String
        result = ""
        result = text.Replace("<", "&lt;")
        result = result.Replace(">", "&gt;")
        Return result
    End Function

    ''' <summary>
    ''' Returns a free path without copying: if "img.png" and "img_S1.png" exist in strDir, the
    ''' result is "img_S2.png".
    ''' </summary>
    Private Function MigrateAttachment(ByVal strDir As String, ByVal strImgSource As String) As String
        Dim i As Integer = 0
        Dim strImgDest As String = String.Empty

        strImgDest = System.IO.Path.Combine(strDir, strImgSource)
        While IO.File.Exists(strImgDest)
            i += 1
            strImgDest = System.IO.Path.Combine(strDir, String.Format("{0}_S{1}{2}", System.IO.Path.GetFileNameWithoutExtension(strImgSource), i, System.IO.Path.GetExtension(strImgSource)))
        End While
        Return strImgDest
    End Function

#End Region

    ''' <summary>
    ''' An empty key shows every row; otherwise visibility comes from MatchNote, the first visible
    ''' row is selected and shown, and the rest are deselected.
    ''' </summary>
    Private Sub FilterNotes(ByVal key As String)
        Dim found As Boolean
        Dim item As Note
        dgvContacts.SuspendLayout()
        If key.Length = 0 Then
            For Each row As tbDataGridViewRow In dgvContacts.Rows
                If Not row.Visible Then
                    row.Visible = True
                End If
            Next
        Else
            found = False
            For Each row As tbDataGridViewRow In dgvContacts.Rows
                item = row.Tag
                row.Visible = MatchNote(item, key)
                If Not found AndAlso row.Visible Then
                    row.Selected = True
                    ShowNote(row.Tag)
                    found = True
                Else
                    row.Selected = False
                End If
            Next
            ' With no match, the editor and title are cleared and the time label shows the
            ' no-result text with the current time.
            If Not found Then
                rtbContent.Text = ""
                lblTitle.Text = ""
                GetTimeLabel(Me).Text = String.Concat(Language.GetString("NOTE_NO_RESULT"), Language.GetString("NOTE_MODIFY_TIME"), Date.Now.ToString("yyyy-MM-dd HH:mm"))
            End If
        End If
        dgvContacts.ResumeLayout()
    End Sub

End Class
End Namespace
