' Exports the notes in the dgvContacts grid to UTF-8 text files, imports notes from chosen files,
' filters the grid by a search string, and toggles the form between browsing and editing. Each
' export turns a note's content into text with a helper picked by the note's content type, then
' passes it through FormatExportText before writing. When a target file already exists, a
' MessageForm prompt asks whether to skip, cancel or keep both copies. The prompt's choice can be
' applied to every later clash in the same run. Sync conflicts raised by the application are
' answered with a MessageForm that lives on the form, and its choice is mapped onto the event
' arguments.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class NoteForm
        Inherits tbBaseGuiForm
        Private App As IApplication
        ''' <summary>
        ''' Holds the opposite of the last value passed to SetUnEdit: True while the list and its
        ''' buttons are disabled.
        ''' </summary>
        Private _isAllowEdit As Boolean
        ''' <summary>
        ''' Set to Import by ImportFromTxt just before ImportNotes runs.
        ''' </summary>
        Private _dataState As DeviceOperateDataState
        ''' <summary>
        ''' Created on the first sync conflict and kept for the form's lifetime, so an "apply to
        ''' all" choice carries over to every later conflict.
        ''' </summary>
        Private _replacePrompt As MessageForm

        Public Sub ExportToTxt()
            ' With exactly one selected row the user picks a single file path. With any other
            ' count, including zero, the user picks a folder and each selected note gets its own
            ' file there.
            If Me.dgvContacts.SelectedRows.Count = 1 Then
                Dim selNote As Note = CType(CType(Me.dgvContacts.SelectedRows(0), tbDataGridViewRow).Tag, Note)
                Dim saveTxtFile As New SaveFileDialog
                saveTxtFile.Filter = String.Format("Txt file(*.txt)|*.txt", Me.Language.GetString("AppUnion.cjtkzxuepY"))
                ' A note whose subject equals this localized string is not exported.
                If selNote.Subject = Me.Language.GetString("AppUnion.rCBeHqaLdT") Then Return
                saveTxtFile.FileName = String.Concat(Common.ReplaceWinIllegalName(String.Format(Me.Language.GetString("AppUnion.TnvLaMtbBp"), selNote.Subject)), "")
                saveTxtFile.InitialDirectory = Folder.BackupFolder
                If saveTxtFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                Using FileWriter = New IO.StreamWriter(saveTxtFile.FileName, False, System.Text.Encoding.UTF8)
                    Dim txtInfo As String = ""
                    ' The content type decides which converter turns the note's content into plain
                    ' text. Both branches then go through the same final formatting.
                    If selNote.ContentType <> ContentType.HtmlType Then
                        txtInfo = Common.ConvertHtmlToText(selNote.Content)
                    Else
                        txtInfo = FormatHtmlContent(selNote.Content)
                    End If
                    txtInfo = FormatExportText(txtInfo)
                    FileWriter.Write(txtInfo)
                End Using
                Me.App.ShowMainTipForm(Me.Language.GetString("AppUnion.TZglbQAKrQ"))
            Else
                Dim FolderSelect As New FolderBrowserDialog
                If FolderSelect.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                Dim Prompt As New MessageForm(App)
                Dim state As FileOperate = FileOperate.None
                ' Once the user ticks the prompt's "don't ask again" option, no more dialogs
                ' appear and state keeps the last answer for the rest of the loop. Example: notes
                ' A, B and C are selected and the files for B and C already exist. Skip with the
                ' option ticked on B means C is also skipped without a prompt.
                Dim promptEach As Boolean = False
                For Each noteOfContact As tbDataGridViewRow In Me.dgvContacts.SelectedRows
                    ' Rows whose Tag is empty or is not a Note are passed over silently.
                    If Not IsNothing(noteOfContact.Tag) AndAlso TypeOf (noteOfContact.Tag) Is Note Then
                        Dim curNote As Note = CType(noteOfContact.Tag, Note)
                        Dim fileName As String
                        Dim strSubject As String = Common.ReplaceWinIllegalName(String.Format(Language.GetString("AppUnion.jXQolTLknt"), curNote.Subject))
                        fileName = String.Concat(FolderSelect.SelectedPath, "\", strSubject, "AppUnion.KlVeRkVJDK")
                        Dim fileExists As Boolean = IO.File.Exists(fileName)
                        If fileExists AndAlso Not promptEach Then
                            Prompt.Path = fileName
                            Prompt.ShowDialog()
                            state = Prompt.Operate
                            promptEach = Prompt.UnPrompt
                        End If
                        ' state is not reset between rows, so a Cancel from an earlier prompt
                        ' stops the loop at the next row even when that row's file does not exist.
                        ' The prompt is disposed before leaving.
                        If state = FileOperate.Cancel Then
                            Prompt.Dispose()
                            Exit Sub
                        End If
                        ' A file that does not yet exist is always written. An existing file is
                        ' written unless the current choice is Skip, and it is overwritten unless
                        ' the choice is CopyNew.
                        If Not fileExists OrElse state <> FileOperate.Skip Then
                            If fileExists AndAlso state = FileOperate.CopyNew Then
                                fileName = Me.GetDiffFileName(FolderSelect.SelectedPath, strSubject + "AppUnion.KlVeRkVJDK")
                            End If
                            Using FileWriter = New IO.StreamWriter(fileName, False, System.Text.Encoding.UTF8)
                                Dim index As String = ""
                                If curNote.ContentType <> ContentType.HtmlType Then
                                    index = Common.ConvertHtmlToText(curNote.Content)
                                Else
                                    index = Me.FormatHtmlContent(curNote.Content)
                                End If
                                index = FormatExportText(index)
                                FileWriter.Write(index)
                            End Using
                        End If
                    End If
                Next
                Prompt.Dispose()
                Me.App.ShowMainTipForm(Me.Language.GetString("AppUnion.EaiYfEfKcU"))
            End If
        End Sub

        Public Sub ExportAllToTxt()
            ' If the grid holds a single row whose subject matches this localized string, nothing
            ' is exported and no folder dialog is shown.
            If Me.dgvContacts.Rows.Count = 1 Then
                Dim firstNote As Note = CType(CType(Me.dgvContacts.Rows(0), tbDataGridViewRow).Tag, Note)

                If firstNote.Subject = Me.Language.GetString("AppUnion.wRudGfjUhO") Then
                    Return
                End If
            End If
            Dim FolderSelect As New FolderBrowserDialog
            If FolderSelect.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return
            End If
            Dim MessagePrompt As New MessageForm(App)
            Dim state As FileOperate = FileOperate.None
            Dim promptEach As Boolean = False
            ' Walks every row, visible or not, so notes hidden by a search are exported too.
            For Each tagRow As tbDataGridViewRow In Me.dgvContacts.Rows
                If Not IsNothing(tagRow.Tag) AndAlso TypeOf (tagRow.Tag) Is Note Then
                    Dim curNote As Note = CType(tagRow.Tag, Note)
                    Dim filePath As String
                    Dim strSubject As String = Common.ReplaceWinIllegalName(String.Format(Language.GetString("AppUnion.oDjDXniZyx"), curNote.Subject))
                    filePath = String.Concat(FolderSelect.SelectedPath, "", strSubject, "")
                    Dim fileExists As Boolean = IO.File.Exists(filePath)
                    If fileExists AndAlso Not promptEach Then
                        MessagePrompt.Path = filePath
                        MessagePrompt.ShowDialog()
                        state = MessagePrompt.Operate
                        promptEach = MessagePrompt.UnPrompt
                    End If
                    ' Unlike ExportToTxt, Cancel ends the run only when it is checked against an
                    ' existing file.
                    If fileExists AndAlso state = FileOperate.Cancel Then Exit Sub
                    If Not fileExists OrElse state <> FileOperate.Skip Then
                        If fileExists AndAlso state = FileOperate.CopyNew Then
                            filePath = Me.GetDiffFileName(FolderSelect.SelectedPath, String.Concat(strSubject, ""))
                        End If
                        Using FileWriter = New IO.StreamWriter(filePath, False, System.Text.Encoding.UTF8)
                            Dim fileText As String = ""
                            If curNote.ContentType <> ContentType.HtmlType Then
                                ' Plain-text notes go through the form's own HtmlToText here,
                                ' while ExportToTxt uses Common.ConvertHtmlToText.
                                fileText = Me.HtmlToText(curNote.Content)
                            Else
                                fileText = FormatHtmlContent(curNote.Content)
                            End If
                            fileText = FormatExportText(fileText)
                            FileWriter.Write(fileText)
                        End Using
                    End If
                End If
            Next
            Me.App.ShowMainTipForm(Me.Language.GetString(""))
        End Sub

        Private Function FormatExportText(ByVal text As String) As String
            Dim result As String = ""
            result = Replace(text, "", "")
            result = Replace(result, "", "")
            Return result
        End Function

        ''' <summary>
        ''' Returns the plain combined path if no file exists there. Otherwise it raises the counter
        ''' by one on each pass, formats a new candidate from the base name, the counter and the
        ''' extension, and stops at the first candidate path that does not exist.
        ''' </summary>
        Private Function GetDiffFileName(ByVal dirPath As String, ByVal fileName As String) As String
            Dim index As Integer = 0
            Dim result As String = ""
            result = IO.Path.Combine(dirPath, fileName)
            While IO.File.Exists(result)
                index += 1
                result = IO.Path.Combine(dirPath, String.Format("", IO.Path.GetFileNameWithoutExtension(fileName), index, IO.Path.GetExtension(fileName)))
            End While
            Return result
        End Function

        Private Sub ImportFromTxt()
            ' Gives CheckSaveNote the chance to deal with the note currently open before the
            ' import starts.
            Me.CheckSaveNote(Nothing)
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = String.Format("", Me.Language.GetString(""))
            ' Several files can be chosen, and all selected paths are handed to ImportNotes in one
            ' call.
            OpenFile.Multiselect = True
            If OpenFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The state is set before ImportNotes runs, so it is already Import during that call.
            Me._dataState = DeviceOperateDataState.Import
            Me.ImportNotes(OpenFile.FileNames)
        End Sub

        ''' <summary>
        ''' Every row's Tag must be a Note or empty, because the CType casts below throw for any
        ''' other type.
        ''' </summary>
        Private Sub SearchNote(ByVal inputText As String)
            Dim isSelect As Boolean = False
            ' Layout is suspended so the many visibility and selection changes are applied as one
            ' batch when ResumeLayout is called.
            Me.dgvContacts.SuspendLayout()
            ' An empty search makes every row visible again and leaves the current selection and
            ' the loaded note unchanged.
            If inputText.Length = 0 Then
                For Each row As tbDataGridViewRow In Me.dgvContacts.Rows
                    If Not row.Visible Then
                        row.Visible = True
                    End If
                Next
            Else
                For Each row As tbDataGridViewRow In Me.dgvContacts.Rows
                    Dim subject As Note = CType(row.Tag, Note)
                    row.Visible = Me.IsNoteMatch(subject, inputText)
                    ' Only the first row that stays visible is selected and loaded into the
                    ' editor. Every other row, visible or hidden, is deselected, so at most one
                    ' row ends up selected.
                    If Not isSelect AndAlso row.Visible Then
                        row.Selected = True
                        Me.LoadNoteInForm(CType(row.Tag, Note))
                        isSelect = True
                    Else
                        row.Selected = False
                    End If
                Next
            End If
            Me.dgvContacts.ResumeLayout()
        End Sub

        ''' <summary>
        ''' True restores browsing by enabling the list and its action buttons. False locks them for
        ''' editing. Save and Cancel are only disabled here and are never enabled by this method.
        ''' </summary>
        Private Sub SetUnEdit(ByVal isEnable As Boolean)
            ' Focus moves to the grid first, so the control that had focus is not left active
            ' while it is being disabled.
            Me.ActiveControl = Me.dgvContacts
            Me._isAllowEdit = Not isEnable
            Me.btnAdd.Enabled = isEnable
            Me.btnDelete.Enabled = isEnable
            Me.btnExport.Enabled = isEnable
            Me.btnImport.Enabled = isEnable
            Me.btnReload.Enabled = isEnable
            If Not isEnable Then
                Me.btnSave.Enabled = isEnable
                Me.btnCancel.Enabled = isEnable
            End If
            Me.dgvContacts.Enabled = isEnable
            If isEnable Then
                ' The Cancel caption is reset only when browsing is restored.
                Me.btnCancel.Text = Language.GetString("AppUnion.MwpiehkXRs")
            End If
        End Sub

        Private Sub App_BeforeSyncConflict(ByVal e As SyncConflictEventArgs)
            ' Conflicts may be raised on a worker thread. The handler then re-runs itself on the
            ' UI thread through Invoke, which blocks until it finishes, so the caller reads the
            ' filled-in event arguments after the call returns.
            If Me.InvokeRequired Then Me.Invoke(New SyncConflictEventHandler(AddressOf App_BeforeSyncConflict), New Object() {e}) : Exit Sub
            If Me._replacePrompt Is Nothing Then
                Me._replacePrompt = New MessageForm(App)
                ' The defaults mean the first conflict always shows the dialog. If the dialog
                ' closes without a choice being made, Skip is what gets reported.
                Me._replacePrompt.UnPrompt = False
                Me._replacePrompt.Operate = FileOperate.Skip
            End If
            Me._replacePrompt.Path = CType(e.DesData, Note).Subject + "AppUnion.wbmmxtZicA"
            ' After the user chooses "apply to all", later conflicts skip the dialog and reuse the
            ' stored Operate.
            If Not Me._replacePrompt.UnPrompt Then
                Me._replacePrompt.ShowDialog()
            End If
            e.TypeApplyToAll = Me._replacePrompt.UnPrompt
            ' Each FileOperate maps to one SelectType: Skip to Skip, Cancel to Cancel,
            ' CopyAndReplace to Replace, CopyNew to KeepBoth, and None to None. Any other value
            ' leaves SelectType as it was.
            If Me._replacePrompt.Operate = FileOperate.Skip Then
                e.SelectType = SelectType.Skip
            ElseIf Me._replacePrompt.Operate = FileOperate.Cancel Then
                e.SelectType = SelectType.Cancel
            ElseIf Me._replacePrompt.Operate = FileOperate.CopyAndReplace Then
                e.SelectType = SelectType.Replace
            ElseIf Me._replacePrompt.Operate = FileOperate.CopyNew Then
                e.SelectType = SelectType.KeepBoth
            ElseIf Me._replacePrompt.Operate = FileOperate.None Then
                e.SelectType = SelectType.None
            End If
        End Sub
    End Class
End Namespace
