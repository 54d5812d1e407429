' Runs the note form's background load, export and import work and then refreshes the grid,
' buttons and panels once that work finishes. Cmd_DoWork and Cmd_RunWorkerCompleted both branch on
' the shared CurrentTask, so it must be set before the worker starts and must not change while it
' runs. The Boolean that DoWork stores in e.Result decides whether the completion tip is shown.
' Imported text files go one by one through DoImportNotes into the same Change routine that load
' and export use. The remaining handlers start export or import, or hide the cloud notice.
#Region " Imports "

Imports Welmero.Components
Imports Welmero.Components.ComboItem
Imports Welmero.Components.FileChooser
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Device.DeviceExesions
Imports Welmero.User
Imports Welmero.User.Account
Imports Welmero.Words
Imports System.ComponentModel
Imports System.IO
Imports System.Text

#End Region

Namespace Welmero.AppUnion
Partial Public Class NoteForm
    Inherits tbBaseGuiForm

#Region " 私有方法 "

    ''' <summary> 刷新视图模式 </summary>
    Private Sub RefreshViewMode(Optional ByVal forceShowNotification As Boolean = False)

        ' The notice stays up only when the module version is at least 500 and a forced display
        ' was requested. For example, version 600 with force True returns early, while version 400
        ' always hides it.
        If pnliCloudNotify.Visible Then
            If CurrentiModule.VersionNumber >= 500 AndAlso forceShowNotification Then
                Return
            End If

            pnliCloudNotify.Visible = False
            pnliCloudNotify.SendToBack()
        End If

    End Sub

    ''' <summary> 获取错误，返回提示 </summary>
    Private Sub Cmd_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' On an exception, the error is only logged and e.Result stays Nothing. CBool(Nothing) is
        ' False, so the completion handler then shows no tip.
        Try
            Select Case CurrentTask
                Case DeviceTask.Load, DeviceTask.Export
                    Notes = Nothing
                    e.Result = Change(DirectCast(e.Argument, List(Of Note)))
                Case DeviceTask.Import : e.Result = DoImportNotes(DirectCast(e.Argument, String()))
                ' Save stores no result, so no completion tip appears for it.
                Case DeviceTask.Save : Return
            End Select

        Catch ex As Exception
            Common.Log("DeviceErrorHint" & ex.ToString())
        End Try
    End Sub

    ''' <summary> 执行DoWork完成后任务 </summary>
    Private Shadows Sub Cmd_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            Dim text As String = String.Empty

            Select Case CurrentTask
                Case DeviceTask.Import, DeviceTask.Save
                    text = Language.GetString("DeviceNoteHasImported")
                    DoSearch()
                Case DeviceTask.Load : text = Language.GetString("DeviceNoteHasExported")
                Case DeviceTask.Export
                    text = Language.GetString("DeviceNoteHasChanged")

                    ' Remembers the position of the selected row so a nearby row can be reselected
                    ' after deleted rows leave. With nothing selected, the position stays 0.
                    Dim currentRow As tbDataGridViewRow = If(dgvContacts.SelectedRows.Count > 0, DirectCast(dgvContacts.SelectedRows(0), tbDataGridViewRow), Nothing)
                    Dim index = 0
                    For i As Integer = 0 To dgvContacts.Rows.Count - 1
                        If dgvContacts.Rows(i) Is currentRow Then
                            index = i : Exit For
                        End If
                    Next

                    ' The rows of the notes just deleted leave the list.
                    Dim rows As New List(Of tbDataGridViewRow)
                    For Each row As tbDataGridViewRow In dgvContacts.Rows
                        Dim note As Note = DirectCast(row.Tag, Note)
                        If note.ChangeType = ChangeType.Deleted Then
                            rows.Add(row)
                        End If
                    Next

                    ' Rows are gathered first and removed afterwards, so the Rows collection is
                    ' not changed while it is being enumerated.
                    For Each row As tbDataGridViewRow In rows
                        dgvContacts.Rows.Remove(row)
                    Next

                    EndEditInGrid()
                    ' Clamps the saved position to the new row count. For example, if row 4 of 5
                    ' was selected and two rows were deleted, 3 rows remain and position 2 is
                    ' selected. An empty grid gives -1, so nothing is selected.
                    If index > dgvContacts.Rows.Count - 1 Then index = dgvContacts.Rows.Count - 1
                    If index >= 0 Then
                        dgvContacts.Rows(index).Selected = True
                    End If

            End Select

            InitButtonsState(True)

            ' These lines run after InitButtonsState, so they override its result for Add and
            ' Cancel and hide both progress panels.
            btnAdd.Enabled = False
            btnCancel.Enabled = False
            pnlProgress.Visible = False
            pnlLoading.Visible = False

            SetSortGlyphDirection(dgvContacts, DirectCast(dgvContacts.Columns("ColumnHeads"), tbDataGridViewColumn), ListSortDirection.Descending)

            If CBool(e.Result) Then
                mApplication.ShowMainTipForm(text)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary> 导入指定的备忘类型 </summary>
    ''' <param name="e"> 备忘完整路径 </param>
    ''' <returns> 返回结果是否成功导入 </returns>
    Private Function DoImportNotes(ByVal importFiles As String()) As Boolean
        Notes = Nothing

        For Each file As String In importFiles
            Dim content As String = ""
            Try
                ' A file that cannot be read leaves content empty, and a note with empty content
                ' is still created for it.
                Using reader As New StreamReader(file, GetFileEncoding(file))
                    content = reader.ReadToEnd
                End Using
            Catch ex As Exception
            End Try

            Dim item As New Note
            With item
                .ChangeType = ChangeType.None
                .Content = content
                ' The title comes from GetNoteTitle on the file content and is passed through
                ' Common.StringFormat with a limit of 25.
                .Title = Common.StringFormat(GetNoteTitle(content), 25, False, False)
                .DateCreated = DateAndTime.Now
                .DateModified = DateAndTime.Now
            End With

            ' Each file goes to Change as its own one-item list.
            Dim list As New List(Of Note)
            list.Add(item)
            Change(list)
        Next

        ' The function returns True whatever happened to individual files, so a completed import
        ' always shows the imported tip.
        Return True
    End Function

    ''' <summary> 导出TXT </summary>
    Private Sub tsmiExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExportToTxt()
    End Sub

    ''' <summary> 导入TXT </summary>
    Private Sub tsmiImport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DoImport()
    End Sub

    ''' <summary> 隐藏通知 </summary>
    Private Sub llblShowHiddenNoteSharedNotify_LinkClicked(ByVal sender As Object, ByVal e As EventArgs)

        pnliCloudNotify.SendToBack()
        pnliCloudNotify.Visible = False

        ' The setting is stored only when the trimmed identifier is not empty.
        If Len(CurrentiModule.Identifier.Trim) > 0 Then
            IniSetting.SetShowiCloudNoteNotify(CurrentiModule.Identifier, False)
        End If

    End Sub

    Private Sub btnHowToUseNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHowToUseNote.Click
        Common.OpenExplorer(WebUrl.NoteUseUrl)
    End Sub

#End Region


End Class
End Namespace
