' Runs the contact form's long import, export and save jobs on background workers and updates the
' grid, tree and status text when they finish. The shared SaveSubState field picks the branch in
' both a DoWork handler and its matching completion handler, so it must be set before a worker
' starts and left alone until it completes. Import paths start tmrTimer with an interval scaled to
' the file size or contact count, and bgwSave's completion handler stops it. Worker exceptions are
' logged, not rethrown, so a failed job completes with no result.
Imports System.ComponentModel
Imports System.IO
Imports Welmero.Components

Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

#Region "变量"
    ''' <summary>
    ''' Contact store that every import, export and change call in the worker handlers goes through.
    ''' </summary>
    Private tempContact As Welmero.Device.iPhoneContact
    ''' <summary>
    ''' Tree node of a group being deleted; it must be set before a DeleteGroup job starts, because
    ''' the completion handler removes it and clears it.
    ''' </summary>
    Private tempTreeNode As tbTreeNode
    ''' <summary>
    ''' Selects the branch in both DoWork handlers and both completion handlers.
    ''' </summary>
    Private SaveSubState As WorkState
    ''' <summary>
    ''' Raised only while RemoveSelectedRows is removing grid rows.
    ''' </summary>
    Private mIsRemovingRows As Boolean
    ''' <summary>
    ''' Started by StartImportTimer or StartSaveDB and stopped when bgwSave completes.
    ''' </summary>
    Private tmrTimer As System.Timers.Timer

#End Region

#Region "事件"

    Private Sub bgwSave_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim args As Object() = Nothing
        Dim groupName As String = Nothing
        ' Any exception is logged and swallowed, so e.Result stays Nothing, and the completion
        ' handler's CBool(e.Result) then reads False.
        Try
            Select Case SaveSubState
                Case WorkState.Import
                    groupName = ""
                    ' The import goes into the selected group if the selected tree node holds a
                    ' ContactGroup, and otherwise into an empty group name.
                    If tvwDevice.SelectedNode.Tag IsNot Nothing Then
                        If TypeOf tvwDevice.SelectedNode.Tag Is Welmero.Device.ContactGroup Then
                            Dim group As Welmero.Device.ContactGroup = CType(tvwDevice.SelectedNode.Tag, Welmero.Device.ContactGroup)
                            groupName = group.Name
                        End If
                    End If
                    e.Result = ContactHelper.ImportFromvCard(CType(e.Argument, String()), tempContact, AddressOf OnConflictResolve, AddressOf StartSaveDB, groupName)
                Case WorkState.ExportOutlook
                    e.Result = ExportToOutlook(Nothing)
                Case WorkState.ImportOutlook
                    e.Result = ContactHelper.ImportFromOutlook(tempContact, AddressOf OnSync, AddressOf OnConflictResolve, AddressOf StartSaveDB)
                Case WorkState.ExportSelected
                    ' ExportSelected expects an Object array: (Boolean, Welmero.Device.Contact).
                    args = CType(e.Argument, Object())
                    e.Result = ExportContacts(CBool(args(0)), CType(args(1), Welmero.Device.Contact))
                Case WorkState.ImportFile
                    StartImportTimer(CStr(e.Argument))
                    e.Result = ContactHelper.ImportFromFile(tempContact, CStr(e.Argument), AddressOf OnConflictResolve, True)
                Case WorkState.Export
                    e.Result = ExportContacts(False, Nothing)
            End Select
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log(" bgwSave_DoWork() Exception: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The interval is the file size divided by 2048, multiplied by 6 when the device version and
    ''' product type match, and never below 5 ms. For example, a 10240-byte file gives 5, or 30 on a
    ''' matching device. A 3072-byte file gives 1.5, which CInt rounds to 2, and that is then raised
    ''' to 5.
    ''' </summary>
    Private Sub StartImportTimer(ByVal strFile As String)
        Dim info As FileInfo
        Dim interval As Integer
        ' Nothing happens if the file is missing, and any error here is ignored so that the import
        ' itself still runs.
        Try
            If File.Exists(strFile) Then
                info = New FileInfo(strFile)
                interval = CInt(info.Length / 2048)
                If mDevice.ProductVersion.StartsWith("") Then
                    If mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") Then
                        interval = interval * 6
                    End If
                End If
                If interval < 5 Then
                    interval = 5
                End If
                tmrTimer.Interval = interval
                tmrTimer.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Callback from the ContactHelper imports. The timer interval is half the contact count, or
    ''' three times the count on a matching device, with a floor of 5. For example, 7 contacts give
    ''' 3.5, which rounds to 4 and is raised to 5; a matching device gives 21. A null or empty list
    ''' uses 150.
    ''' </summary>
    Private Sub StartSaveDB(ByVal lstContact As List(Of Welmero.Device.Contact))
        Try
            If lstContact IsNot Nothing AndAlso lstContact.Count > 0 Then
                Dim interval As Integer = CInt(lstContact.Count / 2)
                If mDevice.ProductVersion.StartsWith("") Then
                    If mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") OrElse _
                       mDevice.ProductType.ToLower().StartsWith("") Then
                        interval = lstContact.Count * 3
                    End If
                End If
                If interval < 5 Then
                    interval = 5
                End If
                tmrTimer.Interval = interval
            Else
                tmrTimer.Interval = 150
            End If
        Catch ex As Exception
        End Try
        ' This call is outside the Try, so the timer starts even when the interval calculation
        ' fails.
        tmrTimer.Start()
    End Sub

    Private Sub bgwSave_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwSave.RunWorkerCompleted
        Try
            Dim infoStr As String = String.Empty
            ' Stops the timer started by StartImportTimer or StartSaveDB before the UI is updated.
            tmrTimer.Stop()

            pgbProgress.Visible = False

            Select Case SaveSubState
                Case WorkState.Import, WorkState.ImportOutlook, WorkState.ImportFile
                    If CBool(e.Result) Then
                        ReloadContacts()
                        ' Switching the scroll bars off and back on after a reload makes the grid
                        ' rebuild them for the new row count.
                        dgvContacts.ScrollBars = ScrollBars.None
                        dgvContacts.ScrollBars = ScrollBars.Both
                    End If
                    infoStr = Language.GetString("change_success")
                Case WorkState.Export, WorkState.ExportOutlook, WorkState.ExportSelected
                    infoStr = Language.GetString("change_success")
            End Select
            EndWork(True)
            btnSave.Enabled = False
            btnCancel.Enabled = False
            btnHide.Enabled = False
            SetControlsEnabled(True)
            RefreshValuesByIndex()
            ' The status text is set only for a true result, so a failed or exception-ended job
            ' leaves the label unchanged.
            If CBool(e.Result) Then
                lblFileCount.Text = infoStr
            End If
            pgbProgress.tbPlayValue = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each case forwards its argument to tempContact.Changes. The caller must pass the argument
    ''' shape its case casts to, or the cast fails and the exception is only logged.
    ''' </summary>
    Private Sub bgwWork_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Select Case SaveSubState
                Case WorkState.Save
                    ' Save expects an Object array: (List(Of Welmero.Device.Contact),
                    ' Welmero.Device.ContactGroup).
                    Dim args As Object() = CType(e.Argument, Object())
                    tempContact.Changes(CType(args(0), List(Of Welmero.Device.Contact)), CType(args(1), Welmero.Device.ContactGroup))
                Case WorkState.NewContact
                    tempContact.Changes(CType(e.Argument, List(Of Welmero.Device.Contact)))
                Case WorkState.RemoveFromGroup
                    tempContact.Changes(CType(e.Argument, Welmero.Device.ContactGroup))
                Case WorkState.SaveGroup
                    tempContact.Changes(CType(e.Argument, Welmero.Device.ContactGroup))
                Case WorkState.DeleteGroup
                    tempContact.Changes(CType(e.Argument, Welmero.Device.ContactGroup))
            End Select
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log(" bgwSave_DoWork() Exception: " & ex.ToString())
        End Try
    End Sub

    Private Sub bgwWork_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Try
            Dim infoStr As String = ""
            Select Case SaveSubState
                Case WorkState.Save
                    ' Rows are taken out of the grid only when the selected node's Tag is a
                    ' List(Of String).
                    If tvwDevice.SelectedNode IsNot Nothing AndAlso tvwDevice.SelectedNode.Tag IsNot Nothing AndAlso TypeOf tvwDevice.SelectedNode.Tag Is List(Of String) Then
                        RemoveSelectedRows()
                        infoStr = Language.GetString("")
                    End If
                Case WorkState.NewContact
                    LoadNewContacts()
                    infoStr = Language.GetString("")
                Case WorkState.RemoveFromGroup
                    RemoveSelectedRows()
                    infoStr = Language.GetString("")
                Case WorkState.SaveGroup
                    RefreshGroups()
                    infoStr = Language.GetString("")
                Case WorkState.DeleteGroup
                    ' The group's node is removed before the group nodes are refreshed, and then
                    ' the last top-level node is selected if one exists.
                    tempTreeNode.Remove()
                    tempTreeNode = Nothing
                    RefreshGroupNodes()
                    If tvwDevice.Nodes.Count > 0 Then
                        tvwDevice.SelectedNode = tvwDevice.Nodes(tvwDevice.Nodes.Count - 1)
                    End If
                    infoStr = Language.GetString("Delete_Device_Success")
            End Select
            ' This reload runs after every job kind, including one whose DoWork failed.
            LoadContactList(True)
            EndWork(True)
            RefreshValuesByIndex()
            lblFileCount.Text = infoStr
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The current row index is captured before removal, so that SelectRowByIndex can select a row
    ''' near the old position afterwards.
    ''' </summary>
    Private Sub RemoveSelectedRows()
        Dim index As Integer
        Dim lstRows As List(Of tbDataGridViewRow)

        index = 0
        If dgvContacts.CurrentRow IsNot Nothing Then
            index = dgvContacts.CurrentRow.Index
        End If

        ' Selected rows are copied first because removing rows while enumerating SelectedRows
        ' would change that collection during the loop.
        lstRows = New List(Of tbDataGridViewRow)
        For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
            lstRows.Add(row)
        Next

        ' Layout is suspended across the removals and the reselection, so the grid lays out once
        ' at the end.
        dgvContacts.SuspendLayout()
        mIsRemovingRows = True
        For Each row As DataGridViewRow In lstRows
            dgvContacts.Rows.Remove(row)
        Next
        mIsRemovingRows = False
        SelectRowByIndex(index)
        dgvContacts.ResumeLayout()

        lstRows.Clear()
        lstRows = Nothing
    End Sub

    Private Sub btnHide_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnHide.SizeChanged
        ' Keeps the button 20 px from the container's right edge whenever its width changes, and
        ' leaves its top unchanged.
        btnHide.Location = New Point(pnl_Container.Width - btnHide.Width - 20, btnHide.Top)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        txtSearch.Visible = True
        txtSearch.ShowClear = True
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the search box also hides it, so the next btnSearch click shows it again.
    ''' </summary>
    Private Sub txtSearch_ClearClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.ClearClick
        txtSearch.Visible = False
    End Sub

#End Region

End Class
End Namespace
