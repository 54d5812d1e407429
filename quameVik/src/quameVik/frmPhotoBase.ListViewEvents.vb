' Event handlers for the photo form's list views. A selection change rebuilds the status label
' from the counts, dates and byte sizes stored in the sub-item tags. File drops are passed on to
' OnListView_DragDrop, and dragging items out builds a FileDrop object from their Name values.
' OpenItem copies the current list into a new tbImageViewForm, starts a background thumbnail
' thread chosen by mButtonSelect, and wires the viewer's events back to ChangeImage, DeleteClick
' and frmImageView_FormClosing. mblnImageDelete is set by DeleteClick and cleared when the viewer
' closes.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    ''' <summary>
    ''' Format text for the "nothing selected" label, chosen again on every selection change from
    ''' whether the video button is active.
    ''' </summary>
    Private mDescription As String

#Region "List View Base"

    ''' <summary>
    ''' Expects SubItems(1).Tag to be a byte count, SubItems(3).Tag a date string and
    ''' SubItems(2).Tag possibly an IPodImage. Any exception leaves the label text unchanged.
    ''' </summary>
    Protected Sub lvw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.UpdateButtonStatus()
        Try
            If mButtonSelect = ButtonSelect.Vedio Then
                mDescription = Language.GetString(LMSG.BaseT8)
            Else
                mDescription = Language.GetString(LMSG.BaseT9)
            End If
            Dim strFileCount As String = ""
            Me.lblFileCount.TextAlign = ContentAlignment.MiddleCenter
            Dim lvw As tbListView = GetCurrentListView()
            If lvw.SelectedItems.Count = 0 Then
                ' With no selection, the format is filled with the total item count, so a list of
                ' 12 items shows 12.
                strFileCount = String.Format(mDescription, lvw.Items.Count)
            ElseIf lvw.SelectedItems.Count = 1 Then
                Dim listItem As ListViewItem = lvw.SelectedItems(0)
                Dim strDateTaken As String = String.Empty
                Dim strDateCreated As String = DirectCast(listItem.SubItems(3).Tag, String)
                ' A missing size tag gives an empty string, which skips the first layout below and
                ' falls back to the IPodImage path.
                Dim filesize As String = If(listItem.SubItems(1).Tag Is Nothing, String.Empty, tbFile.GetFileSize(CLng(listItem.SubItems(1).Tag)))
                If Not String.IsNullOrEmpty(strDateCreated) AndAlso Not String.IsNullOrEmpty(filesize) Then
                    ' The date part is padded to 40 characters and the size to 10 left-padded
                    ' characters, so the size column starts at the same place for each item.
                    strFileCount = (Language.GetString(LMSG.BaseT10) + Language.GetString(LMSG.BaseT11) + "" + strDateCreated _
                                    ).PadRight(40) + String.Format((Language.GetString(LMSG.BaseT13) + Language.GetString(LMSG.BaseT14) + "") _
                                                                   , filesize.PadLeft(10))
                ElseIf Not listItem.SubItems(2).Tag Is Nothing AndAlso TypeOf listItem.SubItems(2).Tag Is IPodImage Then
                    ' Fallback for device images: it reads the creation time and length of the
                    ' thumbnail file on the PC. The label is only set when the date tag was empty
                    ' and that file exists, otherwise strFileCount stays empty.
                    strDateTaken = DirectCast(listItem.SubItems(2).Tag, IPodImage).SrcImageFormat.iThmbPathOnPc
                    If String.IsNullOrEmpty(strDateCreated) AndAlso File.Exists(strDateTaken) Then
                        Dim fileInfo As New FileInfo(strDateTaken)
                        strDateCreated = fileInfo.CreationTime.ToString(quameVik.BaseDateFormat)
                        filesize = tbFile.GetFileSize(fileInfo.Length)
                        strFileCount = (Language.GetString(LMSG.BaseT18) + Language.GetString(LMSG.BaseT11) + "" _
                                        + strDateCreated).PadRight(40) + String.Format((Language.GetString(LMSG.BaseT19) + Language.GetString(LMSG.BaseT20) + "") _
                                        , filesize).PadRight(15)
                    End If
                End If
                ' Sixty-five leading spaces plus left alignment push the one-item text to a fixed
                ' offset instead of centring it.
                strFileCount = ("" + "").PadRight(65) + strFileCount
                Me.lblFileCount.TextAlign = ContentAlignment.MiddleLeft
            Else
                Dim tatal As Long = 0
                For Each listItem As ListViewItem In lvw.SelectedItems
                    ' CLng of a Nothing tag yields 0, so untagged items add nothing; sizes 1000,
                    ' 2000 and 3000 give 6000 bytes to GetFileSize.
                    tatal += CLng(listItem.SubItems(1).Tag)
                Next
                strFileCount = String.Format(Language.GetString(LMSG.BaseT22), lvw.SelectedItems.Count, tbFile.GetFileSize(tatal))
            End If
            Me.lblFileCount.Text = strFileCount
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub lvw_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            ' Cleared before the dropped files are handed on.
            mDownloadFileName = ""
            Dim data As Object = e.Data.GetData(DataFormats.FileDrop)
            If TypeOf data Is Array Then
                Dim files As Array = DirectCast(data, Array)
                Me.OnListView_DragDrop(files)
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub lvw_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Both FileDrop and "FileNameW" data are shown as copy. Any other data leaves the effect
        ' at its default, so the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("FileNameW") Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Only runs while pnlTop is visible. Each selected item's Name is used as the file path, and
    ''' the data object is kept in mDataObject.
    ''' </summary>
    Protected Sub lvw_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        Dim items As List(Of String)
        Dim lvw As ListView
        If Not Me.pnlTop.Visible Then Return
        lvw = DirectCast(sender, ListView)
        items = New List(Of String)
        Dim listItem As ListViewItem
        For Each listItem In lvw.SelectedItems
            items.Add(listItem.Name)
        Next
        If items.Count <= 0 Then Return
        Try
            mDataObject = New DataObject(DataFormats.FileDrop, items.ToArray())
            DoDragDrop(mDataObject, DragDropEffects.Copy)
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub lvw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Delete and Ctrl+A are checked independently, routing to OnDelete and SelectAll.
        If e.KeyCode = Keys.Delete Then
            Me.OnDelete()
        End If
        If e.Control AndAlso e.KeyCode = Keys.A Then
            Me.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Opens the first selected item in a viewer form holding copies of every item in the list.
    ''' Does nothing for an empty selection or in video mode.
    ''' </summary>
    Protected Sub OpenItem(ByVal lvw As ListView, ByVal node As tbTreeNode)
        If lvw.SelectedItems.Count = 0 Then Return
        If mButtonSelect = ButtonSelect.Vedio Then
            Return
        End If
        Dim key As String = lvw.SelectedItems(0).Name
        Dim item As ListViewItem = lvw.SelectedItems(0)
        Dim frm As New tbImageViewForm(mApplication)
        frm.ListView.SuspendLayout()
        For Each srcItem As ListViewItem In lvw.Items
            Dim newItem As New ListViewItem()
            newItem.Name = srcItem.Name
            newItem.ImageKey = srcItem.ImageKey
            ' Marks items over 2 MB as large: 3145728 bytes / 1024 / 1024 = 3 > 2 gives True, and
            ' an empty tag gives Val("") = 0, so False.
            Dim blnLarge As Boolean = CBool(IIf(Val(srcItem.SubItems(1).Tag & "") / 1024 / 1024 > 2, True, False))
            newItem.Tag = New Welmero.Components.ImageEventArgs(srcItem.Name, blnLarge, srcItem.SubItems(2).Tag)
            frm.ListView.Items.Add(newItem)
        Next
        frm.ListView.ResumeLayout()
        frm.ViewType = Welmero.Components.ViewType.Normal
        frm.ListView.LargeImageList = lvw.LargeImageList
        frm.SelectItemName = item.Name
        frm.ListViewImageSize = DirectCast(lvw, Welmero.Components.tbListView).LargeImageSize
        ' On devices at least 600 high, camera, video and smart-folder albums hide both OpenFolder
        ' and DeleteImage. Other cases hide only DeleteImage.
        If mDevice.ActivationInfoDictionary.Dimensions.Height >= 600 Then
            If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                frm.HideButton = ToolBarButtonType.OpenFolder Or ToolBarButtonType.DeleteImage
            ElseIf mButtonSelect = ButtonSelect.PhotoLib AndAlso Not node Is Nothing AndAlso Not node.Tag Is Nothing _
                   AndAlso DirectCast(node.Tag, AlbumItem).Kind = pAlbumKind.itmLibSmartFolder Then
                frm.HideButton = ToolBarButtonType.OpenFolder Or ToolBarButtonType.DeleteImage
            Else
                frm.HideButton = ToolBarButtonType.DeleteImage
            End If
        Else
            frm.HideButton = ToolBarButtonType.DeleteImage
        End If
        ' The thumbnail thread receives the viewer's ListView, not the source list. Background
        ' threads do not keep the process alive, and other modes start no thread.
        Select Case Me.mButtonSelect
            Case ButtonSelect.Camera
                Dim threadUpdateThumbnail As New Thread(New ParameterizedThreadStart(AddressOf UpdateThumbnailCamera))
                threadUpdateThumbnail.IsBackground = True
                threadUpdateThumbnail.Start(frm.ListView)
            Case ButtonSelect.PhotoLib
                Dim threadUpdateThumbnail As New Thread(New ParameterizedThreadStart(AddressOf UpdateThumbnailPhotoLib))
                threadUpdateThumbnail.IsBackground = True
                threadUpdateThumbnail.Start(frm.ListView)
            Case ButtonSelect.Wallpaper
                Dim threadUpdateThumbnail As New Thread(New ParameterizedThreadStart(AddressOf UpdateThumbnailWallpaper))
                threadUpdateThumbnail.IsBackground = True
                threadUpdateThumbnail.Start(frm.ListView)
        End Select
        ' Removing before adding ensures each handler is attached to this viewer only once.
        RemoveHandler frm.SelectItemChanged, AddressOf ChangeImage
        AddHandler frm.SelectItemChanged, AddressOf ChangeImage
        RemoveHandler frm.DeleteClick, AddressOf DeleteClick
        AddHandler frm.DeleteClick, AddressOf DeleteClick
        RemoveHandler frm.FormClosing, AddressOf frmImageView_FormClosing
        AddHandler frm.FormClosing, AddressOf frmImageView_FormClosing
        frm.Show()
    End Sub

    ''' <summary>
    ''' Runs OnImageViewClosing, resets the delete flag, then clears any selection left in the
    ''' current list view.
    ''' </summary>
    Public Sub frmImageView_FormClosing(sender As Object, e As FormClosingEventArgs)
        Me.OnImageViewClosing()
        mblnImageDelete = False
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing OrElse lvw.Items.Count <= 0 Then Return
        For Each item As ListViewItem In GetCurrentListView.Items
            If item.Selected Then
                item.Selected = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the list item whose key matches the viewer's file name and ignores names not in the
    ''' current list. It sets mblnImageDelete before OnDeleteItems runs.
    ''' </summary>
    Private Sub DeleteClick(c As Object, e As Welmero.Components.ImageEventArgs)
        Dim items As New List(Of ListViewItem)
        Dim lvw As ListView = GetCurrentListView()
        If Not lvw.Items.ContainsKey(e.FileName) Then
            Return
        End If
        mblnImageDelete = True
        items.Add(lvw.Items(e.FileName))
        Me.OnDeleteItems(lvw, items)
    End Sub

#End Region

End Class
End Namespace
