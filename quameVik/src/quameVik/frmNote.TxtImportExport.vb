' Imports plain-text files as device notes and exports notes back to text, plus a few small
' handlers for the iCloud notice panel and button layout. ImportFromTxt reads each file using its
' detected encoding. It then calls ParseNoteDate to pick dates out of a trailing comma-separated
' block and RemoveNoteDate to cut that block off, and queues each file as its own new note through
' AddNotes. ExportToTxt exports either one selected note through a save dialog or several notes
' into a chosen folder, asking how to handle existing files. ExportTxt writes each note's body
' followed by a bracketed modified/created date line.
Imports System.Data.SQLite
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.IO

Namespace quameVik
Partial Public Class frmNote
    Inherits frmDeviceBase

    Private mImportExistPrompt As frmFileExist

    ''' <summary>
    ''' Each path becomes its own new note. result is never set to False here, so the caller always
    ''' gets True.
    ''' </summary>
    Private Function ImportFromTxt(files As String()) As Boolean
        Dim result As Boolean
        Dim content As String
        Dim dateModified As Date
        Dim dateCreated As Date
        Dim newNote As Welmero.Device.Note
        Dim notes As List(Of Welmero.Device.Note)

        result = True
        mImportExistPrompt = Nothing
        For Each filePath As String In files
            content = ""
            ' A read error is swallowed and content stays empty, so the loop still creates a note
            ' for that file.
            Try
                Using reader As New StreamReader(filePath, Welmero.CoreFoundation.Common.GetFileEncoding(filePath))
                    content = reader.ReadToEnd()
                End Using
            Catch ex As Exception

            End Try
            ' Both dates default to the current time, so a file with no date block, or one that
            ' fails to parse, is stamped with the import time.
            dateModified = DateTime.Now
            dateCreated = Now
            ParseNoteDate(content, dateModified, dateCreated)
            content = RemoveNoteDate(content)
            newNote = New Welmero.Device.Note()
            newNote.ChangeType = Welmero.Device.ChangeType.Add
            newNote.Content = content
            newNote.Subject = Welmero.CoreFoundation.Common.GetSubString(GetNoteText(content), 25, False, False)
            newNote.DateCreated = dateCreated
            newNote.DateModified = dateModified
            ' A fresh one-item list is built for each file, so each note goes through its own
            ' AddNotes call.
            notes = New List(Of Welmero.Device.Note)
            notes.Add(newNote)
            AddNotes(notes)
        Next
        Return result
    End Function

    ''' <summary>
    ''' The ByRef dates are only overwritten when a matching item parses. CDate uses the current
    ''' culture, and a failure stops the remaining items but keeps dates already set.
    ''' </summary>
    Private Sub ParseNoteDate(content As String, ByRef dateModified As Date, ByRef dateCreated As Date)
        Dim index As Integer = content.IndexOf("")
        If index < 0 Then Exit Sub
        ' Everything from the marker to the end of the text is split on commas, and each piece is
        ' tested separately.
        Dim items As String() = content.Substring(index).Split(","c)
        Try
            For Each item As String In items
                If item.StartsWith("") Then
                    dateModified = CDate(item.Replace("", ""))
                ElseIf item.Contains("") Then
                    dateCreated = CDate(item.Replace("", ""))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' InStr is 1-based, so index - 1 is the 0-based marker position. If the marker starts at
    ''' position 6 in "abc"+CRLF+marker, Substring(0, 5) gives "abc"+CRLF, and the two trims reduce
    ''' it to "abc".
    ''' </summary>
    Private Function RemoveNoteDate(content As String) As String
        Dim result As String = content
        Dim index As Integer = InStr(content, "")
        Try
            If index > 0 Then
                result = content.Substring(0, index - 1).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            End If
        Catch ex As Exception

        End Try
        Return result
    End Function

    Public Sub ExportToTxt()
        Dim selectedRow As tbDataGridViewRow
        Dim vo As Welmero.Device.Note
        Dim dlgSave As SaveFileDialog
        Dim dlgFolder As FolderBrowserDialog
        Dim unPrompt As Boolean
        Dim operate As FileOperate
        Dim fileExistComparer As frmFileExist
        Dim exportFailed As Boolean

        ' The export path depends on the selection: none shows a message, one uses a save dialog,
        ' and several use a folder dialog with conflict handling.
        If dgvContacts.SelectedRows.Count <= 0 Then
            MessageBox.Show(Me, Language.GetString("msg_SelectItemsFirst"), Language.GetString("title_export_item_none"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf dgvContacts.SelectedRows.Count = 1 Then
            selectedRow = dgvContacts.SelectedRows(0)
        Else                                    '选择多项
            dlgFolder = New FolderBrowserDialog
            If dlgFolder.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            fileExistComparer = New frmFileExist(mApplication)
            operate = FileOperate.None
            unPrompt = False
            ' Once the prompt's UnPrompt flag comes back set, the last chosen operate value is
            ' reused for every later conflict without asking again.
            For Each itemRow As tbDataGridViewRow In dgvContacts.SelectedRows
                ' Rows whose Tag is not a note are skipped silently.
                If itemRow.Tag Is Nothing OrElse Not TypeOf itemRow.Tag Is Welmero.Device.Note Then Continue For
                Dim itemNote As Welmero.Device.Note = CType(itemRow.Tag, Welmero.Device.Note)
                Dim fileName As String = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(String.Format(Language.GetString("phone_number"), itemNote.Subject))
                Dim filePath As String = dlgFolder.SelectedPath & "\" & fileName & ".txt"
                If File.Exists(filePath) Then
                    If Not unPrompt Then
                        fileExistComparer.Path = filePath
                        fileExistComparer.ShowDialog()
                        operate = fileExistComparer.Operate
                        unPrompt = fileExistComparer.UnPrompt
                    End If
                    ' Cancel aborts the whole batch. Files already written in this loop stay on
                    ' disk.
                    If operate = FileOperate.Cancel Then
                        fileExistComparer.Dispose()
                        Exit Sub
                    End If
                    ' Any choice other than Skip or CopyNew falls through to ExportTxt, which
                    ' opens the path with append off, so the existing file is replaced.
                    Select Case operate
                        Case FileOperate.Skip
                            Continue For
                        Case FileOperate.CopyNew
                            filePath = Welmero.CoreFoundation.Common.GetNewFilePath(dlgFolder.SelectedPath, fileName & ".txt")
                    End Select
                End If
                If Not ExportTxt(filePath, itemNote) Then exportFailed = True
            Next
            fileExistComparer.Dispose()

            ' The finished notification appears only if every attempted write succeeded. Otherwise
            ' nothing is shown.
            If Not exportFailed Then ShowNotification(Me, Language.GetString("export_finished"))
            Exit Sub

        End If

        vo = CType(selectedRow.Tag, Welmero.Device.Note)
        dlgSave = New SaveFileDialog
        dlgSave.Filter = String.Format("(txt)(*.txt)|*.txt", Language.GetString("text_file"))
        If vo.Subject = Language.GetString("cancel") Then Exit Sub
        dlgSave.FileName = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(String.Format(Language.GetString("phone_number"), vo.Subject)) & ".txt"
        dlgSave.InitialDirectory = Folder.BackupFolder
        If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ExportTxt(dlgSave.FileName, vo) Then
                ShowTipInfo(Language.GetString("export_finished"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when opening or writing the file throws. Date formatting errors are
    ''' swallowed and leave empty date strings.
    ''' </summary>
    Private Function ExportTxt(path As String, item As Welmero.Device.Note) As Boolean
        ExportTxt = True
        Try
            ' Encoding.Unicode is UTF-16 little-endian, and StreamWriter writes its byte-order
            ' mark at the start of the new file.
            Using txtExport As New StreamWriter(path, False, System.Text.Encoding.Unicode)
                Dim body As String = ""
                Dim strDateModified As String = ""
                Dim strDateCreated As String = ""
                Dim info As String = ""
                ' vRecord content is decrypted, and other content goes through FixFormat. Both
                ' then pass through RemoveCSSTag.
                If item.ContentType = Welmero.Device.ContentType.vRecord Then
                    body = Welmero.CoreFoundation.Common.DecryptoString(item.Content)
                Else
                    body = FixFormat(item.Content)
                End If
                body = RemoveCSSTag(body)
                Try
                    Dim edmSource As Date = item.DateModified
                    strDateModified = edmSource.ToString()
                    edmSource = item.DateCreated
                    strDateCreated = edmSource.ToString()
                Catch ex As Exception

                End Try
                ' For a body "hi", the output is CRLF, "hi", CRLF, CRLF, then
                ' "[modified][created]" in current-culture format. WriteLine adds a final CRLF.
                info = String.Format(vbCrLf & "{0}" & vbCrLf & vbCrLf & "[{1}][{2}]", body & "", strDateModified, strDateCreated)
                txtExport.WriteLine(info)
            End Using
        Catch ex As Exception
            ExportTxt = False
        End Try

    End Function

    ''' <summary>
    ''' Hides the panel. The don't-show preference is stored per device only when the device
    ''' identifier is not blank.
    ''' </summary>
    Private Sub HideiCloudNotify(sender As Object, e As EventArgs)
        pnliCloudNotify.SendToBack()
        pnliCloudNotify.Visible = False
        If mDevice.Identifier.Trim().Length > 0 Then
            IniSetting.SetShowiCloudNoteNotify(mDevice.Identifier, False)
        End If
    End Sub

    Private Sub btnHowToUseNote_Click(sender As Object, e As EventArgs) Handles btnHowToUseNote.Click
        ' Opens the notes help page through OpenExplorer.
        Welmero.CoreFoundation.Common.OpenExplorer("http://www.apowersoft.com/phone-cloud-guide-iphone-notes.html")
    End Sub

    Private Sub lbliCloudNotify_SizeChanged(sender As Object, e As EventArgs)
        ' Keeps the help button 3 pixels to the right of the label as the label resizes.
        btnHowToUseNote.Location = New Point(lbliCloudNotify.Right + 3, btnHowToUseNote.Top)
    End Sub

    Private Sub pnlGroupInfo_SizeChanged(sender As Object, e As EventArgs)
        ' Keeps the refresh button 20 pixels in from the panel's right edge.
        btnRefresh.Location = New Point(pnlGroupInfo.Width - btnRefresh.Width - 20, btnRefresh.Top)
    End Sub
End Class
End Namespace
