' Builds the rows of the video conversion task grid and sends finished MP4 output to the connected
' device. Rows come either from a file on disk (AddMediaTask through AddRowFromFile) or from a
' stored conversion record (AddRowFromInfo). Both paths skip any path already shown in the grid,
' using IsFileInList. Both also re-run themselves on the UI thread when called from another
' thread. AddMediaTask attaches a MediaMasterTask to its row's Tag and stores a waiting conversion
' record, and the add-to-device click later reads those Tags back.
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmVideoConvert
    Inherits quameVik.frmDeviceBase

    ''' <summary>
    ''' Created on the first AddMediaTask call and reused afterwards to create every task.
    ''' </summary>
    Private mMediaMaster As Welmero.CoreFoundation.MediaMaster
    ''' <summary>
    ''' Receives one conversion record for each row that AddMediaTask creates.
    ''' </summary>
    Private mMusicDB As Welmero.CoreFoundation.MusicDB

    ''' <summary>
    ''' Keeps the device library reachable after the click handler returns, so that the sync events
    ''' wired to it keep reporting.
    ''' </summary>
    Private mPod As SharePodLib.IPod


    ''' <summary>
    ''' Lays the buttons out left to right with 10-pixel gaps, so a wider Start pushes Stop and
    ''' Delete along. For example, if btnSelectVideo.Right is 200 and Start is 80 wide, Start sits
    ''' at x 210 and Stop at 300.
    ''' </summary>
    Private Sub frmVideoConvert_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.SizeChanged
        btnStart.Location = New Point(btnSelectVideo.Right + 10, btnStart.Top)
        btnStop.Location = New Point(btnStart.Right + 10, Me.btnStop.Top)
        btnDelete.Location = New Point(btnStop.Right + 10, btnDelete.Top)
    End Sub

    ''' <summary>
    ''' Collects the converted files of the selected rows and imports them into the device as video.
    ''' </summary>
    Private Sub btnAddToDevice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddToDevice.Click
        If mDevice Is Nothing Then
            Exit Sub
        End If

        Dim hasUnfinished As Boolean = False
        Dim OutputFiles As New List(Of String)
        ' Only selected rows whose Tag is a MediaMasterTask count, so rows restored by
        ' AddRowFromInfo (which set no Tag) are ignored.
        For Each dr As tbDataGridViewRow In dgvTask.SelectedRows
            If dr.Tag IsNot Nothing AndAlso TypeOf dr.Tag Is MediaMasterTask Then
                Dim progressCell As tbDataGridViewProgressCellEx = dr.Cells("colProgress")
                ' A single selected task below 100 percent stops the whole import, and no file is
                ' sent.
                If progressCell.tbProgressValue < 100 Then
                    hasUnfinished = True
                    Exit For
                End If
                Dim task As MediaMasterTask = dr.Tag
                ' The output is looked up in Mp4Folder by file name alone, whatever folder
                ' task.OutputFile names. Files that are not there are silently dropped.
                Dim OutputFile As String = Folder.Mp4Folder & Path.GetFileName(task.OutputFile)
                If File.Exists(OutputFile) Then
                    OutputFiles.Add(OutputFile)
                End If
            End If
        Next

        If hasUnfinished Then
            tbMessageBox.Show(Me, Language.GetString("VideoConvert.NotFinished"), Language.GetString("Common.Info"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' When nothing usable remains, the method returns before any button is disabled.
        If OutputFiles.Count <= 0 Then
            Exit Sub
        End If

        ' Nothing in this method turns these buttons back on.
        btnSelectVideo.Enabled = False
        btnDelete.Enabled = False
        btnAddToDevice.Enabled = False
        btnOpenLocal.Enabled = False
        lblMessage.Text = Language.GetString("VideoConvert.Importing")

        mPod = CType(mDevice.GetIPod(True), SharePodLib.IPod)
        ' Detaching before attaching keeps each handler wired once even when the same IPod object
        ' is returned on repeated clicks. Otherwise every sync event would fire the handlers once
        ' per click.
        RemoveHandler mPod.SyncBegin, AddressOf SyncBeginEventHandler
        RemoveHandler mPod.SyncEnd, AddressOf CompletedEventHandler
        RemoveHandler mPod.SyncProcess, AddressOf SyncProgressEventHandler
        AddHandler mPod.SyncBegin, AddressOf SyncBeginEventHandler
        AddHandler mPod.SyncEnd, AddressOf CompletedEventHandler
        AddHandler mPod.SyncProcess, AddressOf SyncProgressEventHandler
        mPod.AddMedia(OutputFiles.ToArray, MediaType.Video)
    End Sub

    ''' <summary>
    ''' Adds a grid row, a conversion task and a database record for one file. A missing file, or
    ''' one already in the grid (AddRowFromFile then returns Nothing), produces none of these.
    ''' </summary>
    Private Sub AddMediaTask(ByVal OutputFile As String)
        If Not File.Exists(OutputFile) Then
            Exit Sub
        End If

        If mMediaMaster Is Nothing Then
            mMediaMaster = Welmero.CoreFoundation.Factory.CreateMediaMaster
        End If

        Dim row As tbDataGridViewRow = AddRowFromFile(OutputFile)
        If row Is Nothing Then
            Exit Sub
        End If

        Dim task As MediaMasterTask = mMediaMaster.CreateTask(OutputFile, "Default")
        ' GetInfo fills task.Info, which the duration, title and record below all read.
        task.GetInfo()
        row.Cells("colDuration").Value = Utility.FormatDuration(CInt(task.Info.Duration))
        row.Tag = task
        pnlImportVideo.Visible = False
        pnlImportVideo.SendToBack()

        ' Stays empty when no device is connected, so the record is stored without a disk
        ' identifier.
        Dim DestinationDisk As String = ""
        If mDevice IsNot Nothing Then
            DestinationDisk = mDevice.Identifier
        End If

        Dim info As New FileInfo(task.OutputFile)
        Dim FileSize As Long = 0
        If info IsNot Nothing Then
            FileSize = info.Length
        End If

        Dim ConvertInfo As New MediaConvertInfo
        ConvertInfo.Name = task.Info.Title
        ConvertInfo.Duration = task.Info.Duration
        ConvertInfo.InputPath = task.InputFile
        ConvertInfo.OutputPath = task.OutputFile
        ConvertInfo.FileSize = FileSize
        ConvertInfo.Format = "mp4"
        ConvertInfo.Status = MediaConvertStatus.Waiting
        ' A blank title falls back to the input file's name, so an input of C:\v\clip.avi is
        ' stored as clip.
        If ConvertInfo.Name.Trim.Length <= 0 Then
            ConvertInfo.Name = Path.GetFileNameWithoutExtension(ConvertInfo.InputPath)
        End If
        mMusicDB.Insert_MediaConvert(DestinationDisk, ConvertInfo)

        ' Runs last so the row reflects the task once the task is attached and recorded.
        UpdateTaskRow(task, row)
    End Sub

    ''' <summary>
    ''' When called off the UI thread, invokes itself on the form's thread and returns that row.
    ''' Otherwise it appends a waiting row for an existing file that is not yet listed.
    ''' </summary>
    Private Function AddRowFromFile(ByVal filename As String) As tbDataGridViewRow
        Dim row As tbDataGridViewRow = Nothing
        If Me.InvokeRequired Then
            row = CType(Me.Invoke(New AddRowFromFileHandler(AddressOf AddRowFromFile), New Object() {filename}), tbDataGridViewRow)
        Else
            If Not File.Exists(filename) OrElse IsFileInList(filename) Then
                Return Nothing
            End If

            Dim DisplayName As String = Path.GetFileNameWithoutExtension(filename)
            Dim pi As New FileInfo(filename)
            Dim DurationText As String = ""
            Dim FileSize As String = ""
            If pi IsNot Nothing Then
                FileSize = Welmero.CoreFoundation.Utility.FormatFileSize(pi.Length)
            End If
            Dim FileExt As String = "mp4"
            Dim index As Integer = 0
            ' Eight values, one per grid column in order: a False check state, name, empty
            ' duration, size, format, 0, empty text and the full path.
            Dim ob(7) As Object
            ob(0) = False
            ob(1) = DisplayName
            ob(2) = DurationText
            ob(3) = FileSize
            ob(4) = FileExt
            ob(5) = 0
            ob(6) = ""
            ob(7) = filename

            ' The index equals the current row count, so the row always goes to the end. With
            ' three rows it is inserted at index 3, and an empty grid uses 0.
            If dgvTask.Rows.Count > 0 Then
                index = dgvTask.Rows.Count
            End If
            dgvTask.Rows.Insert(index, ob)
            row = dgvTask.Rows(index)

            If row IsNot Nothing Then
                ' The progress starts at 0, and the add-to-device click refuses the row until this
                ' reaches 100.
                Dim progressCell As tbDataGridViewProgressCellEx = row.Cells("colProgress")
                progressCell.tbPadding = New Padding(10, 0, 0, 0)
                progressCell.tbProgressStyle = ProgressStyle.DownloadProgress
                progressCell.tbProgressValue = 0
                progressCell.tbSpeed = Language.GetString("VideoConvert.Waiting")
                progressCell.tbText = ""

                Dim actionCell As tbDataGridViewProgressCellEx = row.Cells("colAction")
                actionCell.tbPadding = New Padding(10, 0, 0, 0)
                actionCell.tbProgressStyle = ProgressStyle.OneButton
                actionCell.tbShowButtonText = False
                actionCell.tbButtonSize = New Size(18, 18)
                actionCell.tbOneButtonIcon = My.Resources.dgv_4_delete
                ' The Tag marks this button cell as the row's delete action.
                actionCell.Tag = MediaConvertState.Delete
            End If

            ' Once any row exists, the import panel is hidden behind the grid.
            pnlImportVideo.Visible = False
            pnlImportVideo.SendToBack()
        End If
        Return row
    End Function

    ''' <summary>
    ''' Rebuilds a row from a stored conversion record, checking for duplicates by InputPath. The
    ''' returned row gets no Tag.
    ''' </summary>
    Private Function AddRowFromInfo(ByVal info As MediaConvertInfo) As tbDataGridViewRow
        Dim row As tbDataGridViewRow = Nothing
        If Me.InvokeRequired Then
            row = CType(Me.Invoke(New AddRowFromInfoHandler(AddressOf AddRowFromInfo), New Object() {info}), tbDataGridViewRow)
        Else
            If IsFileInList(info.InputPath) Then
                Return Nothing
            End If

            Dim index As Integer = 0
            Dim ob(7) As Object
            ob(0) = False
            ob(1) = info.Name
            ob(2) = Utility.FormatDuration(CInt(info.Duration))
            ob(3) = Welmero.CoreFoundation.Utility.FormatFileSize(info.FileSize)
            ob(4) = info.Format
            ob(5) = 0
            ob(6) = ""
            ob(7) = info.InputPath

            If dgvTask.Rows.Count > 0 Then
                index = dgvTask.Rows.Count
            End If
            dgvTask.Rows.Insert(index, ob)
            row = dgvTask.Rows(index)

            If row IsNot Nothing Then
                Dim progressCell As tbDataGridViewProgressCellEx = dgvTask.Rows(index).Cells("colProgress")
                progressCell.tbPadding = New Padding(10, 0, 0, 0)
                progressCell.tbProgressStyle = ProgressStyle.DownloadProgress
                progressCell.tbText = ""
                ' A record counts as done when its status says Completed or its output file
                ' already exists, even if the stored status is older.
                If info.Status = MediaConvertStatus.Completed OrElse File.Exists(info.OutputPath) Then
                    progressCell.tbProgressValue = 100
                    progressCell.tbSpeed = Language.GetString("VideoConvert.Completed")
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbText = Language.GetString("VideoConvert.Converted")
                Else
                    progressCell.tbProgressValue = 0
                    progressCell.tbSpeed = Language.GetString("VideoConvert.Waiting")
                    progressCell.tbProgressStyle = ProgressStyle.DownloadProgress
                    progressCell.tbText = ""
                End If

                Dim actionCell As tbDataGridViewProgressCellEx = row.Cells("colAction")
                actionCell.tbPadding = New Padding(10, 0, 0, 0)
                actionCell.tbProgressStyle = ProgressStyle.OneButton
                actionCell.tbShowButtonText = False
                actionCell.tbButtonSize = New Size(18, 18)
                actionCell.tbOneButtonIcon = My.Resources.dgv_4_delete
                actionCell.Tag = MediaConvertState.Delete
            End If

            pnlImportVideo.Visible = False
            pnlImportVideo.SendToBack()
        End If
        Return row
    End Function

    ''' <summary>
    ''' Scans every row and compares the path column with VB's late-bound equality, stopping at the
    ''' first match. It returns a boxed Boolean that callers use as a condition.
    ''' </summary>
    Private Function IsFileInList(ByVal filename As Object) As Object
        Dim result As Boolean = False
        For Each row As tbDataGridViewRow In dgvTask.Rows
            If row.Cells("colPath").Value = filename Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

End Class
End Namespace
