' Keeps the photo form's list views, command buttons, progress panel and empty-state panel in step
' with background work. Most methods check InvokeRequired and, when called off the UI thread,
' re-invoke themselves through a matching delegate, so worker threads can call them directly.
' SwitchThumbnail and AddItemToListView fill and restyle list views, ShowProgress turns byte
' counts into a percentage and a status line, and GetItems orders items so the visible block comes
' first. The shared mIsClosing flag stops thumbnail and progress updates once the form is closing.
Imports System.IO
Imports Welmero.Components
Imports quameVik.Android
Imports quameVik.DataStore
Imports Welmero.Device


Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    ''' <summary>
    ''' Re-keys item images only when mCurrentView differs from the list's view; lvw is late-bound
    ''' because it is typed Object.
    ''' </summary>
    Protected Sub SwitchThumbnail(ByVal lvw As Object)
        If mIsClosing Then
            Exit Sub
        End If

        If Me.InvokeRequired Then
            Dim d As New UpdateThumbnailHandler(AddressOf SwitchThumbnail)
            Me.Invoke(d, New Object() {lvw})
        ElseIf lvw IsNot Nothing Then
            If lvw.View <> mCurrentView Then
                lvw.View = mCurrentView

                lvw.SuspendLayout()

                For Each item As ListViewItem In lvw.Items
                    ' In large-icon mode an item keeps its own thumbnail if the large image list
                    ' holds one under its Name; otherwise it gets an icon chosen by extension,
                    ' with album items (by Tag) flagged.
                    If lvw.View = View.LargeIcon AndAlso lvw.LargeImageList.Images.ContainsKey(item.Name) Then
                        item.ImageKey = item.Name
                    Else
                        item.ImageKey = GetExtension(item.Name, lvw.View = View.LargeIcon, IIf(item.Tag = ListViewItemType.Album, True, False))
                    End If
                Next

                lvw.ResumeLayout()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A count of zero or less brings the empty panel on top and covers the list; any positive
    ''' count sends it behind.
    ''' </summary>
    Protected Sub ShowFileEmpty(ByVal intCount As Integer)
        If Me.InvokeRequired Then
            Dim d As New ShowFileEmptyHandler(AddressOf ShowFileEmpty)
            Me.Invoke(d, New Object() {intCount})
        Else
            If intCount > 0 Then
                pnlFileEmpty.SendToBack()
            Else
                pnlFileEmpty.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends every entry as is, with no duplicate check, null skip or layout suspension, unlike
    ''' AddItemToListView.
    ''' </summary>
    Private Sub AddListViewItems(ByVal lvw As Windows.Forms.ListView, ByRef itemList As List(Of Windows.Forms.ListViewItem))
        If lvw.InvokeRequired Then
            Dim d As New AddListViewItemsHandler(AddressOf AddListViewItems)
            lvw.Invoke(d, New Object() {lvw, itemList})
        Else
            For Each lvi As Windows.Forms.ListViewItem In itemList
                lvw.Items.Add(lvi)
            Next
        End If
    End Sub

    Protected Sub AddItemToListView(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal blnCheckExist As Boolean = False, Optional ByVal blnClearItems As Boolean = False)
        If lvw.InvokeRequired Then
            Dim d As New AddItemToListViewHandler(AddressOf AddItemToListView)
            lvw.Invoke(d, New Object() {lvw, itemList, blnCheckExist, blnClearItems})
        Else
            ' Both image lists are reset before clearing, so thumbnails from the previous contents
            ' do not remain.
            If blnClearItems Then
                InitImageList(lvw.SmallImageList, lvw.LargeImageList)
                lvw.Items.Clear()
            End If

            ' The empty check comes after the optional clear, so a call with an empty list and
            ' blnClearItems only empties the view.
            If itemList.Count = 0 Then Exit Sub

            lvw.SuspendLayout()

            For Each lvi As ListViewItem In itemList
                If lvi IsNot Nothing Then
                    If blnCheckExist Then
                        ' With blnCheckExist an item whose Name is already present is removed
                        ' first, so the new one replaces it at the end instead of duplicating the
                        ' key.
                        If lvw.Items.ContainsKey(lvi.Name) Then
                            lvw.Items.RemoveByKey(lvi.Name)
                        End If
                    End If

                    lvw.Items.Add(lvi)
                End If
            Next

            ' Scrolls to the last entry of itemList; if that entry is Nothing, no scrolling
            ' happens even though earlier items were added.
            If itemList(itemList.Count - 1) IsNot Nothing Then itemList(itemList.Count - 1).EnsureVisible()

            lvw.Focus()
            lvw.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Import and refresh stay enabled; export and delete follow whether anything is selected.
    ''' </summary>
    Protected Sub UpdateButtonStatus()
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonStatusHandler(AddressOf UpdateButtonStatus))
        Else
            Dim blnSelected As Boolean = HasSelectedItems()

            btnImport.Enabled = True
            btnExport.Enabled = blnSelected
            btnDelete.Enabled = blnSelected
            btnRefresh.Enabled = True

            tsmiImportFile.Enabled = True
            tsmiImportFolder.Enabled = True
            tsmiExport.Enabled = blnSelected
            tsmiRefresh.Enabled = True
            tsmiDelete.Enabled = blnSelected
        End If
    End Sub

    ''' <summary>
    ''' Whatever blnEnable is, the UI-thread branch only hides the progress panel, and nothing
    ''' happens unless IsActivized returns True.
    ''' </summary>
    Protected Sub UpdateButtonAbortStatus(ByVal blnEnable As Boolean)
        If IsActivized() Then
            If Me.InvokeRequired Then
                Dim d As New UpdateControlStatusHandler(AddressOf UpdateButtonAbortStatus)
                Me.Invoke(d, New Object() {blnEnable})
            Else
                pnlProgress.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' No thread check here, so callers must already be on the UI thread.
    ''' </summary>
    Protected Overridable Sub SetFormStatus(ByVal blnEnable As Boolean)
        GetCurrentListView().Enabled = blnEnable
        tvwDevice.Enabled = blnEnable

        pnlTop.tbEnabled = blnEnable
    End Sub

    ''' <summary>
    ''' Refresh and the menu items are left as they are.
    ''' </summary>
    Protected Sub SetControlStatus(ByVal blnEnable As Boolean)
        If IsActivized() Then
            If Me.InvokeRequired Then
                Dim d As New UpdateControlStatusHandler(AddressOf SetControlStatus)
                Me.Invoke(d, New Object() {blnEnable})
            Else
                btnImport.Enabled = blnEnable
                btnDelete.Enabled = blnEnable
                btnExport.Enabled = blnEnable
                tvwDevice.Enabled = blnEnable

                pnlTop.tbEnabled = blnEnable
            End If
        End If
    End Sub

    Protected Overrides Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
        If mIsClosing Then Exit Sub

        If Me.InvokeRequired Then
            Dim d As New ShowProgressHandler(AddressOf ShowProgress)
            Me.Invoke(d, New Object() {strFile, longFinish, longTotal, action})
            Exit Sub
        End If

        ' Percentage of bytes done, e.g. 300 of 1200 gives 25 and 1 of 3 gives 33; a zero total
        ' shows 0 instead of dividing by zero.
        If longTotal > 0 Then
            pgbProgress.tbPlayValue = CInt((longFinish * 100) / longTotal)
        Else
            pgbProgress.tbPlayValue = 0
        End If

        ' Import messages are chosen in order: preparation, thumbnail creation, iTunes picture,
        ' then by extension, where common image types show name and sizes and others a generic
        ' line.
        If mIsUpload Then
            If action = ProgressAction.Prepair Then
                CType(lblCurrentFile, Label).Text = Language.GetString("import_photo_prepair")
            ElseIf action = ProgressAction.CreateThumbnail Then
                lblCurrentFile.Text = Language.GetString("message_add_current_file").tbFormat(strFile)
            ElseIf IsITunesPicture(strFile) Then
                CType(lblCurrentFile, Label).Text = Language.GetString("message_import_Record_long_time")
            Else
                Select Case Path.GetExtension(strFile).ToLower
                    Case ".jpg", ".jpeg", ".gif", ".bmp", ".tiff", ".png"
                        lblCurrentFile.Text = String.Format(Language.GetString("message_import_current_file"), strFile, Welmero.CoreFoundation.Utility.FormatFileSize(longFinish), Welmero.CoreFoundation.Utility.FormatFileSize(longTotal))
                    Case Else
                        lblCurrentFile.Text = Language.GetString("message_import_photo_file")
                End Select
            End If
        Else
            If action = ProgressAction.Prepair Then
                lblCurrentFile.Text = Language.GetString("export_photo_prepair")
            Else
                lblCurrentFile.Text = String.Format(Language.GetString("message_copy_current_file"), strFile, Welmero.CoreFoundation.Utility.FormatFileSize(longFinish), Welmero.CoreFoundation.Utility.FormatFileSize(longTotal))
            End If
        End If

        ' Lets the bar and label repaint and pending input run while a long job drives this on the
        ' UI thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns every item, ordered as the visible block starting at the first visible item, then
    ''' items before it, then items after it.
    ''' </summary>
    Protected Function GetItems(ByVal lvw As ListView) As List(Of ListViewItem)
        Dim items As New List(Of ListViewItem)

        Try
            If lvw.Items.Count = 0 Then Exit Try

            Dim item As ListViewItem = Nothing
            Dim x As Integer = 0

            ' Probes a diagonal from the top-left in 10-pixel steps; on a 400x200 list x=10 tests
            ' y=5, stopping at a hit or once x reaches the width.
            Do
                item = lvw.GetItemAt(x, CInt((x * (lvw.Height / lvw.Width))))
                x = x + 10
            Loop While item Is Nothing AndAlso x < lvw.Width

            If item Is Nothing Then Exit Try

            ' Client 400x200 with 100x90 items gives 4 columns and ceil(2.22)=3 rows, so 12 items
            ' starting at the found index.
            Dim columns As Integer = Math.Floor(lvw.ClientRectangle.Width / item.Bounds.Width)
            Dim rows As Integer = Math.Ceiling(lvw.ClientRectangle.Height / item.Bounds.Height)
            Dim maxCount As Integer = columns * rows + item.Index - 1

            If maxCount > lvw.Items.Count - 1 Then maxCount = lvw.Items.Count - 1

            For i As Integer = item.Index To maxCount
                items.Add(lvw.Items(i))
            Next

            If item.Index > 0 Then
                For i As Integer = 0 To item.Index - 1
                    items.Add(lvw.Items(i))
                Next
            End If

            If maxCount < lvw.Items.Count - 1 Then
                For i As Integer = maxCount + 1 To lvw.Items.Count - 1
                    items.Add(lvw.Items(i))
                Next
            End If
        Catch ex As Exception
        End Try

        ' Exceptions are swallowed, so the list may be partial, and it is empty when there are no
        ' items or the probe hits nothing.
        Return items
    End Function
End Class
End Namespace
