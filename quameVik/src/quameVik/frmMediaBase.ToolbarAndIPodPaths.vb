' Code for the media view's toolbar and menu actions. It exports the selected tracks to the PC,
' opens the music editor and sets menu states from the selected tree node. It also imports the
' files the device event hands over, and provides helpers for folder sizes and free file names.
' dtvDown reads Track objects from the grid rows' Tag, keeps those whose file exists on the device
' through the AFC handle, and passes them to DownLoadToPC. GetTotalBytes and PutFilesTotalBytes
' add up sizes on the device and on the PC, and RenameFile and GetIPodAvailableFilePath look for a
' name not yet taken.
Imports System.IO
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "变量"

#End Region

#Region "工具栏，菜单条事件"
    Private Sub dtvDown()
        ' With no selection, a message naming the selected node is shown and nothing is exported;
        ' for music or no type, the fixed string 100058 is used instead of the node text.
        If dgvDetail.SelectedRows.Count = 0 Then
            Dim mTemp As String = tvwDevice.SelectedNode.Text
            If mSelectMediaType = MediaType.None OrElse mSelectMediaType = MediaType.Music Then
                mTemp = Language.GetString("100058")
            End If
            ' IIf picks the owner window: the form itself when it has no parent, otherwise
            ' mApplication.
            tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), String.Format(Language.GetString("100414"), mTemp), Language.GetString("100428"), MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If

        ' The flag is cleared after the Try block, so it is reset even when an exception is
        ' swallowed by the empty Catch.
        mIsDownloading = True
        Try
            Dim mTrackNames As String = ""
            If dgvDetail.SelectedRows.Count = 1 Then
                Dim mTrack As Track = dgvDetail.SelectedRows.Item(0).Tag
                ' One selected row gives a suggested name of "[Artist] Title.ext" unless the
                ' artist is empty or equals string 100558; artist "A", title "B" and file
                ' ".../x.mp3" give "[A] B.mp3".
                If mTrack.Artist.Length > 0 AndAlso mTrack.Artist <> Language.GetString("100558") Then
                    mTrackNames = String.Format("[{0}] {1}{2}", mTrack.Artist, mTrack.Title, Path.GetExtension(mTrack.FilePath))
                Else
                    mTrackNames = String.Format("{0}{1}", mTrack.Title, Path.GetExtension(mTrack.FilePath))
                End If

            Else
                For Each mRow As DataGridViewRow In dgvDetail.SelectedRows
                    ' Several rows join each name cell and extension with "; ", and the loop stops
                    ' once the text passes 100 characters, which keeps the suggested name short.
                    mTrackNames &= mRow.Cells("colName").Value & Path.GetExtension(mRow.Tag.FilePath) & "; "
                    If mTrackNames.Length > 100 Then Exit For
                Next
                mTrackNames = Common.ReplaceWinIllegalName(mTrackNames.TrimEnd(";"c))

            End If
            Dim mSelector1 As New SaveFileDialog
            ' The characters * and ? are not allowed in Windows file names, so they become "-".
            mSelector1.FileName = mTrackNames.Replace("*", "-").Replace("?", "-")
            mSelector1.InitialDirectory = mLastSaveDirectory
            If mSelector1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim mCount As Integer = dgvDetail.SelectedRows.Count
                Dim mTempTracks As New List(Of Track)
                ' With several tracks, only the folder of the chosen path is used; a single track
                ' also stores the full chosen name in FilePathOnPC.
                Dim mDirName As String = Path.GetDirectoryName(mSelector1.FileName)
                If mCount > 1 Then
                    For Each mRow1 As DataGridViewRow In dgvDetail.SelectedRows
                        Dim mTrack As Track = mRow1.Tag
                        ' Tracks whose file is missing on the device are skipped silently, and if
                        ' none remain, DownLoadToPC is not called.
                        If mDevice.Exists(mIPod.MobileAfcHandle, mTrack.FilePath) Then
                            mTempTracks.Add(mTrack)
                        End If
                        ' DoEvents keeps the UI responsive while each row is checked against the
                        ' device.
                        Application.DoEvents()
                    Next
                ElseIf mCount > 0 Then
                    Dim mTrack As Track = dgvDetail.SelectedRows.Item(0).Tag
                    If mDevice.Exists(mIPod.MobileAfcHandle, mTrack.FilePath) Then
                        mTrack.FilePathOnPC = mSelector1.FileName
                        mTempTracks.Add(mTrack)
                    End If
                End If
                If mTempTracks.Count > 0 Then DownLoadToPC(mDirName, mTempTracks)
            End If

        Catch ex As Exception
        End Try
        mIsDownloading = False
    End Sub

    Private Sub msEdit()
        If dgvDetail.SelectedRows.Count > 0 Then
            If mSelectMediaType = MediaType.Music OrElse mSelectMediaType = MediaType.None Then
                ' The editor only opens for music or no media type.
                Dim mForm As New frmMusicEdit(mApplication, dgvDetail, mIPod)
                ' Both NextInfo and PrevInfo route to mForm_NextInfo, which refreshes the detail
                ' pane from the current selection.
                AddHandler mForm.NextInfo, AddressOf mForm_NextInfo
                AddHandler mForm.PrevInfo, AddressOf mForm_NextInfo
                RemoveHandler mForm.NextInfo, AddressOf mForm_PrevInfo
                RemoveHandler mForm.PrevInfo, AddressOf mForm_PrevInfo
                mForm.ShowDialog()
                ' After the modal editor closes, the detail pane is refreshed, and SelectDevice
                ' reloads the view when the editor reports NeedSync.
                If dgvDetail.SelectedRows.Count > 0 Then
                    OnRowClick(dgvDetail.SelectedRows.Item(0))
                End If
                If mForm.NeedSync Then
                    SelectDevice()
                End If
                mForm.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The index argument is ignored, and the refresh uses whichever row is selected at that
    ''' moment.
    ''' </summary>
    Private Sub mForm_NextInfo(ByVal ind As Integer)
        If dgvDetail.SelectedRows.Count > 0 Then
            Me.OnRowClick(dgvDetail.SelectedRows.Item(0))
        End If
    End Sub

    Private Sub mForm_PrevInfo(ByVal ind As Integer)
        If dgvDetail.SelectedRows.Count > 0 Then
            Me.OnRowClick(dgvDetail.SelectedRows.Item(0))
        End If
    End Sub

    Private Sub dtvChangeMenuStatus()
        Dim mStatus As Boolean
        ' Nodes whose name starts with "M" disable import, copy and add-to-playlist but enable
        ' remove; other nodes disable import, delete and add/edit only for the Application type.
        If tvwDevice.SelectedNode.Name.StartsWith("M") Then
            btnImport.Enabled = False
            btnCopy.Enabled = False
            tsmiAddToPlaylist.Enabled = False
            tsmiRemove.Enabled = True
        Else
            mStatus = Not (mSelectMediaType = MediaType.Application)
            btnImport.Enabled = mStatus
            btnDelete.Enabled = mStatus
            tsmiImport.Enabled = mStatus
            tsmAddedit.Enabled = mStatus
            tsmiAddToPlaylist.Enabled = True
            tsmiRemoveFromPlaylist.Enabled = False
        End If
    End Sub

#End Region

    Private Sub mDevice_IPodFunc(ByVal sender As Object, ByVal e As Welmero.Device.FuncMediaFilesEventArgs)
        Dim mType As MediaType
        ' Kinds other than song, video and ringtone leave the cast value -1 as the type.
        mType = CType(-1, MediaType)
        Select Case e.MediaKind
            Case Welmero.Device.MediaKind.song
                mType = MediaType.Music
            Case Welmero.Device.MediaKind.video
                mType = MediaType.Movie
            Case Welmero.Device.MediaKind.ringtone
                mType = MediaType.Ringtone
        End Select
        ' An empty file list sets Result to False and imports nothing.
        If e.Files.Count = 0 Then
            e.Result = False
            Return
        End If
        ' The files are imported under the tree node that is selected when the event fires.
        ImportFiless(e.Files.ToArray, Me.tvwDevice.SelectedNode, mType)
    End Sub

#Region "私有函数"
    ''' <summary>
    ''' Sums file sizes under a device folder recursively: directories recurse, and files add
    ''' st_size. Entries with no file info add nothing, and mCancel ends the walk early.
    ''' </summary>
    Private Function GetTotalBytes(ByVal srcFolder As String) As Long
        Dim TotalSize As Long = 0
        Dim mDir As Welmero.Device.iPhoneFileInfo
        Dim tempFolder() As String = mDevice.GetFiles(mIPod.MobileAfcHandle, srcFolder, True)
        For Each tempFolder1 As String In tempFolder
            If mCancel Then Exit For
            ' The trailing slash is trimmed, so "/a/" and "b" give "/a/b".
            Dim AfcFilePath As String = srcFolder.TrimEnd("/"c) & "/" & tempFolder1
            mDir = Nothing
            If mDevice.IsDirectory(mIPod.MobileAfcHandle, AfcFilePath, mDir) Then
                TotalSize += GetTotalBytes(AfcFilePath)
            ElseIf mDir IsNot Nothing Then
                TotalSize += mDir.st_size
            End If
        Next
        Return TotalSize
    End Function

    ''' <summary>
    ''' Returns the name unchanged if it is free, otherwise the first free "name(n).ext"; if
    ''' "C:\x\s.mp3" exists, it tries "C:\x\s(1).mp3", then "(2)", and so on.
    ''' </summary>
    Private Function RenameFile(ByVal fileName As String) As String
        Dim NewIndex As Integer = 0

        Dim mName As String = Path.GetFileNameWithoutExtension(fileName)
        Dim mExt As String = Path.GetExtension(fileName)
        Dim mDir As String = Path.GetDirectoryName(fileName)
        Dim mTemp As String = fileName

        Do While File.Exists(mTemp)
            NewIndex += 1
            mTemp = String.Format("{0}({1}){2}", mName, NewIndex, mExt)
            mTemp = Path.Combine(mDir, mTemp)
        Loop
        Return mTemp
    End Function

    Private Function MakeIPodPath(ByVal pcFilePath As String) As String
        ' Keeps only the folder and turns backslashes into slashes, so "\Music\F00\a.mp3" gives
        ' "/Music/F00".
        Return Path.GetDirectoryName(pcFilePath).Replace("\", "/")
    End Function

    Private Function GetIPodAvailableFilePath(ByVal pcFilePath As String) As String
        Dim mNewPcFileName As String
        Dim mNewIPodFilePath As String
        Dim mDirectory As String
        Dim mNum As Integer = 0
        Dim mOldFileName As String = Path.GetFileNameWithoutExtension(pcFilePath)
        Dim mOldExtension As String = Path.GetExtension(pcFilePath)

        mDirectory = MakeIPodPath(pcFilePath).TrimEnd("/"c)
        mNewIPodFilePath = pcFilePath
        ' The first check uses the given path unchanged; after that a bare number goes before the
        ' extension, so taken "a.mp3" becomes "a1.mp3", then "a2.mp3".
        Do While mDevice.Exists(mIPod.MobileAfcHandle, mNewIPodFilePath)
            mNum += 1
            mNewPcFileName = String.Format("{0}{1}{2}", mOldFileName, mNum, mOldExtension)
            mNewIPodFilePath = mDirectory & "/" & mNewPcFileName
        Loop

        Return mNewIPodFilePath
    End Function

    ''' <summary>
    ''' Local counterpart of GetTotalBytes: it sums the file lengths in the folder, then recurses
    ''' into subfolders, and does not check mCancel.
    ''' </summary>
    Private Function PutFilesTotalBytes(ByVal srcFolder As String) As Long
        Dim tempSize, TotalSize As Long
        For Each tempFolder1 As String In System.IO.Directory.GetFiles(srcFolder)
            Dim mInfo As FileInfo = New FileInfo(tempFolder1)
            TotalSize += mInfo.Length
        Next
        Application.DoEvents()
        For Each tempFolder1 As String In System.IO.Directory.GetDirectories(srcFolder)
            tempSize = PutFilesTotalBytes(tempFolder1)
            TotalSize += tempSize
        Next
        Return TotalSize
    End Function
#End Region

End Class
End Namespace
