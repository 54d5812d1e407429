' Keeps the photo manager's toolbar buttons, context-menu items and list views in step with the
' current selection and transfer state. Each UI helper first checks InvokeRequired. If needed, it
' re-invokes itself through a matching callback delegate with the same arguments and returns, so
' the work runs once, on the UI thread. CreatePhotoListView builds the list view that the two
' CreateListViewItem overloads fill, and ItemsAdd pushes prepared batches of items into it. The
' shared mCurrentSelect field decides whether picture-only commands are touched.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' BaseLogMessage dereferences this without a check, so it must be set before anything is
    ''' logged.
    ''' </summary>
    Private mainApp As IApplication

    ''' <summary>
    ''' Delete and download follow GetPartSelectImage, that is, whether anything is selected.
    ''' Refresh, the selection commands and upload are switched on unconditionally.
    ''' </summary>
    Public Sub UpdateButtonStatus()
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonStatusCallback(AddressOf UpdateButtonStatus))
            Exit Sub
        End If

        Dim hasSelection As Boolean = GetPartSelectImage()

        btnDelete.Enabled = hasSelection
        btnRefresh.Enabled = True
        btnDownload.Enabled = hasSelection
        btnSelectAll.Enabled = True
        btnSelectNone.Enabled = True

        tsmiDownLoadToPC.Enabled = hasSelection
        tsmiRefresh.Enabled = True
        tsmiDelete.Enabled = hasSelection
        tsmiSelectAll.Enabled = True
        tsmiSelectInv.Enabled = True
        tsmiSelectNone.Enabled = True

        btnUpload.Enabled = True
        tsmiUploadToPhone.Enabled = True

        ' In video mode the method returns before touching the show-picture and share controls, so
        ' they keep their earlier state, such as the False set by UpdateControlEnableState.
        If mCurrentSelect = ButtonSelect.Vedio Then
            Exit Sub
        End If

        ' btnUpload.Enabled was just set to True, so outside video mode these three always end up
        ' enabled.
        btnShowPic.Enabled = btnUpload.Enabled
        btnShareToWeiBo.Enabled = btnUpload.Enabled
        tsmiShareToWeiBo.Enabled = btnUpload.Enabled
    End Sub

    ''' <summary>
    ''' With replaceExisting, an existing item whose key equals the new item's Name (the file path
    ''' set by CreateListViewItem) is removed first. Re-adding the same path then replaces the row
    ''' instead of duplicating it.
    ''' </summary>
    Private Sub ItemsAdd(ByVal lvTarget As System.Windows.Forms.ListView, ByRef itemsSource As Generic.List(Of System.Windows.Forms.ListViewItem), ByVal replaceExisting As Boolean)
        If lvTarget.InvokeRequired Then
            lvTarget.Invoke(New ItemsAddCallback(AddressOf ItemsAdd), New Object() {lvTarget, itemsSource, replaceExisting})
            Exit Sub
        End If

        ' Returning on an empty batch also keeps the last-item lookup below from indexing at -1.
        If itemsSource.Count = 0 Then
            Return
        End If

        ' Layout is suspended across the whole batch, so the control lays out once at ResumeLayout
        ' rather than once per item.
        lvTarget.SuspendLayout()

        For Each item As ListViewItem In itemsSource
            If item Is Nothing Then Continue For

            If replaceExisting Then
                If lvTarget.Items.ContainsKey(item.Name) Then lvTarget.Items.RemoveByKey(item.Name)
            End If

            lvTarget.Items.Add(item)
        Next

        ' This scrolls to the last item of the source list, which was just added, so the newest
        ' row is on screen. A null last entry is skipped here as in the loop.
        If itemsSource(itemsSource.Count - 1) IsNot Nothing Then itemsSource(itemsSource.Count - 1).EnsureVisible()

        lvTarget.Focus()
        lvTarget.ResumeLayout()
    End Sub

    Private Sub BaseLogMessage(ByVal logMsg As String)
        If mainApp.StatusLabel.InvokeRequired Then
            mainApp.StatusLabel.Invoke(New BaseLogMessageCallback(AddressOf BaseLogMessage), New Object() {logMsg})
        Else
            mainApp.StatusLabel.Text = logMsg
        End If
    End Sub

    ''' <summary>
    ''' On success the progress panel is hidden. On failure it stays visible, and the transfer-size
    ''' label is repainted at once.
    ''' </summary>
    Private Sub FinishedCallback(ByVal succeeded As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf FinishedCallback), New Object() {succeeded})
            Exit Sub
        End If

        pnlShowProgress.Visible = Not succeeded

        If pnlShowProgress.Visible Then
            lblTransSize.Refresh()
        End If
    End Sub

    Private Sub SetAbortVisible(ByVal visible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf SetAbortVisible), New Object() {visible})
        Else
            btnAbrot.Visible = visible
        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the device tree, main buttons, operation menu and content container
    ''' together.
    ''' </summary>
    Private Sub UpdateControlEnableState(ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf UpdateControlEnableState), New Object() {enable})
            Exit Sub
        End If

        tvwDevice.Enabled = enable

        btnAdd.Enabled = enable
        btnDelete.Enabled = enable
        btnNewCategory.Enabled = enable
        btnUpload.Enabled = enable
        btnDownload.Enabled = enable
        btnSync.Enabled = enable
        btnRefresh.Enabled = enable
        btnSelectAll.Enabled = enable
        btnSelectNone.Enabled = enable
        munOperate.Enabled = enable
        pnl_Container.Enabled = enable

        ' In video mode the picture-only commands are forced off whatever enable is.
        ' tsmiShareToWeiBo is changed only in that branch.
        If mCurrentSelect <> ButtonSelect.Vedio Then
            btnShowPic.Enabled = enable
            btnShareToWeiBo.Enabled = enable
        Else
            btnShowPic.Enabled = False
            btnShareToWeiBo.Enabled = False
            tsmiShareToWeiBo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The last View assignment leaves the list in LargeIcon mode. The five columns show only when
    ''' the view is switched to Details.
    ''' </summary>
    Private Function CreatePhotoListView(ByVal smallImageList As ImageList, ByVal largeImageList As ImageList) As tbListView
        Dim newListView As New tbListView

        With newListView
            .Items.Clear()
            .Columns.Clear()
            .View = View.Details
            .GridLines = False
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = True
            .LabelEdit = True
            .Dock = DockStyle.Fill
            .BorderStyle = BorderStyle.None
            .View = View.LargeIcon
            .SmallImageList = smallImageList
            .LargeImageList = largeImageList
            .AllowDrop = True

            .Columns.Add("FileName", Language.GetString("File Name"), 150, HorizontalAlignment.Left, -1)
            .Columns.Add("FileSize", Language.GetString("File Size"), 80, HorizontalAlignment.Right, -1)
            .Columns.Add("FileType", Language.GetString("File Type"), 80, HorizontalAlignment.Center, -1)
            .Columns.Add("Location", Language.GetString("Album Location"), 130, HorizontalAlignment.Left, -1)
            .Columns.Add("PagePosition", Language.GetString("Page Position"), 320, HorizontalAlignment.Left, -1)
        End With

        ' Removing each handler before adding it keeps the list at one subscription per event.
        RemoveHandler newListView.AfterLabelEdit, AddressOf ModfiyPhotoName
        RemoveHandler newListView.DoubleClick, AddressOf ListView_DoubleClick
        RemoveHandler newListView.DragDrop, AddressOf pbx_DragDrop
        RemoveHandler newListView.DragEnter, AddressOf pbx_DragEnter
        RemoveHandler newListView.ItemDrag, AddressOf ListView_ItemDrag
        RemoveHandler newListView.KeyDown, AddressOf ContentBox_KeyDown
        RemoveHandler newListView.SelectedIndexChanged, AddressOf tvwDevice_SelectedItemChange

        AddHandler newListView.AfterLabelEdit, AddressOf ModfiyPhotoName
        AddHandler newListView.DoubleClick, AddressOf ListView_DoubleClick
        AddHandler newListView.DragDrop, AddressOf pbx_DragDrop
        AddHandler newListView.DragEnter, AddressOf pbx_DragEnter
        AddHandler newListView.ItemDrag, AddressOf ListView_ItemDrag
        AddHandler newListView.KeyDown, AddressOf ContentBox_KeyDown
        AddHandler newListView.SelectedIndexChanged, AddressOf tvwDevice_SelectedItemChange

        newListView.Size = New Size(99, 110)

        Return newListView
    End Function

    ''' <summary>
    ''' Builds a row keyed by filePath, with subitems in column order: size, type, date, location.
    ''' The size subitem's Tag holds the raw byte count, while its text is the formatted size.
    ''' </summary>
    Private Function CreateListViewItem(ByVal filePath As String, ByVal fileInfo As iPhoneFileInfo, ByVal largeFile As Boolean, Optional ByVal displayFilePath As Boolean = False, Optional ByVal absolutePathInComment As Boolean = False) As ListViewItem
        Dim newItem As New ListViewItem

        With newItem
            .Name = filePath
            .Text = Path.GetFileName(filePath)
            .ImageKey = CStr(GetImgPath(filePath, largeFile, False))

            If fileInfo IsNot Nothing Then
                .SubItems.Add(Utility.FormatFileSize(fileInfo.st_size)).Tag = fileInfo.st_size
                ' The type is the upper-cased extension without its dot, so "photo.jpg" gives
                ' "JPG". Any "File" text inside it is replaced by the localized "File Type"
                ' string.
                .SubItems.Add(Path.GetExtension(filePath).ToUpper().TrimStart("."c).Replace("File", Language.GetString("File Type")))
                ' The visible date is the birth time, while the Tag keeps the modification time in
                ' the same format.
                .SubItems.Add(fileInfo.st_birthtime.ToString("yyyy MMM  HH:mm:ss")).Tag = fileInfo.st_mtime.ToString("yyyy MMM  HH:mm:ss")
                ' The location is the link target. When the target is empty and displayFilePath is
                ' True, the item's own path is shown instead.
                .SubItems.Add(IIf(fileInfo.LinkTarget.Length = 0 AndAlso displayFilePath, newItem.Name, fileInfo.LinkTarget))
            Else
                ' Without file info, the size text and date are blank and the location falls back
                ' to the path.
                .SubItems.Add("").Tag = 614400
                .SubItems.Add(Path.GetExtension(filePath).ToUpper().TrimStart("."c).Replace("File", Language.GetString("File Type")))
                .SubItems.Add("")
                .SubItems.Add(newItem.Name)
            End If

            ' The item-level Tag marks the row as a file entry, separate from the subitem tags.
            .Tag = ListViewItemType.File
        End With

        Return newItem
    End Function

    ''' <summary>
    ''' Builds the same row layout from a parsed artwork photo item. isThumbCache goes to GetImgPath
    ''' where the other overload passes largeFile, and the location column is always the file path.
    ''' </summary>
    Private Function CreateListViewItem(ByVal photoItem As SharePodLib.Parsers.Artwork.PhotoItem, ByVal isThumbCache As Boolean) As ListViewItem
        Dim newItem As New ListViewItem

        With newItem
            .Name = photoItem.FilePath
            .Text = Path.GetFileName(photoItem.FilePath)
            .ImageKey = CStr(GetImgPath(photoItem.FilePath, isThumbCache, False))

            .SubItems.Add(Utility.FormatFileSize(photoItem.FileSize)).Tag = photoItem.FileSize
            .SubItems.Add(Path.GetExtension(photoItem.FilePath).ToUpper().TrimStart("."c).Replace("File", Language.GetString("File Type")))
            .SubItems.Add(photoItem.DateCreated.ToString("yyyy MMM  HH:mm:ss")).Tag = photoItem.DateModified.ToString("yyyy MMM  HH:mm:ss")
            .SubItems.Add(newItem.Name)

            .Tag = ListViewItemType.File
        End With

        Return newItem
    End Function

End Class
End Namespace
