' Keeps a grid of finished software downloads on a form: completed items are added as rows, delete
' notifications remove them, and the selected row drives a details label and two buttons. Download
' callbacks may arrive on another thread, so the public handlers re-post themselves onto the
' grid's UI thread before touching rows. The code reads each row's Tag back as its download item
' when handling selection, deletion and copying. The context menu is cancelled when nothing is
' selected, and its copy action puts the package path on the clipboard.
Imports System.ComponentModel
Imports System.IO

Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class PageSoftware
    Inherits Welmero.Components.tbBaseGuiForm

    Private _app As Welmero.Components.IApplication

    ''' <summary>
    ''' Builds one grid row from the item's info: an index of -1 appends the row, and any other
    ''' index inserts it at that position, so the 0 passed by OnSoftwareDownloaded puts the newest
    ''' download at the top.
    ''' </summary>
    Private Sub AddTask(ByVal item As MultiThreadDownloadItem, Optional ByVal index As Integer = -1)
        Dim statusIcon As Image
        Dim appIcon As Image
        Dim state As MultiThreadDownloadItemInfo
        Dim fileExists As Boolean
        Dim row As DataGridViewRow
        Dim rowIndex As Integer
        Dim packageInfo As Object
        Dim fileName As String
        Dim cell As DataGridViewCell

        state = item.ItemInfo
        fileExists = CBool(IIf(File.Exists(item.ItemInfo.FilePath), True, False))
        ' IIf is an ordinary function, so both icon getters run on every call; the file's
        ' existence only decides which result is kept.
        statusIcon = CType(IIf(fileExists, GetIosDeviceBindIcon(), GetIosDeviceIcon()), Image)
        appIcon = GetDefaultAppIcon()
        rowIndex = -1
        ' The default icon is replaced only when the package parses and has an icon wider than
        ' zero, and only then is an empty version filled in from the package.
        If fileExists Then
            packageInfo = Welmero.CoreFoundation.PackageInfo.Create(item.ItemInfo.FilePath)
            If packageInfo IsNot Nothing AndAlso packageInfo.AppIcon IsNot Nothing AndAlso packageInfo.AppIcon.Width > 0 Then
                appIcon = CType(packageInfo.AppIcon, Image)
                If Len(state.Version) = 0 Then
                    state.Version = CStr(packageInfo.Version)
                End If
            End If
        End If

        If index > -1 Then
            ' The third column joins the name and the formatted size; a ResourceSize of 0 leaves
            ' just the name and a trailing space.
            dgvTask.Rows.Insert(index, New Object() {statusIcon, appIcon, state.Name & " " & IIf(state.ResourceSize = 0, "", FormatSize(state.ResourceSize)), state.Version, state.CompletedTime.ToString(""), ""})
            rowIndex = index
        Else
            rowIndex = dgvTask.Rows.Add(New Object() {statusIcon, appIcon, state.Name & " " & IIf(state.ResourceSize = 0, "", FormatSize(state.ResourceSize)), state.Version, state.CompletedTime.ToString(""), ""})
        End If

        row = dgvTask.Rows(rowIndex)
        UpdateRowState(row, item)
        ' This checks the file again rather than reusing fileExists; when the file is missing,
        ' every cell gets a tooltip naming it.
        If Not File.Exists(item.ItemInfo.FilePath) Then
            fileName = Path.GetFileName(item.ItemInfo.FilePath)
            For Each cell In row.Cells
                cell.ToolTipText = String.Format(Language.GetString("Du_shu_Python27_Tishi_3"), fileName)
            Next
        End If
    End Sub

    Private Sub DagvTaskSelectionChanged()
        Dim item As MultiThreadDownloadItem
        Dim fileName As String

        ' The last selected row is used, and having no selection or an untagged row resets the
        ' label and disables both buttons.
        If dgvTask.SelectedRows.Count <= 0 OrElse dgvTask.SelectedRows(dgvTask.SelectedRows.Count - 1).Tag Is Nothing Then
            Me.lblRequirements.Text = String.Format(Language.GetString("Du_shu_Python27_Shengcheng_1"), "", "")
            Me.btnCopy.Enabled = False
            Me.btnViewOniTunes.Enabled = False
            Return
        End If

        item = CType(dgvTask.SelectedRows(dgvTask.SelectedRows.Count - 1).Tag, MultiThreadDownloadItem)
        If File.Exists(item.ItemInfo.FilePath) Then
            Me.lblRequirements.Text = String.Format(Language.GetString("Du_shu_Python27_Shengcheng_1"), item.ItemInfo.FullFilePath, Utility.GetSubString(item.ItemInfo.Description, 200, True, True))
            Me.btnCopy.Enabled = True
            Me.btnViewOniTunes.Enabled = CBool(IIf(String.IsNullOrEmpty(item.ItemInfo.ItunesUrl), False, True))
        Else
            ' On this branch the iTunes button keeps whatever enabled state it already had.
            fileName = Path.GetFileName(item.ItemInfo.FilePath)
            Me.lblRequirements.Text = String.Format(Language.GetString("Du_shu_Python27_Tishi_4"), fileName)
            Me.btnCopy.Enabled = False
        End If
    End Sub

    Public Sub OnTaskDelete(ByVal item As MultiThreadDownloadItem)
        ' BeginInvoke queues the same call on the UI thread and returns at once, so the removal
        ' happens later.
        If dgvTask.InvokeRequired Then
            dgvTask.BeginInvoke(New TaskChangedHandler(AddressOf Me.OnTaskDelete), New Object() {item})
            Return
        End If

        Dim row As DataGridViewRow
        Dim rowItem As MultiThreadDownloadItem
        Try
            ' Only software items are matched, by Id; the loop exits after the first removal so it
            ' does not keep enumerating a collection it has changed. Any exception, for example
            ' from a row whose Tag is Nothing, ends the scan without effect.
            If item.ItemInfo.ResourceClass = ResourceClass.Software Then
                For Each row In dgvTask.Rows
                    rowItem = CType(row.Tag, MultiThreadDownloadItem)
                    If rowItem.ItemInfo.Id = item.ItemInfo.Id Then
                        dgvTask.Rows.Remove(row)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OnSoftwareDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If dgvTask.InvokeRequired Then
            dgvTask.BeginInvoke(New MultiThreadDownloadCompletedHandler(AddressOf Me.OnSoftwareDownloaded), New Object() {sender, e})
            Return
        End If

        Dim item As MultiThreadDownloadItem
        Try
            item = CType(sender, MultiThreadDownloadItem)
            If item.ItemInfo.ResourceClass = ResourceClass.Software Then
                ' A row is added only when the size is known and fully received: a ResourceSize of
                ' 5000 with a ReceiveSize of 5000 adds it, and a ResourceSize of 0 never does. The
                ' selection refresh below runs either way.
                If item.ItemInfo.ResourceSize > 0 AndAlso item.ItemInfo.ResourceSize <= item.ItemInfo.ReceiveSize Then
                    Me.AddTask(item, 0)
                End If
            End If
            Me.DagvTaskSelectionChanged()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the row count into the tree node's badge; an empty grid clears the badge instead of
    ''' showing 0.
    ''' </summary>
    Private Sub UpdateTaskCount()
        If dgvTask.Rows.Count > 0 Then
            _app.MainTreeView.Nodes("Software").ChildNodes("DuAppShouJiRuanJian").ChildNodes("DuShuFinished").NodeCountNumber = CStr(dgvTask.Rows.Count)
        Else
            _app.MainTreeView.Nodes("Software").ChildNodes("DuAppShouJiRuanJian").ChildNodes("DuShuFinished").NodeCountNumber = ""
        End If
    End Sub

    Private Sub OnMenuOpening(ByVal sender As Object, ByVal e As CancelEventArgs)
        If dgvTask.SelectedRows Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub CopyPathSelectNode(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As MultiThreadDownloadItem
        Dim row As DataGridViewRow
        Dim state As MultiThreadDownloadItemInfo
        Dim packageInfo As PackageInfo

        If dgvTask.SelectedRows Is Nothing Then
            Return
        End If
        If dgvTask.SelectedRows.Count = 0 Then
            Return
        End If
        ' The first selected row is used here, whereas the selection handler uses the last.
        row = dgvTask.SelectedRows(0)
        item = CType(row.Tag, MultiThreadDownloadItem)
        If item Is Nothing Then
            Return
        End If
        state = CType(item.ItemInfo, MultiThreadDownloadItemInfo)
        If state Is Nothing Then
            Return
        End If
        If Not File.Exists(state.FilePath) Then
            Dim fileName As String = Path.GetFileName(state.FilePath)
            MessageBox.Show(String.Format(Language.GetString("Du_shu_Python27_Tishi_4"), fileName), Language.GetString("Global_Tip"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        ' The package is parsed again so that the path copied comes from the package's FilePath
        ' rather than the stored item path.
        packageInfo = CType(Welmero.CoreFoundation.PackageInfo.Create(state.FilePath), PackageInfo)
        If packageInfo Is Nothing Then
            TipsForm.Instanse().ShowForm(String.Format(Language.GetString("Du_shu_Python27_Tishi_5"), state.Name))
            Return
        End If
        Try
            ' If setting the clipboard throws, the exception is swallowed and no tip is shown.
            Clipboard.SetText(packageInfo.FilePath)
            TipsForm.Instanse().ShowForm(String.Format(Language.GetString("Du_shu_Python27_Tishi_5"), state.Name))
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
