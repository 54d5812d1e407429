' Moves media between the device and the PC and removes it from the device, all acting on the list
' view returned by GetListView. Upload2iPhone lets the user pick files and either hands them to
' UploadToPhoneThread or parks them in mWaitUploadFiles while loading is unfinished. Download2PC
' asks for a target and then either renders artwork to JPEG through ExportPhotoToPC or passes item
' names to DownLoadToPC. DoDelete confirms and hands a snapshot of the selection to DeleteItems,
' which removes each item according to category and device version and then refreshes. The cancel
' flag, addPhotoPath and the lazily created mMsgFrm are shared across these steps.
Imports System.IO
Imports System.Drawing.Imaging
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Passed to MessageForm when the conflict dialog is first created.
        ''' </summary>
        Private mApp As IApplication
        ''' <summary>
        ''' Created on the first file-name conflict during export and reused for every later one.
        ''' </summary>
        Private mMsgFrm As MessageForm
        ''' <summary>
        ''' Base path used by DeleteItems to build the local copy that is removed along with each
        ''' item.
        ''' </summary>
        Private mIPodPhotoPath As String
        ''' <summary>
        ''' Holds the full path last chosen in the save dialog.
        ''' </summary>
        Private sTargetPath As String
        ''' <summary>
        ''' Cleared at the start of each export and given the path of every JPEG actually written.
        ''' </summary>
        Friend addPhotoPath As List(Of String)
        ''' <summary>
        ''' Set when the user picks Cancel in the conflict dialog; the export loop checks it after
        ''' each item.
        ''' </summary>
        Private cancel As Boolean
        Private mNewPhotoFormat As Boolean
        Private mDeleteMsg As String
        ''' <summary>
        ''' Thumbnail kind passed to GetThumbnailPath when deleting camera and video items.
        ''' </summary>
        Private mThumbType As Integer
        ''' <summary>
        ''' Files chosen before the list finished loading; a later choice replaces an earlier one.
        ''' </summary>
        Private mWaitUploadFiles As List(Of String)

        ''' <summary>
        ''' 上传文件
        ''' </summary>
        Private Sub Upload2iPhone()
            Dim [of] As OpenFileDialog = Nothing
            Dim lstPhoto As List(Of String) = Nothing
            Dim s() As String = Nothing

            ' Uploads are refused when CheckOperate rejects the operation for the current state.
            If Not Me.CheckOperate(OperateType.Upload) Then
                Return
            End If

            [of] = New OpenFileDialog()
            [of].Multiselect = True
            [of].Title = Language.GetString("")
            If Me.mCurrentSelect = ButtonSelect.Vedio Then
                [of].FileName = _
                    Language.GetString("")
                [of].Filter = _
                    Language.GetString("") & _
                        " (*.*)|*.*"
            Else
                [of].FileName = Language.GetString("")
                [of].Filter = Language.GetString("") & ""
            End If

            ' A cancelled dialog ends the method without touching any state.
            If [of].ShowDialog() <> DialogResult.OK Then Return
            lstPhoto = New List(Of String)
            s = [of].FileNames
            For Each sFile As String In s
                lstPhoto.Add(sFile)
            Next sFile

            ' While loading is unfinished the selection is only stored, not uploaded.
            If Not Me.IsLoadFinished Then
                If Me.mWaitUploadFiles Is Nothing Then
                    Me.mWaitUploadFiles = New List(Of String)
                End If
                Me.mWaitUploadFiles.Clear()
                Me.mWaitUploadFiles = lstPhoto
                Return
            End If

            Me.UploadToPhoneThread(lstPhoto)
        End Sub

        ''' <summary>
        ''' Writes the source artwork of each selected item as a JPEG named after the item text plus
        ''' ".jpg" in strFolder; with synch set, existing files are overwritten without asking.
        ''' </summary>
        Private Sub ExportPhotoToPC(ByVal strFolder As String, Optional ByVal synch As Boolean = False)
            Dim unPrompt As Boolean
            Dim result As FileOperate
            Dim iCount As Integer
            Dim lvw As tbListView
            Dim lvItemCount As Integer
            Dim p As Image
            Dim lvItem As ListViewItem
            Dim ipi As IPodImageFormat
            Dim iPodPhotoFile As String

            lvw = Me.GetListView()
            lvItemCount = lvw.SelectedItems.Count
            Me.mNewPhotoFormat = False
            Me.SetProgress("", 0, lvItemCount, ProgressAction.Prepair)
            ' Controls are disabled before DoEvents so the user cannot start another action while
            ' the progress form paints.
            Me.UpdateControlEnableState(False)
            Me.ShowProgressForm(True)
            Application.DoEvents()
            Me.addPhotoPath.Clear()
            iCount = 0
            unPrompt = False
            result = FileOperate.None

            For Each lvItem In lvw.SelectedItems
                ipi = CType(lvItem.SubItems(2).Tag, IPodImage).SrcImageFormat
                iPodPhotoFile = Path.Combine(strFolder, (lvItem.Text & ".jpg"))
                If (Not synch) Then
                    If File.Exists(iPodPhotoFile) Then
                        ' The dialog appears only for multi-item exports and until the user ticks
                        ' its don't-ask option; after that, the last answer is reused for every
                        ' later conflict. With one item, result stays None and Save simply
                        ' overwrites the existing file.
                        If ((Not unPrompt) AndAlso (lvItemCount > 1)) Then
                            If Me.mMsgFrm Is Nothing Then
                                Me.mMsgFrm = New MessageForm(Me.mApp)
                            End If
                            Me.mMsgFrm.SetInfo(iPodPhotoFile)
                            Me.mMsgFrm.ShowAndConfirm()
                            unPrompt = Me.mMsgFrm.UnPrompt
                            result = Me.mMsgFrm.Operate
                        End If

                        If (result = FileOperate.Cancel) Then
                            Me.cancel = True
                            Exit For
                        ElseIf (result = FileOperate.Skip) Then
                            ' A skipped item gets no progress update and does not advance iCount,
                            ' so the bar can lag until the final update after the loop.
                            Continue For
                        ElseIf (result = FileOperate.CopyNew) Then
                            ' CopyNew writes to the path returned by OptimizeArtworkExtension
                            ' instead of the existing file.
                            iPodPhotoFile = CStr(Me.OptimizeArtworkExtension(iPodPhotoFile))
                        End If
                    End If
                End If

                ' When CreateImage yields Nothing, no file is written and nothing is added to
                ' addPhotoPath.
                p = CType(ipi.CreateImage(), Image)
                If (Not p Is Nothing) Then
                    p.Save(iPodPhotoFile, ImageFormat.Jpeg)
                    p.Dispose()
                    Me.addPhotoPath.Add(iPodPhotoFile)
                End If
                Me.SetProgress(lvItem.Text, iCount, lvItemCount, ProgressAction.Completed)
                iCount = iCount + 1
                Application.DoEvents()
                If Me.cancel Then
                    Exit For
                End If
            Next

            ' Forces the bar to the full count, covering skipped or cancelled items.
            Me.SetProgress("", lvItemCount, lvItemCount, ProgressAction.Completed)
            Me.UpdateControlEnableState(True)
            Me.ShowProgressForm(False)
        End Sub

        ''' <summary>
        ''' 下载照片到电脑
        ''' </summary>
        Private Sub Download2PC()
            Dim flag As Boolean
            Dim sfd As SaveFileDialog
            Dim fileNames As List(Of String)
            ' Despite its name this is the whole list view, not a selected item.
            Dim selItem As ListView = Me.GetListView()
            Dim fileName As String
            Dim dir As String

            If selItem.SelectedItems.Count = 0 Then
                Return
            End If
            fileNames = New List(Of String)
            fileName = ""
            flag = False

            ' flag becomes True when any selected item's Name fails the prefix check; it later
            ' helps choose the export route.
            For Each item As ListViewItem In selItem.SelectedItems
                If Not item.Name.StartsWith("") Then
                    flag = True
                End If
                fileNames.Add(item.Name)
                ' Builds the suggested name by joining item texts with "; "; items "A" and "B"
                ' give "; A; B", and TrimStart then leaves " A; B". Blank texts get "(未命名)"
                ' appended.
                fileName = (fileName & ("; " & item.Text & IIf(String.IsNullOrEmpty(Trim(item.Text)), _
                    "(未命名)", "")))
            Next

            fileName = fileName.TrimStart(New Char() {";"c})
            ' The suggested name is cut to 100 characters.
            If (fileName.Length > 100) Then
                fileName = fileName.Substring(0, 100)
            End If
            sfd = New SaveFileDialog
            sfd.Filter = ( _
                Language.GetString("") & _
                        "|*.jpg;*.jpeg")
            sfd.Title = Language.GetString("")
            sfd.FileName = fileName

            If sfd.ShowDialog() = DialogResult.OK Then
                dir = Path.GetDirectoryName(sfd.FileName)
                Me.sTargetPath = sfd.FileName
                ' Photo-library items on versions below 320, or when flag is set, are rendered
                ' locally by ExportPhotoToPC. Everything else is copied by name through
                ' DownLoadToPC. In both cases only the folder of the chosen file is used.
                If (Me.mCurrentSelect = ButtonSelect.PhotoLib) AndAlso (Me.mDevice.VersionNumber < 320 OrElse flag) Then
                    Me.SetBusy(False)
                    Me.ExportPhotoToPC(dir, False)
                    Me.SetReady(True)
                Else
                    Me.DownLoadToPC(dir, fileNames)
                End If
            End If
        End Sub

        Private Sub doHealthCheck()
            Me.SetDBValidWithoutMsg(True)
        End Sub

        Public Sub DoDelete()
            Dim lvw As ListView
            Dim lstItems As List(Of ListViewItem)

            If Not Me.CheckOperate(OperateType.Delete) Then
                Return
            End If
            lvw = Me.GetListView()
            If lvw.SelectedItems.Count = 0 Then
                Return
            End If

            Me.mDeleteMsg = Language.GetString("")
            ' On versions below 500, camera and video deletions get extra text appended to the
            ' confirmation.
            If Me.mDevice.VersionNumber < 500 AndAlso _
                (Me.mCurrentSelect = ButtonSelect.Camera OrElse Me.mCurrentSelect = ButtonSelect.Vedio) Then
                Me.mDeleteMsg = Me.mDeleteMsg & "" & Language.GetString("")
            End If

            ' The message is a format string whose placeholder receives the selected count.
            If MessageBox.Show(String.Format(Me.mDeleteMsg, lvw.SelectedItems.Count), Language.GetString(""), _
                MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Return
            End If

            ' The selection is copied first because DeleteItems removes items from the list view,
            ' which would change SelectedItems while it is being enumerated.
            lstItems = New List(Of ListViewItem)
            For Each item As ListViewItem In lvw.SelectedItems
                lstItems.Add(item)
            Next
            Me.DeleteItems(lvw, lstItems)
            Me.UpdateButtonStatus()
        End Sub

        Private Sub DeleteItems(ByVal lvw As ListView, ByVal listItems As List(Of ListViewItem))
            Dim strThumb As String
            Dim img As IPodImage
            Dim strLocal As String

            Me.Enabled = False
            lvw.SuspendLayout()
            For Each item As ListViewItem In listItems
                ' Wallpaper is tested before the version, so wallpapers on any version delete the
                ' file and its thumbnail directly. Other categories on version 500 and above go
                ' through the SQLite database. Categories matching no branch are only removed from
                ' the list.
                If Me.mCurrentSelect = ButtonSelect.Wallpaper Then
                    Me.mDevice.DeleteFile(item.Name)
                    Me.mDevice.DeleteFile(Me.GetWallpaperThumbPath(item.Name))
                ElseIf Me.mDevice.VersionNumber >= 500 Then
                    Me.mSqlitePhotoDB.RemovePhoto(CType(item.SubItems(2).Tag, PhotoItem))
                ElseIf Me.mCurrentSelect = ButtonSelect.Camera OrElse Me.mCurrentSelect = ButtonSelect.Vedio Then
                    strThumb = Me.GetThumbnailPath(item.Name, Me.mThumbType)
                    Me.mDevice.DeleteFile(item.Name)
                    Me.mDevice.DeleteFile(strThumb)
                    Me.mDevice.DeleteFile(Replace(strThumb, "", ""))
                    If Me.mCurrentSelect = ButtonSelect.Vedio Then
                        Me.mDevice.DeleteFile(Replace(strThumb, "", ""))
                    End If
                ElseIf Me.mCurrentSelect = ButtonSelect.PhotoLib Then
                    ' The name is recorded in DeletedPhotos before the image is removed from the
                    ' photo database.
                    Me.mPhotoDB.iPod.DeletedPhotos.Add(item.Name)
                    img = CType(item.SubItems(2).Tag, IPodImage)
                    Me.mPhotoDB.RemovePhoto(img)
                End If
                ' The list item is removed whichever branch ran.
                lvw.Items.Remove(item)

                ' Any exception while deleting the local copy is swallowed, so the loop continues
                ' with the next item.
                Try
                    strLocal = Me.mIPodPhotoPath
                    If Me.mCurrentSelect = ButtonSelect.PhotoLib Then
                        strLocal &= ""
                    End If
                    strLocal &= item.Text
                    ' When the item text has no extension, one is appended before checking for the
                    ' local file.
                    If String.IsNullOrEmpty(Path.GetExtension(item.Text)) Then
                        strLocal &= ""
                    End If
                    If File.Exists(strLocal) Then
                        File.Delete(strLocal)
                    End If
                Catch ex As Exception
                End Try
                Application.DoEvents()
            Next
            lvw.ResumeLayout()

            ' On version 500 and above, camera and video deletions reload the camera roll from the
            ' device.
            If Me.mDevice.VersionNumber >= 500 Then
                If Me.mCurrentSelect = ButtonSelect.Camera OrElse Me.mCurrentSelect = ButtonSelect.Vedio Then
                    Me.ReloadCameraRoll(True)
                End If
            End If
            Me.Enabled = True
            ' Counts are updated after re-enabling the form so the label reflects the remaining
            ' items.
            Me.SetItemCount(lblTotalCount, lvw.Items.Count)
            lblSelectInfo.Text = ""
            If Me.mCurrentSelect = ButtonSelect.Camera OrElse Me.mCurrentSelect = ButtonSelect.Vedio OrElse _
                (Me.mDevice.VersionNumber >= 500 AndAlso Me.mCurrentSelect = ButtonSelect.PhotoLib) Then
                Me.DoRefresh()
            End If
        End Sub

        ''' <summary>
        ''' 全部选中当前列表
        ''' </summary>
        Private Sub SelectAll()
            Dim lvw As ListView = Me.GetListView
            Dim item As ListViewItem
            ' Focus is given to the list afterwards so the new selection shows as active.
            For Each item In lvw.Items
                item.Selected = True
            Next item
            lvw.Focus()
        End Sub

        ''' <summary>
        ''' 反向选择
        ''' </summary>
        Private Sub ConverSelect()
            Dim lvw As ListView
            Dim item As ListViewItem

            lvw = Me.GetListView
            For Each item In lvw.Items
                ' Each item's selection is flipped; with 3 of 10 selected, the other 7 end up
                ' selected.
                item.Selected = IIf(item.Selected, False, True)
            Next item
            lvw.Focus()

        End Sub

        ''' <summary>
        ''' Unlike the other selection helpers, this one leaves focus where it is.
        ''' </summary>
        Private Sub UnSelectAll()
            Dim lvw As ListView = Me.GetListView
            Dim item As ListViewItem
            For Each item In lvw.Items
                item.Selected = False
            Next item
        End Sub
    End Class
End Namespace
