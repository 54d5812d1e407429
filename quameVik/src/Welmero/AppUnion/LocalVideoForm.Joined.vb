Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm

    ' Controls the page uses beside those of the designer.
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents lblVideoCount As System.Windows.Forms.Label
    Friend WithEvents tsmiPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssPlay As System.Windows.Forms.ToolStripSeparator

    Private mVideoUrl As String = ""

    Private Delegate Sub Add2DataGridViewDelegate(ByRef dataGridView As tbDataGridView, ByVal Apartment As Image, ByVal FormatFileNames As String, ByVal FormatFileSize As String, ByVal videoFormat As String, ByVal ModifyDate As String, ByVal filetype As String, ByVal FileFullPath As String, ByVal child As String)
    Private Delegate Sub BoolDelegate(ByVal value As Boolean)
    Private Delegate Sub EmptyDelegate()
    Private Delegate Sub StringDelegate(ByVal value As String)
    Private Delegate Sub RenameGridViewItem(ByVal oldName As String, ByVal newName As String)
    Private Delegate Sub ShowVideoUrlHandler(ByVal url As String)

    ''' <summary>
    ''' The page of the videos in the video folder: its node "VIDEO_DB" in the left tree.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey)
        MyBase.New()
        InitializeComponent()

        mApplication = application
        m_app = application
        mIApp = application
        Me.Language = application.Language
        Me.FunctionMappingKey = functionMappingKey
        Me.Name = "VIDEO_DB"
        Me.CanbeMove = False

        dgvVideo = New tbDataGridView()
        lstHavePath = New List(Of String)
        mListForDownload = New List(Of String)

        btnImport = New Welmero.Components.tbButton()
        btnImport.Size = New Size(80, 23)
        btnImport.Location = New Point(btnSyncToDevice.Right + 10, btnSyncToDevice.Top)
        Me.Controls.Add(btnImport)
        lblVideoCount = New System.Windows.Forms.Label()
        lblVideoCount.AutoSize = True
        lblVideoCount.Location = New Point(btnImport.Right + 10, btnImport.Top + 4)
        Me.Controls.Add(lblVideoCount)
        tsmiPlay = New System.Windows.Forms.ToolStripMenuItem()
        tssPlay = New System.Windows.Forms.ToolStripSeparator()

        Dim node As tbTreeNode = application.MainTreeView.Nodes(Consts.WELMERO_APP_UNION_KEY)
        If node Is Nothing Then
            node = application.MainTreeView.Nodes.Add(Consts.WELMERO_APP_UNION_KEY, Language.GetString(""), True)
        End If
        node.ChildNodes.Add(Me.Name, Language.GetString("Video"), My.Resources.TreeNode_vedio)
    End Sub

    ''' <summary>
    ''' Copies video files the user picks into the video folder; the folder's watcher lists them.
    ''' </summary>
    Private Sub GetLocalVideo()
        Using dlg As New OpenFileDialog()
            dlg.Multiselect = True
            dlg.Filter = "Video (*.mp4;*.m4v;*.mov;*.flv;*.mkv)|*.mp4;*.m4v;*.mov;*.flv;*.mkv"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            For Each file As String In dlg.FileNames
                Try
                    IO.File.Copy(file, Path.Combine(mVideoFolder, Path.GetFileName(file)), False)
                Catch ex As Exception
                    Common.LogException(ex.ToString())
                End Try
            Next
        End Using
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        GetLocalVideo()
    End Sub

    Private Sub tsmiPlay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiPlay.Click, tsmiLook.Click
        For Each row As DataGridViewRow In dgvVideo.SelectedRows
            OpenItem(CStr(row.Cells("path").Value))
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Plays a video with the system's player.
    ''' </summary>
    Private Sub OpenItem(ByVal file As String)
        If Not IO.File.Exists(file) Then Return
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start(New ProcessStartInfo("xdg-open", """" & file & """") With {.UseShellExecute = False})
        Else
            Process.Start(file)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected videos from the disk and the list (after asking).
    ''' </summary>
    Private Sub DeleteSelectedFiles()
        If dgvVideo.SelectedRows.Count = 0 Then Return
        If MessageBox.Show(Language.GetString("Delete"), Language.GetString("Tip"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Return
        End If
        Dim rows As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In dgvVideo.SelectedRows
            rows.Add(row)
        Next
        For Each row As DataGridViewRow In rows
            Dim file As String = CStr(row.Cells("path").Value)
            Try
                If IO.File.Exists(file) Then IO.File.Delete(file)
                MusicDB.Instance().Delete_MusicInfo(file)
                lstHavePath.Remove(file)
                dgvVideo.Rows.Remove(row)
            Catch ex As Exception
                Common.LogException(ex.ToString())
            End Try
        Next
        LoadTempTable_Video()
    End Sub

    ''' <summary>
    ''' A video file left the folder: its row goes.
    ''' </summary>
    Private Sub DeleteItem(ByVal file As String)
        If InvokeRequired Then
            Invoke(New StringDelegate(AddressOf DeleteItem), file)
            Return
        End If
        For i As Integer = dgvVideo.Rows.Count - 1 To 0 Step -1
            If String.Compare(CStr(dgvVideo.Rows(i).Cells("path").Value), file, True) = 0 Then
                dgvVideo.Rows.RemoveAt(i)
            End If
        Next
        MusicDB.Instance().Delete_MusicInfo(file)
        lstHavePath.Remove(file)
        LoadTempTable_Video()
    End Sub

    ''' <summary>
    ''' Lists the stored videos whose files are still there, then the other videos of the folder
    ''' (run on a worker thread by RefreshLocalVideo).
    ''' </summary>
    Private Sub AddFileInfoToDB()
        Try
            AddEntryData(MusicDB.Instance().GetAll_VedioInfo(), dgvVideo)
            For Each file As String In Directory.GetFiles(mVideoFolder)
                If CheckFilter(file) AndAlso Not lstHavePath.Contains(file) Then
                    AddRowData(file, dgvVideo, True)
                    lstHavePath.Add(file)
                End If
            Next
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
        LoadTempTable_Video()
    End Sub

    ''' <summary>
    ''' The screen point at the top right of a row's send button (where its menu opens).
    ''' </summary>
    Private Function GetGridMenuButtonTopRight(ByVal form As Control, ByVal grid As tbDataGridView, ByVal rowIndex As Integer) As Point
        Dim rect As Rectangle = grid.GetCellDisplayRectangle(grid.Columns("selected").Index, rowIndex, False)
        Return grid.PointToScreen(New Point(rect.Right, rect.Bottom))
    End Function

    ''' <summary>
    ''' Files dropped on the page are copied into the video folder.
    ''' </summary>
    Private Sub Video_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim files As String() = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If files Is Nothing Then Return
        For Each file As String In files
            If CheckFilter(file) Then
                Try
                    IO.File.Copy(file, Path.Combine(mVideoFolder, Path.GetFileName(file)), False)
                Catch ex As Exception
                    Common.LogException(ex.ToString())
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dragging selected rows out of the grid hands on their files.
    ''' </summary>
    Private Sub dgvVideo_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs)
        Dim files As New Specialized.StringCollection()
        For Each row As DataGridViewRow In dgvVideo.SelectedRows
            files.Add(CStr(row.Cells("path").Value))
        Next
        If files.Count > 0 Then
            Dim data As New DataObject()
            data.SetFileDropList(files)
            dgvVideo.DoDragDrop(data, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub SetVideoUrl(ByVal url As String)
        mVideoUrl = If(url, "")
    End Sub

    ''' <summary>
    ''' With a web address for videos, the "get videos" link of the empty page leads there.
    ''' </summary>
    Private Sub UpdateVideoView()
        lblGetVideo.Tag = mVideoUrl
        LoadTempTable_Video()
    End Sub

End Class
End Namespace
