' Runs the local video list's context menu, row filling and reload. Rows come from MusicInfo
' objects, either built from a file path (AddRowData) or taken from stored entries (AddEntryData).
' Both pick a thumbnail from an embedded picture, then a cached cover file, then a default icon,
' and both add the row through Add2DataGridView, which moves the work onto the UI thread.
' RefreshLocalVideo empties the grid and lstHavePath, aborts any loader still running and starts a
' new background thread on AddFileInfoToDB. The context menu is rebuilt each time it opens, with
' one copy item per connected device that sends the selected rows' paths to that device.
Imports System.Threading
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports System.ComponentModel

Namespace Welmero.AppUnion
Partial Public Class LocalVideoForm
    Inherits tbBaseGuiForm


    Dim manager As IMobileDeviceManager


    Private MyGridView As tbDataGridView
    ''' <summary>
    ''' Paths of the rows already shown. AddEntryData appends to it and RefreshLocalVideo empties
    ''' it.
    ''' </summary>
    Private lstHavePath As List(Of String)
    ''' <summary>
    ''' The background loader thread. RefreshLocalVideo aborts it if it is still running and then
    ''' replaces it.
    ''' </summary>
    Private thAddFile As Threading.Thread

    ''' <summary>
    ''' Menu items built in menuVideo_Opening set Tag to their device, so only the selected rows go
    ''' to that device. A sender whose Tag text is empty sends them to every connected device.
    ''' Exceptions are swallowed without notice.
    ''' </summary>
    Private Sub tsmiPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If sender.Tag IsNot Nothing AndAlso sender.Tag.ToString() = "" Then
                For Each device As iPhoneDevice In mDeviceManager.ConnectedDevices
                    FuncAddMedia(device)
                Next
            Else
                Dim tmpDevice As iPhoneDevice = sender.Tag
                FuncAddMedia(tmpDevice)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects the formatted "path" cell of each selected row. The device is called only when at
    ''' least one row is selected, and any failure is shown to the user in a message box.
    ''' </summary>
    Private Sub FuncAddMedia(ByVal device As iPhoneDevice)
        Try
            Dim lstMedia As New List(Of String)
            For Each dr As DataGridViewRow In dgvVideo.SelectedRows
                lstMedia.Add(dr.Cells("path").FormattedValue)
            Next
            If lstMedia.Count > 0 Then
                device.FuncAddMedia(lstMedia, MediaKind.Video)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub tsmiRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRefresh.Click
        RefreshLocalVideo()
    End Sub

    ''' <summary>
    ''' The open is cancelled when no row is selected, but the items are still rebuilt. Clearing
    ''' first keeps the device entries in step with the devices connected now; without it they would
    ''' pile up. Example: with two devices connected, the menu holds the six fixed items, the device
    ''' separator and two copy items.
    ''' </summary>
    Private Sub menuVideo_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuVideo.Opening
        Dim eTmp As ToolStripMenuItem
        If dgvVideo.Rows Is Nothing OrElse dgvVideo.SelectedRows.Count() = 0 Then
            e.Cancel = True
        End If

        menuVideo.SuspendLayout()
        menuVideo.Items.Clear()
        menuVideo.Items.AddRange(New ToolStripItem() {tsmiPlay, tssPlay, tsmiRefresh, tsmiOpenExplorer, tssOpenExplorer, tsmiDelete})
        If mDeviceManager.ConnectedDevices.Count > 0 Then
            menuVideo.Items.AddRange(New ToolStripItem() {tssDevice})
            For Each device As iPhoneDevice In mDeviceManager.ConnectedDevices
                ' The label joins the localized "CopyToPCA" text with the device name, and the
                ' click goes to tsmiPhone_Click.
                eTmp = New ToolStripMenuItem(Language.GetString("CopyToPCA") & device.DeviceName, device.FuncDeviceIcon, New EventHandler(AddressOf tsmiPhone_Click))
                eTmp.Tag = device
                Call menuVideo.Items.AddRange(New ToolStripItem() {eTmp})
            Next
        End If
        menuVideo.ResumeLayout()
    End Sub

    Private Sub lblGetVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGetVideo.Click
        GetLocalVideo()
    End Sub

    Private Sub btnGetVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetVideo.Click
        GetLocalVideo()
    End Sub


    ''' <summary>
    ''' The Delete key takes the same path as the Delete menu item.
    ''' </summary>
    Private Sub MyGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedFiles()
        End If
    End Sub


    ''' <summary>
    ''' Compares file extensions without regard to case, and only .mp4, .flv and .mkv pass. Example:
    ''' "Clip.MKV" becomes "clip.mkv" and passes, while "a.avi" fails.
    ''' </summary>
    Private Function CheckFilter(ByVal strPath As String) As Boolean
        Dim isNeed As Boolean = False
        strPath = strPath.ToLower()
        If strPath.EndsWith(".mp4") Then
            isNeed = True
        ElseIf strPath.EndsWith(".flv") Then
            isNeed = True
        ElseIf strPath.EndsWith(".mkv") Then
            isNeed = True
        End If
        Return isNeed
    End Function


    ''' <summary>
    ''' Reads the file's metadata and adds one grid row. The row is also inserted into MusicDB
    ''' unless isAdd is passed as False.
    ''' </summary>
    Private Sub AddRowData(ByVal strPath As String, ByRef dataGridView As tbDataGridView, Optional ByVal isAdd As Boolean = True)

        Dim item As New ListViewItem
        Dim resolution As String = String.Empty
        Dim small_image As Image
        Dim info = New MusicInfo(strPath)

        small_image = Nothing
        If Not info Is Nothing Then
            If info.AlbumImage.Pictures IsNot Nothing AndAlso info.AlbumImage.Pictures.Count > 0 Then
                Dim m As KeyValuePair(Of String, Image) = info.AlbumImage.Pictures(0)
                small_image = Utility.GetThumbnail(m.Value, New Size(82, 61), False, True)
            Else
                ' The cover cache name is the file's base name with no extension. For example,
                ' "D:\v\clip.mp4" maps to CacheFolder + "Video\Cover\clip", so videos with the
                ' same base name in different folders share one cover.
                Dim tmpCoverPath As String = Folder.CacheFolder + "Video\Cover\" + Path.GetFileNameWithoutExtension(strPath) '封面路径
                If File.Exists(tmpCoverPath) Then
                    small_image = Utility.GetImageFormFile(tmpCoverPath)
                    ' The full-size cover is saved into the file's metadata, so later loads take
                    ' the embedded-picture branch. Only after that is it shrunk to the 82x61
                    ' thumbnail.
                    info.AlbumImage.Add(small_image)
                    info.Save()
                    small_image = Utility.GetThumbnail(small_image, New Size(82, 61), False, True)
                Else
                    small_image = My.Resources.localvideo_icon_nullalbum
                End If
            End If
        Else
            small_image = My.Resources.localvideo_icon_nullalbum '默认图片
        End If

        resolution = info.VedioWidth.ToString()
        ' Resolution text is "width*height", for example "1280*720".
        resolution = String.Format("{0}*{1}", resolution, info.VedioHeight)
        ' The argument order must match the grid's column order: image, name, size, resolution,
        ' modified date, type, full path and an empty child value.
        Me.Add2DataGridView(dataGridView, small_image, IO.Path.GetFileNameWithoutExtension(info.FilePath), Utility.FormatFileSize(info.FileSize), resolution, info.ModifyDate.ToString("yyyy-MM-dd HH:mm:ss"), Language.GetString("Video"), info.FilePath, "")
        If isAdd Then
            Call MusicDB.Instance().Insert_MusicInfo(info)
        End If
    End Sub

    ''' <summary>
    ''' Shows stored entries whose file still exists and records each shown path in lstHavePath. An
    ''' entry whose file is gone is deleted from MusicDB rather than shown.
    ''' </summary>
    Private Sub AddEntryData(ByVal lstInfo As List(Of MusicInfo), ByRef dataGridView As tbDataGridView)
        Dim small_image As Image
        For Each info As MusicInfo In lstInfo
            If File.Exists(info.FilePath) Then
                small_image = Nothing
                If info.AlbumImage.Pictures IsNot Nothing AndAlso info.AlbumImage.Pictures.Count > 0 Then
                    Dim m As KeyValuePair(Of String, Image) = info.AlbumImage.Pictures(0)
                    small_image = Utility.GetThumbnail(m.Value, New Size(82, 61), False, True)
                Else
                    Dim tmpCoverPath As String = Folder.CacheFolder + "Video\Cover\" + Path.GetFileNameWithoutExtension(info.FilePath) '封面路径
                    If File.Exists(tmpCoverPath) Then
                        small_image = Utility.GetImageFormFile(tmpCoverPath)
                        info.AlbumImage.Add(small_image)
                        info.Save()
                        small_image = Utility.GetThumbnail(small_image, New Size(82, 61), False, True)
                    Else
                        ' When neither the stored entry nor the cover cache has a picture, the
                        ' file itself is read again for an embedded picture before falling back to
                        ' the default icon.
                        Dim tmpinfo = New MusicInfo(info.FilePath)
                        If tmpinfo.AlbumImage.Pictures IsNot Nothing AndAlso tmpinfo.AlbumImage.Pictures.Count > 0 Then
                            Dim m As KeyValuePair(Of String, Image) = tmpinfo.AlbumImage.Pictures(0)
                            small_image = Utility.GetThumbnail(m.Value, New Size(82, 61), False, True)
                        Else
                            small_image = My.Resources.localvideo_icon_nullalbum
                        End If
                    End If
                End If
                Dim resolution As String = String.Format("{0}*{1}", info.VedioWidth.ToString(), info.VedioHeight)
                Me.Add2DataGridView(dataGridView, small_image, IO.Path.GetFileNameWithoutExtension(info.FilePath), Utility.FormatFileSize(info.FileSize), resolution, info.ModifyDate.ToString("yyyy-MM-dd HH:mm:ss"), Language.GetString("Video"), info.FilePath, "")
                lstHavePath.Add(info.FilePath)
            Else
                MusicDB.Instance().Delete_MusicInfo(info.FilePath)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called from a worker thread, it re-invokes itself on the UI thread with the same arguments.
    ''' Invoke blocks the caller until the row has been added, so rows keep their call order.
    ''' </summary>
    Private Sub Add2DataGridView(ByRef dataGridView As tbDataGridView, ByVal Apartment As Image, ByVal FormatFileNames As String, ByVal FormatFileSize As String, ByVal videoFormat As String, ByVal ModifyDate As String, ByVal filetype As String, ByVal FileFullPath As String, ByVal child As String)
        If InvokeRequired Then
            Invoke(New Add2DataGridViewDelegate(AddressOf Add2DataGridView), New Object() {dataGridView, Apartment, FormatFileNames, FormatFileSize, videoFormat, ModifyDate, filetype, FileFullPath, child})
        Else
            dataGridView.Rows.Add(Apartment, FormatFileNames, FormatFileSize, videoFormat, ModifyDate, filetype, FileFullPath, child)
        End If
    End Sub

    ''' <summary>
    ''' The grid and path list are cleared before the new loader starts, so rows from a previous
    ''' load are not mixed with the new ones. A background thread does not keep the process alive
    ''' when the app exits.
    ''' </summary>
    Private Sub RefreshLocalVideo()
        lstHavePath.Clear()
        dgvVideo.Rows.Clear()
        If thAddFile IsNot Nothing Then
            ' Abort is skipped once the old thread has stopped.
            If thAddFile.ThreadState <> ThreadState.Stopped Then
                thAddFile.Abort()
            End If
        End If

        thAddFile = New Threading.Thread(AddressOf AddFileInfoToDB)
        thAddFile.IsBackground = True
        thAddFile.Start()
    End Sub

#Region " MenuStrip 2013-02-06"
    ''' <summary>
    ''' Only the first selected row's path is opened, even when several rows are selected.
    ''' </summary>
    Private Sub tsmiOpenExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenExplorer.Click
        If dgvVideo IsNot Nothing Then
            If dgvVideo.SelectedRows.Count > 0 Then
                Dim path As String = dgvVideo.SelectedRows(0).Cells("path").Value
                Call Common.OpenExplorer(path)
            End If
        End If
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        DeleteSelectedFiles()
    End Sub

#End Region

End Class
End Namespace
