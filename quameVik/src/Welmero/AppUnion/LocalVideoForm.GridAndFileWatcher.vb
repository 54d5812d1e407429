' Fills a video grid from stored entries plus files in a folder, and shows a download panel when
' the grid is empty. It also deletes and opens selected rows, and keeps the grid in step with file
' system watcher events. Watcher handlers can run off the UI thread, so each helper that touches
' the grid first checks InvokeRequired and re-invokes itself on the UI thread through a matching
' delegate. ReloadGridView suspends layout, adds database entries and then folder files, and skips
' any path in mListForDownload. It then clears that list, updates the panel and resumes layout.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm
#Region "Variable"
    Private mIApp As IApplication
    Private mstrrecommandPath As String
    Private mtbDoctumentGridView As tbDataGridView
    Private mListForDownload As List(Of String)
#End Region
#Region "Events"

    ''' <summary>
    ''' Any exception jumps straight to the log call, so the later steps of that pass are skipped.
    ''' </summary>
    Private Sub ReloadGridView()
        Try
            ToggleGridView(True)
            Dim list As New List(Of MusicInfo)
            list = MusicDB.Instance().GetAll_VedioInfo()
            AddEntryData(list, dgvVideo)
            list.Clear()
            list = Nothing
            ' GetFiles without a search option lists only the top level of the folder.
            For Each filePath As String In IO.Directory.GetFiles(mVideoFolder)
                If Not CheckFilter(filePath) Then
                    Continue For
                End If
                If mListForDownload.Contains(filePath) Then
                    Continue For
                End If
                AddRowData(filePath, dgvVideo, True)
                ' DoEvents lets the form keep handling messages between rows during a long folder
                ' scan.
                System.Windows.Forms.Application.DoEvents()
            Next
            ' The list is cleared after the scan, so a path in it is skipped for only one reload.
            mListForDownload.Clear()
            LoadTempTable_Video()
            ToggleGridView(False)
        Catch ex As Exception
            Common.Log(StringProtection.StringTable.GetString(229696) & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' True suspends the grid's layout and false resumes it, so callers pair the two around bulk
    ''' row changes.
    ''' </summary>
    Private Sub ToggleGridView(ByVal isSuspend As Boolean)
        If InvokeRequired Then
            Invoke(New BoolDelegate(AddressOf ToggleGridView), isSuspend)
        Else
            If isSuspend Then
                dgvVideo.SuspendLayout()
            Else
                dgvVideo.ResumeLayout()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The panel is brought to the front only when the grid exists and has zero rows. Otherwise it
    ''' is hidden and sent behind.
    ''' </summary>
    Private Sub LoadTempTable_Video()
        If InvokeRequired Then
            Invoke(New EmptyDelegate(AddressOf LoadTempTable_Video))
        Else
            If dgvVideo IsNot Nothing AndAlso dgvVideo.Rows.Count = 0 Then
                pnlDownloadVideo.BringToFront()
                pnlDownloadVideo.Visible = True
            Else
                pnlDownloadVideo.Visible = False
                pnlDownloadVideo.SendToBack()
            End If
        End If
    End Sub

    Private Sub DeleteSelectedItems()
        If dgvVideo Is Nothing Then
            Exit Sub
        End If
        ' The default button is the second one (No), so only an explicit Yes proceeds. The message
        ' shows the number of selected rows.
        If dgvVideo.SelectedRows.Count <= 0 OrElse MessageBox.Show(String.Format(Language.GetString(StringProtection.StringTable.GetString(229732)), dgvVideo.SelectedRows.Count),
                                   Language.GetString(StringProtection.StringTable.GetString(229814)),
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If
        ' Selected rows are copied out first, so removing rows does not change the collection
        ' being enumerated.
        Dim seletedRowList = New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In dgvVideo.SelectedRows
            seletedRowList.Add(row)
        Next
        For Each row As DataGridViewRow In seletedRowList
            ' A failure on one row is swallowed, which leaves that row in the grid, and the loop
            ' moves on.
            Try
                File.Delete(CStr(row.Cells(StringProtection.StringTable.GetString(229840)).Value))
                dgvVideo.Rows.Remove(row)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Gathers every row whose cell value equals the given name, then deletes each file and removes
    ''' its row. Nothing happens unless at least one row is selected.
    ''' </summary>
    Private Sub DeleteItemByFileName(ByVal filename As String)
        If dgvVideo Is Nothing Then
            Exit Sub
        End If
        If dgvVideo.SelectedRows.Count <= 0 Then
            Exit Sub
        End If
        Dim seletedRowList = New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In dgvVideo.Rows
            If row.Cells(StringProtection.StringTable.GetString(229866)).Value = filename Then
                seletedRowList.Add(row)
            End If
        Next

        For Each row As DataGridViewRow In seletedRowList
            Try
                File.Delete(CStr(row.Cells(StringProtection.StringTable.GetString(229892)).Value))
                dgvVideo.Rows.Remove(row)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub OpenSelectedItems()
        If dgvVideo Is Nothing Then
            Exit Sub
        End If
        If dgvVideo.SelectedRows.Count <= 0 Then
            Exit Sub
        End If
        ' Each selected row is opened separately. An error shows a message naming that row's cell
        ' value, and the loop continues.
        For Each row As DataGridViewRow In dgvVideo.SelectedRows
            Try
                OpenItem(row.Cells(StringProtection.StringTable.GetString(229932)).Value)
            Catch ex As Exception
                MessageBox.Show(ex.Message & StringProtection.StringTable.GetString(229958) & row.Cells(StringProtection.StringTable.GetString(229966)).Value, Language.GetString(StringProtection.StringTable.GetString(229992)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Next
    End Sub

    Private Sub SelectVideoNode()
        Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(StringProtection.StringTable.GetString(230018))
        If node IsNot Nothing Then
            mApplication.MainTreeView.SelectedNode = node
        End If
    End Sub

    ''' <summary>
    ''' The point lies inside the cell: 7 px right of its left edge and two-thirds of its height
    ''' plus 2 down. For a row height of 24, the offset is y = 24*2/3+2 = 18. The grid's Location is
    ''' added before converting to screen coordinates.
    ''' </summary>
    Private Function GetCellScreenLocation(ByVal grid As tbDataGridView, ByVal rowIndex As Integer) As Point
        Dim gridLocation As Point = grid.Location
        Dim rect As Rectangle = grid.GetCellDisplayRectangle(grid.Columns(StringProtection.StringTable.GetString(230032)).Index, rowIndex, False)
        Dim offset As Point = rect.Location + CType(New Point(7, CInt(rect.Height * 2 / 3 + 2)), Size)
        Return grid.PointToScreen(gridLocation + CType(offset, Size))
    End Function

#End Region
#Region "FileSystemWatchers"

    Public Sub mfileWatcher_Renamed(ByVal sender As Object, ByVal e As RenamedEventArgs)
        If CheckFilter(e.FullPath) Then
            ' When the old path's extension equals this string, the rename counts as a new file
            ' and is inserted. Other renames update the existing row in place.
            If Path.GetExtension(e.OldFullPath) = StringProtection.StringTable.GetString(230066) Then
                InsertToGrid(e.FullPath)
            Else
                renamefileOnGridview(e.OldFullPath, e.FullPath)
            End If
        End If
    End Sub

    Private Sub renamefileOnGridview(ByVal oldname As String, ByVal newname As String)
        If InvokeRequired Then
            Invoke(New RenameGridViewItem(AddressOf renamefileOnGridview), oldname, newname)
            Exit Sub
        End If
        ' Every row holding the old path gets the new path in one cell and the new name without
        ' its extension in another.
        For Each row As DataGridViewRow In CType(dgvVideo, DataGridView).Rows
            If row.Cells(StringProtection.StringTable.GetString(230076)).Value = oldname Then
                row.Cells(StringProtection.StringTable.GetString(230102)).Value = newname
                row.Cells(StringProtection.StringTable.GetString(230128)).Value = Path.GetFileNameWithoutExtension(newname)
            End If
        Next
    End Sub

    Public Sub mfileWatcher_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        If CheckFilter(e.FullPath) Then
            InsertToGrid(e.FullPath)
        End If
    End Sub

    Private Sub InsertToGrid(ByVal filename As String)
        If InvokeRequired Then
            Invoke(New StringDelegate(AddressOf InsertToGrid), filename)
        Else
            Try
                ' Waits briefly before adding the row, then selects the video node in the main
                ' tree. Errors are swallowed.
                Utility.WaitSeconds(0.1)
                AddRowData(filename, dgvVideo, True)
                SelectVideoNode()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Only deletions of paths that pass CheckFilter are handed to DeleteItem.
    ''' </summary>
    Public Sub mfileWatcher_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        If CheckFilter(e.FullPath) Then
            DeleteItem(e.FullPath)
        End If
    End Sub
#End Region

End Class
End Namespace
