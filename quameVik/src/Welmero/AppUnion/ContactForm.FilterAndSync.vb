' Filters a contact grid by text, replaces a contact photo through a file dialog and editor, and
' drives background load and save work with progress and conflict prompts. Filter hides each row
' whose tagged Contact fails CheckContact. StartUpdate and StartSave put the form in a busy state
' through BeginWork before starting a background worker. app_sync and app_conflict move their
' callbacks onto the UI thread, then report progress or ask the user and write the answer back
' into the event args. CancelExport is read only during importing or exporting progress to request
' cancellation.
Imports quameVik
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits tbBaseGuiForm

    Private Define As IApplication
    Private TreeLoading As Boolean
    Private Loading As LoadType
    ''' <summary>
    ''' Holds the tag of the node whose radio button was last unchecked in
    ''' tvwSync_SelectedIndexChanged.
    ''' </summary>
    Private lastNode As String
    ''' <summary>
    ''' When True, app_sync sets e.Cancel on the next Importing or Exporting callback.
    ''' </summary>
    Private CancelExport As Boolean
    ''' <summary>
    ''' Created on the first conflict and then reused; its answers are reset before each showing.
    ''' </summary>
    Private frmContactConfirm As ContactConfirm

    ''' <summary>
    ''' Returns a bitmap the size of picImage holding the image with the caption drawn near the
    ''' bottom. The caller owns the returned bitmap.
    ''' </summary>
    Private Function GetImage(ByVal image As System.Drawing.Image, ByVal caption As String)
        Dim bmpImage As New Bitmap(picImage.Width, picImage.Height)
        Dim iwidth As Integer = 0, iHeight As Integer = 0
        Dim Graphic As Graphics = Graphics.FromImage(bmpImage)
        Dim MsSize As SizeF

        ' MeasureString fills iwidth and iHeight with the characters fitted and lines filled. Both
        ' are then overwritten below as the draw position.
        MsSize = Graphic.MeasureString(caption, Me.Font, image.PhysicalDimension, StringFormat.GenericTypographic, iwidth, iHeight)

        ' Centres the caption. Example: a 100-wide box with 40-wide text gives x = 30; 100 high
        ' with 14-high text gives y = 100 - 14 - 6 = 80.
        iwidth = CType(((bmpImage.Width - MsSize.Width) / 2), Integer)

        iHeight = CType((bmpImage.Height - MsSize.Height - 6), Integer)

        ' Matching source and destination rectangles copy the top-left picImage-sized area of the
        ' image in pixels, without scaling.
        Graphic.DrawImage(image, New Rectangle(0, 0, bmpImage.Width, bmpImage.Height), New Rectangle(0, 0, bmpImage.Width, bmpImage.Height), GraphicsUnit.Pixel)

        DrawStroke(Graphic, caption, Me.Font, Brushes.White, iwidth, iHeight)
        Graphic.Dispose()

        Return bmpImage
    End Function

    Private Sub GetImageByFile()
        Dim ofdOpenFile As OpenFileDialog
        ofdOpenFile = New OpenFileDialog
        ofdOpenFile.Filter = String.Format("{0}(*.bmp;*.jpg;*.png;*.tiff;*.gif)|*.bmp;*.jpg;*.png;*.tiff;*.gif", Language.GetString("Image files"))
        ofdOpenFile.InitialDirectory = Folder.BackupFolder
        ' On any result other than OK, the photo and buttons stay as they were.
        If ofdOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            SetImage(Common.ImageFromFile(ofdOpenFile.FileName))
            btnDelete.Enabled = True
            btnCancel.Enabled = True
            SetPhotoDeleted(False)
            ShowImageForm()
        End If
    End Sub

    Private Sub ShowImageForm()
        Dim imageEditor As ImageEditForm
        imageEditor = New ImageEditForm(Define)
        imageEditor.SetImage(picImage.Tag)
        imageEditor.MaximumSize = System.Drawing.Size.Empty
        ' Removing before adding leaves exactly one EditCompleted subscription.
        RemoveHandler imageEditor.EditCompleted, AddressOf imageEditor_EditCompleted
        AddHandler imageEditor.EditCompleted, AddressOf imageEditor_EditCompleted
        Utility.AddForm2Panel(imageEditor, Me, True)
    End Sub

    ''' <summary>
    ''' Returns True on the first match. The field checks are case-sensitive substring tests, while
    ''' the pinyin check is a case-insensitive prefix test. Example: LastName "Li" and FirstName
    ''' "Na" match the filter "iNa" only through the joined "LiNa". An empty filter matches through
    ''' FirstName.Contains.
    ''' </summary>
    Private Function CheckContact(ByVal Contact As Contact, ByVal Filter As String) As Boolean
        Dim strName As String

        If Contact.FirstName.Contains(Filter) Then
            Return True
        End If

        If Contact.Company.Contains(Filter) Then
            Return True
        End If

        If Contact.Notes.Contains(Filter) Then
            Return True
        End If

        If (Contact.LastName & Contact.FirstName).Contains(Filter) Then
            Return True
        End If

        'check phone
        For Each cntTmp As ContactItem In Contact.PhoneNumbers
            If cntTmp.ToString.Contains(Filter) Then
                Return True
            End If
        Next

        strName = PinYinClass.MakePinYin(Contact.LastName & Contact.FirstName, PinYinOptions.XingmingLianxie)
        If strName.StartsWith(Filter, StringComparison.OrdinalIgnoreCase) Then
            Return True
        End If

        Return False
    End Function

    Private Sub Filter(ByVal Filter As String)

        ' Layout is suspended so that toggling many rows does not relayout the grid each time.
        dgvContacts.SuspendLayout()

        ' Rows are made visible here, and the loop below still runs over every row.
        If Filter.Length = 0 Then
            For Each dgrRow As DataGridViewRow In dgvContacts.Rows
                If Not dgrRow.Visible Then
                    dgrRow.Visible = True
                End If
            Next
        End If

        For Each dgrRow As DataGridViewRow In dgvContacts.Rows
            Dim cntTmp As Contact
            ' Each row's Tag must hold a Contact.
            cntTmp = dgrRow.Tag

            dgrRow.Visible = CheckContact(cntTmp, Filter)

        Next
        dgvContacts.ResumeLayout()
    End Sub

    Private Sub BeginWork(ByVal isIdle As Boolean)
        Me.ActiveControl = tvwDevice
        ' isIdle is True when the form is idle and False while work runs; TreeLoading holds the
        ' opposite.
        TreeLoading = Not isIdle

        Me.btnAddField.Enabled = isIdle
        Me.btnAddGroup.Enabled = isIdle
        Me.btnImport.Enabled = isIdle
        Me.btnDelete.Enabled = isIdle
        Me.btnCancel.Enabled = isIdle
        Me.btnImport.Enabled = isIdle
        Me.btnReload.Enabled = isIdle

        If Not isIdle Then
            Me.btnDelete.Enabled = isIdle
        End If

        dgvContacts.Enabled = isIdle
        tvwDevice.Enabled = isIdle

        ' While work runs, the Cancel button is relabelled Stop.
        If isIdle Then
            Me.btnCancel.Text = Language.GetString("Cancel")
        Else
            Me.btnCancel.Text = Language.GetString("Stop")
        End If

    End Sub

    Private Sub app_conflict(ByVal e As Welmero.Device.SyncConflictEventArgs)
        ' Invoke is synchronous, so the sync thread waits until the dialog closes and e has been
        ' filled.
        If Me.InvokeRequired Then
            Me.Invoke(New SyncConflictEventHandler(AddressOf app_conflict), e)
            Return
        End If

        If frmContactConfirm Is Nothing Then
            frmContactConfirm = New ContactConfirm(Define)
        End If

        ' Resetting the dialog before it is shown keeps an earlier answer from carrying over.
        frmContactConfirm.UnPrompt = False

        frmContactConfirm.SelectType = SelectType.None

        ' The prefix and both names are joined with no separator.
        frmContactConfirm.Contact = String.Concat("Contact already exists:", e.SrcData.Name, e.DesData.Name).TrimStart

        frmContactConfirm.ShowDialog()

        ' The user's choices go back to the sync process through e.
        e.UnPrompt = frmContactConfirm.UnPrompt

        e.SelectType = frmContactConfirm.SelectType

    End Sub

    Private Sub app_sync(ByVal e As SyncEventArgs)

        If Me.InvokeRequired Then
            Me.Invoke(New SyncEventHandler(AddressOf app_sync), e)
            Return
        End If

        ' Value is zeroed first so it stays in range while Maximum changes. e.Current must lie
        ' within 0 to e.Total, or the assignment throws.
        pgbProgress.Value = 0
        pgbProgress.Maximum = e.Total
        pgbProgress.Value = e.Current

        Select Case e.Action
            Case ActionType.ExportPrepare
                Me.lblCurrentFile.Text = Language.GetString("Preparing data:")
            Case ActionType.ImportPrepare
                Me.lblCurrentFile.Text = Language.GetString("Import data:")
            Case ActionType.Importing
                ' The current index is padded to the width of the total. Example: 7 of 120 shows "
                ' 7/120".
                Me.lblCurrentFile.Text = String.Format(Language.GetString("Import {0} ({1}/{2})"), Common.StringFormat(e.StateText, 15, True, True, True), e.Current.ToString.PadLeft(e.Total.ToString.Length), e.Total)
                If CancelExport Then e.Cancel = True
            Case ActionType.Exporting
                Me.lblCurrentFile.Text = String.Format(Language.GetString("Export {0} ({1}/{2})"), Common.StringFormat(e.StateText, 15, True, True, True), e.Current.ToString.PadLeft(e.Total.ToString.Length), e.Total)
                If CancelExport Then e.Cancel = True
            Case ActionType.Imported
                ' Imported swaps the progress panel for the loading panel. Every other action
                ' makes the progress panel visible again below.
                Me.pnlProgress.Visible = False
                Me.pnlLoading.Visible = True
                Me.pnlLoading.BringToFront()
        End Select

        If Not Me.pnlProgress.Visible AndAlso e.Action <> ActionType.Imported Then
            Me.pnlProgress.Visible = True
        End If

        UpdateStatus()
    End Sub

    Private Sub StartUpdate(ByVal e As Object)
        lblLoading.Text = Language.GetString("Loading...")
        BeginWork(False)
        ' Background loads skip the loading overlay, but the controls are still disabled.
        If Loading <> LoadType.Background Then
            pnlLoading.Visible = True
            pnlLoading.BringToFront()
        End If
        ' RunWorkerAsync throws if bgwUpdate is already busy.
        bgwUpdate.RunWorkerAsync(e)
    End Sub

    Private Sub StartSave(ByVal e As Object)
        Select Case Loading
            Case LoadType.Exporting, LoadType.Importing
                lblLoading.Text = Language.GetString("Please wait...")
            Case Else
                lblLoading.Text = Language.GetString("Saving...")
        End Select
        BeginWork(False)
        If Loading <> LoadType.Background Then
            pnlLoading.Visible = True
            pnlLoading.BringToFront()
        End If
        bgwSave.RunWorkerAsync(e)
    End Sub

#Region "treeview"

    Private Sub tvwSync_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)

        ' An unchecked button only records its node tag. A checked one reloads the contacts and
        ' shows them.
        If Not e.RadioButton.Checked Then
            lastNode = CStr(e.Node.Tag)
        Else
            LoadContacts(True, Nothing)
            ShowContacts()
        End If

    End Sub

    Private Sub tvwSync_DischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        OnRefreshEvent(e.Node)
    End Sub

    ''' <summary>
    ''' The import button opens the picture file dialog.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GetImageByFile()
    End Sub

#End Region

End Class
End Namespace
