' Provides the form's thread-safe status, progress and button-state helpers, plus the handlers for
' reload, export and category-tree selection. Each helper that touches controls first checks
' InvokeRequired and, if needed, calls itself again through Invoke with the same arguments, so
' background work can call it directly. ShowProgress turns a processed/total count into a
' percentage and a status line, and UpdateButtonStatus and UpdateControlStatus switch the command
' buttons while setting the left panel to the opposite state. Choosing a checked tree node updates
' the count label from mDictKey, stores mSelectMediaType, then either shows the node's tracks or
' switches the view, and finally calls the OnSelectedIndexChanged hook.
#Region "Imports"

Imports SharePodLib
Imports quameVik.Phone
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components

#End Region

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Controls"

#End Region

#Region "Variables"

#End Region

#Region "Private methods"

    Private Sub ShowProgress(ByVal message As String, ByVal processedLength As Long, ByVal totalLength As Long, ByVal action As ProgressAction)
        If Me.InvokeRequired Then
            ' Invoke blocks until the UI thread has run the call, and the Return stops the body
            ' from also running on the worker thread.
            Me.Invoke(New Action(Of String, Long, Long, ProgressAction)(AddressOf ShowProgress), New Object() {message, processedLength, totalLength, action})
            Return
        End If

        If totalLength > 0 Then
            ' "/" divides as Double and CInt rounds the result, so 512 of 2048 gives 25. A zero
            ' total skips the division and resets the bar to 0.
            pgbProgress.tbPlayValue = CInt(processedLength * 100 / totalLength)
        Else
            pgbProgress.tbPlayValue = 0
        End If

        ' While the lyric-correction flag is set, the label shows the correction text with
        ' mCorrectionMusic and the action switch is skipped for every action.
        If mIsCorrectionMusicLRC Then
            lblCurrentFile.Text = String.Format(Language.GetString("IDS_PUSHING_LYRIC_CORRECTION"), mCorrectionMusic)
            Application.DoEvents()
            Return
        End If

        Select Case action

            Case ProgressAction.Prepair

                lblCurrentFile.Text = Language.GetString("IDS_PREPAIR")

            Case ProgressAction.Completed

                ' 结束
                lblCurrentFile.Text = Language.GetString("IDS_COMPLETE")

            Case Else

                ' Any action other than Prepair or Completed builds the label from the begin and
                ' processing strings followed by the caller's message.
                lblCurrentFile.Text = Language.GetString("IDS_BEGIN") & Language.GetString("IDS_PROCESSING") & message

        End Select

        ' DoEvents lets the bar and label repaint even when the caller is running a long loop on
        ' the UI thread.
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Runs on the list view's own thread. An empty list returns at once, which also keeps
    ''' itemList(itemList.Count - 1) below from going out of range.
    ''' </summary>
    Private Sub AddListViewItems(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal removeIfExist As Boolean = False)
        If lvw.InvokeRequired Then
            lvw.Invoke(New Action(Of ListView, List(Of ListViewItem), Boolean)(AddressOf AddListViewItems), New Object() {lvw, itemList, removeIfExist})
        Else
            If itemList.Count = 0 Then
                Exit Sub
            End If

            lvw.SuspendLayout()

            For Each item As ListViewItem In itemList
                ' With removeIfExist, an item whose Name key is already present replaces the old
                ' one. Without it, items with the same key are added as duplicates.
                If removeIfExist AndAlso lvw.Items.ContainsKey(item.Name) Then
                    lvw.Items.RemoveByKey(item.Name)
                End If

                lvw.Items.Add(item)
            Next

            ' Scrolls to the last item added, and then focus moves to the list.
            Call itemList(itemList.Count - 1).EnsureVisible()
            lvw.Focus()
            lvw.ResumeLayout()
        End If
    End Sub


    Private Sub ShowLabelText(ByVal text As String)
        If Not Me.InvokeRequired Then
            ' Passes MediaKey.None as the key for plain status text.
            SetLabelText(text, MediaKey.None)
        Else
            Me.Invoke(New Action(Of String)(AddressOf ShowLabelText), New Object() {text})
        End If
    End Sub

#End Region

#Region "Protected methods"

#Region "Buttons Click Event"

    Public Sub UpdateButtonStatus(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf UpdateButtonStatus), New Object() {blnEnable})
        Else
            ' Any exception while changing control state is caught and ignored, so a failure
            ' leaves the remaining controls in their earlier state.
            Try
                UpdateTreeNode(blnEnable)
                btnAdd.Enabled = blnEnable
                btnExport.Enabled = blnEnable
                btnCategory.Enabled = blnEnable
                btnCheck.Enabled = blnEnable

                btnReload.Enabled = blnEnable

                dgvDetail.Enabled = blnEnable

                ' The left panel always gets the inverse of blnEnable, so it is enabled exactly
                ' when the command buttons are disabled.
                pnlLeft.Enabled = Not blnEnable
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub UpdateControlStatus(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf UpdateControlStatus), New Object() {blnEnable})
        Else
            Try
                btnReload.Enabled = blnEnable

                btnCheck.Enabled = blnEnable
                btnExport.Enabled = blnEnable
                tsmiImport.Enabled = blnEnable
                btnSearch.Enabled = blnEnable

                pnlLeft.Enabled = Not blnEnable

                ' Disabling makes the search box read-only instead of disabled.
                txtSearch.ReadOnly = Not blnEnable

                Application.DoEvents()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub SetProgressVisible(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetProgressVisible), New Object() {blnEnable})
        Else
            ' The value is reset only when showing, so each new run starts from zero. Hiding
            ' leaves the last value in place.
            If blnEnable Then
                pgbProgress.tbPlayValue = 0
            End If
            pgbProgress.Visible = blnEnable
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Unlike SetProgressVisible, this changes only visibility and keeps the current bar value.
    ''' </summary>
    Private Sub ShowProgressBar(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf ShowProgressBar), New Object() {blnEnable})
        Else
            pgbProgress.Visible = blnEnable
            Application.DoEvents()
        End If
    End Sub

    Public Sub SetPanel(ByVal blnVisible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetPanel), New Object() {blnVisible})
        Else
            If blnVisible Then
                ' Row 2 of pnlRight is the status row. The label is cleared only when the row goes
                ' from hidden (height 0) to shown, so text already on a visible row is kept.
                If pnlRight.RowStyles.Item(2).Height = 0 Then
                    lblCurrentFile.Text = String.Empty
                End If
            Else
                lblCurrentFile.Text = String.Empty
            End If
            ' The row is 30 pixels high when shown and 0 when hidden, and mCanEnabled is set to
            ' the opposite of visibility.
            pnlRight.RowStyles.Item(2).Height = IIf(blnVisible, 30, 0)
            mCanEnabled = Not blnVisible

            Application.DoEvents()
        End If
    End Sub


    Private Sub SetCurrentFileText(ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf SetCurrentFileText), New Object() {text})
        Else
            lblCurrentFile.Text = text
        End If
    End Sub


#End Region

#Region "Events"

    Protected Sub mCategory_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowWindow()
    End Sub

    Private Sub btnReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReload.Click
        ' Clearing the search text first means the reload is not filtered by an old search.
        If txtSearch.SearchText.Length > 0 Then
            txtSearch.SearchText = String.Empty
        End If

        ' This handler does not re-enable btnReload itself. Only btnSearch is enabled after
        ' ReloadData(True) returns.
        btnReload.Enabled = False
        ReloadData(True)
        btnSearch.Enabled = True
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        Export()
    End Sub

#End Region

#Region "Categroy Events"

    ''' <summary>
    ''' Empty hook, called last when a node is selected, after the detail panel has been brought to
    ''' the front.
    ''' </summary>
    Protected Overridable Sub OnSelectedIndexChanged(ByVal node As Welmero.Components.tbTreeNode)

    End Sub

    ' Switch Category.
    Private Sub mView_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        Dim mt As MediaType
        Dim tag As String

        ' Unchecked nodes are ignored completely, so neither mSelectMediaType nor the view
        ' changes.
        If Not e.Node.Checked Then
            Return
        End If

        mt = GetMediaType()

        ' Only All, Audio and Ringtone update the count label. A node name with no entry in
        ' mDictKey leaves the tag empty, which clears the label.
        If mt = MediaType.All OrElse mt = MediaType.Audio OrElse mt = MediaType.Ringtone Then
            tag = String.Empty

            Select Case e.Node.Name

                Case "MusicLocal"

                    If mDictKey.ContainsKey(MediaKey.MusicLocal.ToString()) Then
                        tag = mDictKey(MediaKey.MusicLocal.ToString())
                    End If

                Case "MusicDevice"

                    If mDictKey.ContainsKey(MediaKey.MusicDevice.ToString()) Then
                        tag = mDictKey(MediaKey.MusicDevice.ToString())
                    End If

                Case "Photo"

                    If mDictKey.ContainsKey("Photo") Then
                        tag = mDictKey("Photo")
                    End If

                Case "Movie"

                    If mDictKey.ContainsKey("Movie") Then
                        tag = mDictKey("Movie")
                    End If

                Case Else

                    If mDictKey.ContainsKey(e.Node.Name) Then
                        tag = mDictKey(e.Node.Name)
                    End If

            End Select

            ' Without mApplication the form's own label is written. Otherwise the text goes
            ' through mApplication under FunctionMappingKey.
            If mApplication Is Nothing Then
                lblFileCount.Text = tag
            Else
                mApplication.SetLabelText(FunctionMappingKey, tag)
            End If
        End If

        ' Stored for every media type, including those that skipped the label update above.
        mSelectMediaType = mt

        Dim nodeData As Object = e.Node.Tag

        ' For books, mInstalled_iBook is refreshed before ShowTrack runs. A node with no Tag
        ' switches the view instead of showing tracks.
        If Not nodeData Is Nothing Then
            If mSelectMediaType = MediaType.Book Then
                mInstalled_iBook = CheckEBooksExist()
            End If
            ShowTrack(e.Node.Tag)
        Else
            SwitchView()
        End If

        pnlDetail.BringToFront()

        OnSelectedIndexChanged(e.Node)

        ' For photos, the node's ShowDischarge flag turns import, delete and category on or off
        ' together.
        If mt = MediaType.Photo Then
            If e.Node.ShowDischarge Then
                btnImport.Enabled = True
                btnDelete.Enabled = True
                btnCategory.Enabled = True
            Else
                btnImport.Enabled = False
                btnDelete.Enabled = False
                btnCategory.Enabled = False
            End If
        End If
    End Sub

#End Region

#End Region


    ''' <summary>
    ''' The button and the menu item both call the same AddFiles routine.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddFiles()
    End Sub

    Private Sub tsmiAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddFiles()
    End Sub

    Private Sub btnImportSub_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ImportFiles()
    End Sub

    Private Sub btnExportSub_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportFiles()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles tsmiEdit.Click and edits the current selection.
    ''' </summary>
    Private Sub tsmNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiEdit.Click
        EditSelected()
    End Sub

End Class
End Namespace
