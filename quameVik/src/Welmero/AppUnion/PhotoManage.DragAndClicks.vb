' Handles the drag-and-drop, keyboard, click and menu events of the photo management form, and
' hands most of the work to other members of the partial class. Files dropped on the picture box
' are sorted by mCurrentSelect before they are added. Dragging list items out starts DoDragDrop
' with a "Folder" DataObject kept in mDragData. QueryContinueDrag reads that object back when the
' drop lands outside the form, downloads the items to the temp folder, and can swap the payload
' for a FileDrop of nvFiles. The helpers that touch controls call back through Invoke when they
' run off the UI thread.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Set by ListView_ItemDrag just before DoDragDrop and read by PhotoManage_QueryContinueDrag
    ''' during the same drag; it stays Nothing until the first list drag.
    ''' </summary>
    Private mDragData As DataObject
    Private mFocusDirectory As String
    ''' <summary>
    ''' When this list has entries at drop time, they replace the drag payload as FileDrop paths, so
    ''' the drop target receives files and not the internal "Folder" list.
    ''' </summary>
    Friend nvFiles As List(Of String)
    Private isInside As Boolean
    Private labelFormatString As String

    Private Sub pbx_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            mFocusDirectory = ""
            Dim fileData As Object = e.Data.GetData(DataFormats.FileDrop)
            ' Only array payloads are handled; any other data ends the handler without adding
            ' anything.
            If Not (TypeOf fileData Is Array) Then
                Return
            End If
            Dim myFiles As Array = CType(fileData, Array)
            ' In the video view the whole dropped array goes to AddVideos unfiltered.
            If (mCurrentSelect = ButtonSelect.Vedio) Then
                AddVideos(myFiles)
            Else
                Dim videoFile As New List(Of String)
                Dim file As String
                For Each m As Object In myFiles
                    file = CType(m, String)
                    ' Device paths and strings that PathEx does not treat as paths are kept
                    ' without a check, while ordinary paths are kept only if they are existing
                    ' directories, so a plain local file dropped here is discarded.
                    If (PathEx.IsIDevice(file) Or Not PathEx.IsPath(file)) Then
                        videoFile.Add(file)
                    Else
                        If (IO.Directory.Exists(file)) Then
                            videoFile.Add(file)
                        End If
                    End If
                Next
                AddVideoFiles(Str2Arr(videoFile))
            End If
            ' The drop always reports no effect to the source, whatever was added.
            e.Effect = DragDropEffects.None
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbx_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Either the standard FileDrop format or the custom "FolderDrop" format enables the copy
        ' cursor; any other data keeps the default effect, so no drop is allowed.
        If (e.Data.GetDataPresent("FileDrop")) Then
            e.Effect = DragDropEffects.Copy
        End If

        If (e.Data.GetDataPresent("FolderDrop")) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub ListView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        Dim lv As ListView
        ' A disabled top panel blocks starting a drag from the list.
        If (pnlTop.Enabled = False) Then
            Exit Sub
        Else
            lv = sender
        End If

        Dim list As New List(Of String)
        For Each l As ListViewItem In lv.SelectedItems
            ' Each item's Name, not its Text, is the key carried in the drag data.
            list.Add(l.Name)
        Next
        If list.Count <= 0 Then
            Return
        End If

        ' Kept in a field because QueryContinueDrag must read the same object back while
        ' DoDragDrop is still running.
        mDragData = New DataObject("Folder", list)
        Try
            Me.DoDragDrop(mDragData, DragDropEffects.Copy)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnUploadDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiUploadToPhone.Click
        If (mCurrentSelect = ButtonSelect.PhotoLib) Then
            AddPhoto()
        Else
            Upload2iPhone()
        End If
    End Sub

    Private Sub PhotoManage_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles Me.QueryContinueDrag
        Dim files As List(Of String)
        If e.Action = DragAction.Drop Then
            mFocusDirectory = ""
            ' The form's rectangle is checked against Control.MousePosition, which is in screen
            ' coordinates, so the export runs only when the drop is outside the form.
            Dim rect As Rectangle = rectForControlInForm(Me, Me)
            If Not rect.Contains(Control.MousePosition) Then
                files = CType(mDragData.GetData("Folder", True), List(Of String))
                If (files IsNot Nothing) AndAlso (files.Count > 0) Then
                    If (mCurrentSelect = ButtonSelect.PhotoLib) Then
                        ' Devices with VersionNumber at or above 320 download exactly the dragged
                        ' files; older ones take the full photo download path, which does not use
                        ' the files list.
                        If iphone.VersionNumber >= 320 Then
                            DownLoadToPC(Folder.TempFolder, files)
                        Else
                            SetWaiting(False)
                            DownLoadPhotoToPC(Folder.TempFolder, True)
                            DownloadPhoto(True)
                        End If
                    Else
                        DownLoadToPC(Folder.TempFolder, files)
                    End If

                    If (nvFiles IsNot Nothing) AndAlso (nvFiles.Count > 0) Then
                        Dim data As Object = mDragData.GetData("Folder")
                        data = Str2Arr(nvFiles)
                        ' The FileDrop format added here is what a drop target outside the form
                        ' reads as real file paths.
                        mDragData.SetData(DataFormats.FileDrop, data)
                    End If
                    e.Action = DragAction.Drop
                End If
            End If
        End If
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyData = Keys.Delete) Then
            DoDelete()
        End If
    End Sub

    ''' <summary>
    ''' Walks up to the topmost ancestor and returns that ancestor's location and size; the input
    ''' control's own position does not affect the result.
    ''' </summary>
    Private Function GetToolstrpRectInSelfForm(ByVal comtrol As Control) As Rectangle
        Dim rect As Rectangle = Rectangle.Empty
        Dim p As Control = comtrol
        While p.Parent IsNot Nothing
            p = p.Parent
        End While

        rect = New Rectangle(p.Location.X, p.Location.Y, p.Width, p.Height)
        Return rect
    End Function

    Private Sub PhotoManage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Releases the photo database when the form closes; it is skipped when the database was
        ' never created.
        If mSqlitePhotoDB IsNot Nothing Then CType(mSqlitePhotoDB, IDisposable).Dispose()
    End Sub

    Private Sub SetItemCount(ByVal lable As Welmero.Components.tbLabel, ByVal itemCount As Integer)
        ' Off the UI thread, the method calls itself again through Invoke on the label and
        ' returns, so the text is only ever set on the owning thread.
        If (lable.InvokeRequired) Then
            Dim c = New SetItemCountCallback(AddressOf SetItemCount)
            lable.Invoke(c, lable, itemCount)
            Return
        End If

        ' labelFormatString needs a {0} placeholder; for example, "{0} items" with 5 gives "5
        ' items".
        lable.Text = String.Format(labelFormatString, itemCount)
    End Sub

    ''' <summary>
    ''' Appends every item of lst to the list view after marshalling to the UI thread; it removes no
    ''' items and no handlers.
    ''' </summary>
    Private Sub ClearEvents(ByVal listview As ListView, ByRef lst As List(Of ListViewItem))
        If (listview.InvokeRequired) Then
            Dim c = New tbListView_AddItemsCallback(AddressOf ClearEvents)
            listview.Invoke(c, listview, lst)
            Return
        End If
        Dim item As ListViewItem
        For Each item In lst
            listview.Items.Add(item)
        Next
    End Sub

    Private Sub ListView_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        isInside = True
    End Sub

    Private Sub ContentBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyData = Keys.Delete) Then
            DoDelete()
        End If
        ' The Delete check and the Ctrl+A check are independent, so each key combination is tested
        ' on its own.
        If (e.Control) Then
            If (e.KeyCode = Keys.A) Then
                SelectAll()
            End If
        End If
    End Sub

    Private Sub ClearLargeList(ByVal listview As ListView)
        If (Me.InvokeRequired) Then
            Dim c = New ClearLargeListCallBack(AddressOf ClearLargeList)
            Me.Invoke(c, listview)
            Return
        End If
        ' LoadPhotoList runs on the list view before its items are cleared.
        LoadPhotoList(CType(listview, tbListView))
        listview.Items.Clear()
    End Sub

    Private Sub btnManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenManage(GetCurrentButtonType())
    End Sub

    Private Sub btnSwitchView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitchView.Click
        ' In large-icon view, Lock_And_Unlock can return True and cancel the switch, which leaves
        ' mCurrentView unchanged.
        If (mCurrentView = View.LargeIcon) Then
            If (Lock_And_Unlock(btnSwitchView)) Then
                Return
            End If
        End If

        ' A checked button means large icons and an unchecked one means details.
        mCurrentView = IIf((btnSwitchView.Checked), View.LargeIcon, View.Details)
        Dim lv As tbListView = Me.GetListView
        ClearLargeList(lv)

        ' Only the large-icon view is refilled by category; the details view is left as
        ' ClearLargeList left it.
        If (mCurrentView = View.LargeIcon) Then
            Select Case mCurrentSelect
                Case ButtonSelect.Camera
                    CatlogContent(lv)
                Case ButtonSelect.Vedio
                    CatlogVideo(lv)
                    Return
                Case ButtonSelect.PhotoLib
                    CatlogPhotoLib(lv)
                Case ButtonSelect.Wallpaper
                    CatlogWallPaper(lv)
            End Select
        End If
    End Sub

    Private Sub btnCatlogSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        ' The event also fires for the button being unchecked; only the newly checked one updates
        ' mCurrentSelect and triggers a refresh.
        If (CType(e.Button, RadioButton).Checked) Then

            mCurrentSelect = GetButtonTypeByCatlog()
        Else
            Return
        End If
        DoRefresh()
    End Sub

    Private Sub CatlogTree_DischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        DischargeCatlog(e.Node)
    End Sub

    Private Sub HideMorePanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' In the photo library this acts as an add-photo command instead of hiding the panel.
        If (mCurrentSelect = ButtonSelect.PhotoLib) Then
            AddPhoto()
        Else
            DoHideMorePanel()
        End If
    End Sub

    Private Sub btnAddPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiUploadDirectory.Click
        ImportFolder()
    End Sub

#Region "菜单"
#Region "布局"
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub
    Private Sub refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoRefresh()
    End Sub
#End Region

    Private Sub tsmiCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoMenuCommand()
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoDelete()
    End Sub

    Private Sub ucmSetCurPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetForCurPhoto()
    End Sub

    Private Sub tsmiSetAllPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetForAlPhoto()
    End Sub

#End Region

End Class
End Namespace
