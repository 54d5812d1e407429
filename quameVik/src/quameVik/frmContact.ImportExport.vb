' Drives the contact form's import, export and reload work. Every path reads or refreshes the
' shared cContact store. The import methods record their source in index and then hand a path, or
' Nothing, to ImportFrom. The exports write the store, or rows from the grid, to vCard folders,
' Outlook or a saved file, and then update the status label. The background load fills cContact,
' and its completion handler rebuilds the group tree and settles the progress and panel layout.
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase

    ''' <summary>
    ''' Contact store shared by every method here; the load worker fills it, and the exports and the
    ''' tree rebuild read it.
    ''' </summary>
    Private cContact As iPhoneContact
    ''' <summary>
    ''' Import source recorded just before each ImportFrom call; a cancelled dialog leaves the
    ''' previous value.
    ''' </summary>
    Private index As ImportSource
    Private bHasiCloudConfig As Boolean
    ''' <summary>
    ''' True only while the synchronous Outlook export is running.
    ''' </summary>
    Private blnExporting As Boolean

    ''' <summary>
    ''' isHidden: True hides the progress row (row 5 collapsed to 0 and the bar hidden), False
    ''' shows it at 30 px. Calls from worker threads are marshalled to the UI thread first.
    ''' </summary>
    Private Sub SetProgressVisible(ByVal isHidden As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetProgressVisibleHandler(AddressOf SetProgressVisible), isHidden)
        Else
            Me.pnlProgress.Visible = Not isHidden
            If Me.pnlProgress.Visible Then
                Me.tlpMain.RowStyles(5).SizeType = SizeType.Absolute
                Me.tlpMain.RowStyles(5).Height = 30
            Else
                Me.tlpMain.RowStyles(5).SizeType = SizeType.Absolute
                Me.tlpMain.RowStyles(5).Height = 0
                Me.pgbProgress.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the notice when it is visible and either the device version is below 500 or c is
    ''' False. In every other case, including when the notice is already hidden, it is repositioned
    ''' so that its bottom lines up with tlpMain's bottom.
    ''' </summary>
    Private Sub UpdateiCloudNotify(Optional ByVal c As Boolean = False)
        If Me.pnliCloudNotify.Visible AndAlso (mDevice.VersionNumber < 500 OrElse Not c) Then
            Me.pnliCloudNotify.Visible = False
            Me.pnliCloudNotify.SendToBack()
        Else
            ' For example, with tlpMain.Bottom at 600 and a notice 40 px high, the notice's top
            ' goes to 560.
            Me.pnliCloudNotify.Location = New Point(Me.pnliCloudNotify.Left, Me.tlpMain.Bottom - Me.pnliCloudNotify.Height)
        End If
    End Sub

    ''' <summary>
    ''' Counts the contacts that belong to no group and gives their names to the node tip; a Nothing
    ''' node is ignored.
    ''' </summary>
    Private Sub UpdateUngroupedNode(ByVal node As Welmero.Components.tbTreeNode)
        If Not node Is Nothing Then
            Dim intUngrouped As Integer = 0
            Dim strs As List(Of String) = New List(Of String)()
            For Each item In Me.cContact.Contacts
                Dim blnInGroup As Boolean = False
                For Each grp As ContactGroup In Me.cContact.Groups
                    If grp.Members.Contains(item.Identifier) Then
                        blnInGroup = True
                    End If
                Next
                ' For example, contacts A in group 1, B in groups 1 and 2, and C in none give
                ' NodeNumber 1 and a tip listing only C.
                If Not blnInGroup Then
                    intUngrouped = intUngrouped + 1
                    strs.Add(item.FullName)
                End If
            Next
            node.NodeNumber = intUngrouped
            Me.SetNodeTip(node, strs)
        End If
    End Sub

    ''' <summary>
    ''' Each grid row carries its Contact in Tag, so the export takes the selected rows or every row
    ''' from there instead of from cContact.
    ''' </summary>
    Private Sub ExportToVCard(Optional ByVal blnSelectedOnly As Boolean = False)
        Dim dlg As FolderBrowserDialog = New FolderBrowserDialog()
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim contacts As List(Of Contact) = New List(Of Contact)()
            If blnSelectedOnly Then
                Dim row As DataGridViewRow
                For Each row In Me.dgvContacts.SelectedRows
                    contacts.Add(CType(row.Tag, Contact))
                Next
            Else
                For Each row2 As DataGridViewRow In Me.dgvContacts.Rows
                    contacts.Add(CType(row2.Tag, Contact))
                Next
            End If
            ' cContact is passed along with the chosen contacts.
            ContactHelper.ExportTovCard(dlg.SelectedPath, contacts, Me.cContact)
            Common.OpenExplorer(dlg.SelectedPath)
            Me.lblFileCount.Text = Language.GetString(&H2B690)
        End If
    End Sub

    ''' <summary>
    ''' The exporting flag brackets a blocking call, and the form's panels are hidden before it
    ''' runs.
    ''' </summary>
    Private Sub ExportContactsToOutlook()
        Me.bHasiCloudConfig = False
        Me.blnExporting = True
        Me.ShowBottomBar(False)
        Me.SendToBack()
        Me.pnlSimple.Visible = False
        ' Progress and conflicts are reported through callbacks while the call runs; the status
        ' text changes only when it returns True.
        Dim blnExported As Boolean = ContactHelper.ExportToOutlook(Me.cContact, AddressOf OnSyncProgress, AddressOf OnSyncConflict)
        Me.pnlProgress.Visible = False
        Me.HasIndexed = True
        Me.AllowRefresh = True
        If blnExported Then
            Me.lblFileCount.Text = Language.GetString(&H2B6D0)
        End If
        Me.blnExporting = False
    End Sub

    Public Sub ExportToDB()
        Dim sfd As SaveFileDialog = New SaveFileDialog()
        sfd.Filter = String.Format(&H2B728, Language.GetString(&H2B770))
        ' The default file name combines a formatted timestamp with the device name after it
        ' passes through Common.Replace.
        sfd.FileName = String.Format(&H2B7C0, Now.ToString(&H2B7F0), Common.Replace(mDevice.DeviceName))
        sfd.InitialDirectory = Me.LogPath
        If sfd.ShowDialog() = DialogResult.OK Then
            Me.cContact.Save(sfd.FileName)
            Common.OpenExplorer(sfd.FileName)
            Me.lblFileCount.Text = Language.GetString(&H2B850)
        End If
    End Sub

    Private Sub ImportFromComputer()
        Me.OpenBottomBar(False, Nothing)
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.Filter = &H2B8A0
        ofd.Multiselect = True
        If ofd.ShowDialog() = DialogResult.OK Then
            Me.index = ImportSource.tComputer
            ' Several files can be picked, and each one is imported in turn under the same source.
            For Each f As String In ofd.FileNames
                Me.ImportFrom(f)
            Next
        End If
    End Sub

    Private Sub ImportFromDevice()
        Me.OpenBottomBar(False, Nothing)
        Me.index = ImportSource.tMachine
        ' The device import has no file, so the path is Nothing.
        Me.ImportFrom(Nothing)
    End Sub

    Private Sub ImportFromBackup()
        Me.OpenBottomBar(False, Nothing)
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.Filter = String.Format(&H2B910, Language.GetString(&H2B990))
        ofd.InitialDirectory = Me.LogPath
        If ofd.ShowDialog() = DialogResult.OK Then
            Me.index = ImportSource.tBackup
            Me.ImportFrom(ofd.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and hands its Boolean argument through as the result. On an
    ''' exception it only logs, so e.Result stays Nothing and CBool turns that into False when the
    ''' completion handler runs.
    ''' </summary>
    Private Sub LoadWorker_DoWork(ByVal c As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Me.cContact.Load()
            e.Result = CBool(e.Argument)
        Catch ex As Exception
            Common.Log(&H2B9A0 & ex.ToString())
        End Try
    End Sub

    Private Sub LoadWorker_RunWorkerCompleted(ByVal c As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim node As Welmero.Components.tbTreeNode
        Dim specialNode As Welmero.Components.tbTreeNode
        Dim s As String
        Dim groupNode As Welmero.Components.tbTreeNode
        Me.ResetView()
        s = String.Empty
        ' The selected node's text is kept so that the same group can be reselected after the tree
        ' is cleared.
        If Not Me.tvwDevice.SelectedNode Is Nothing Then
            s = Me.tvwDevice.SelectedNode.Text
        End If
        Me.tvwDevice.SuspendLayout()
        Me.tvwDevice.Nodes.Clear()
        node = Me.tvwDevice.Nodes.Add(&H2BA32, Language.GetString(&H2BA5A))
        node.NodeNumber = CInt(IIf(Me.cContact.Contacts.Count > 0, Me.cContact.Contacts.Count, 0))
        For Each grp As ContactGroup In Me.cContact.Groups
            groupNode = Me.AddGroupNode(grp)
            ' A group whose text matches the old selection replaces the all-contacts node as the
            ' target; if several groups match, the last one wins.
            If groupNode.Text = s Then
                node = groupNode
            End If
        Next
        ' The ungrouped node is added after the groups, so its count reflects the freshly loaded
        ' cContact.
        specialNode = Me.tvwDevice.Nodes.AddSpecial(&H2BAB2, Language.GetString(&H2BAD2))
        Me.UpdateUngroupedNode(specialNode)
        Me.tvwDevice.ResumeLayout()
        Me.tvwDevice.SelectedNode = node
        Me.HasIndexed = True
        Me.SetProgressVisible(True)
        ' The simple panel is shown only when the worker returned True.
        Me.pnlSimple.Visible = CBool(e.Result)
        Me.pgbProgress.Visible = True
        Me.lblFileCount.SendToBack()
        Me.lblFileCount.Visible = False
    End Sub
End Class
End Namespace
