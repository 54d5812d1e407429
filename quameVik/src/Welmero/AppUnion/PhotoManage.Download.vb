' Copies files and folders chosen on a connected device to a PC folder while a progress panel is
' shown. DownLoadToPC first sums the sizes of all items into ProgressSize. It then downloads each
' item, with FileDown as the per-chunk callback that adds to DownloadedSize and hands IsStop back
' as a cancel flag. Items that still fail after a retry are sorted into two lists, which
' CheckPhotoSize reports in one message. SetProgress is called from both export and upload paths
' and picks its label text from IsUploading and the action passed in.
Imports System.IO
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports SharePodLib

Namespace Welmero.AppUnion
Partial Public Class PhotoManage : Inherits Welmero.Components.tbBaseGuiForm

    Private _Application As Welmero.Components.IApplication
    Private _Device As Welmero.Device.iPhoneDevice
    Private msgAsk As MessageForm
    Private CurrentPath As String
    ''' <summary>
    ''' PC paths of the files downloaded successfully in the current export; it is cleared at the
    ''' start of each DownLoadToPC.
    ''' </summary>
    Friend DownloadFiles As List(Of String)
    ''' <summary>
    ''' Checked between items and returned as Cancel from FileDown; it is also set when the user
    ''' picks Cancel in the overwrite prompt.
    ''' </summary>
    Private IsStop As Boolean
    ''' <summary>
    ''' Chooses the upload wording in SetProgress; an export sets it to False so the export labels
    ''' are used.
    ''' </summary>
    Private IsUploading As Boolean

    ''' <summary>
    ''' 要下载的文件大小
    ''' </summary>
    Private ProgressSize As Int64
    ''' <summary>
    ''' 当前已下载的文件大小
    ''' </summary>
    Private DownloadedSize As Int64

    ''' <summary>
    ''' The list of device paths is only read here; folders count toward the progress total and are
    ''' downloaded like files.
    ''' </summary>
    Public Sub DownLoadToPC(ByVal strPCFolder As String, ByRef strFilesOnPhone As List(Of String))


        Dim afc As IntPtr

        '新添：下载前先获取文件个数
        Dim fileL As List(Of String) = New List(Of String)  '存放存在的文件
        Dim fileLerr As List(Of String) = New List(Of String) '存放不存在的文件

        ' Locks the tree, top panel and transfer buttons for the whole export; they are unlocked
        ' near the end whether or not the export was stopped.
        SetStopEnable(False)
        Me.IsStop = False
        Me.IsUploading = False
        Me.ProgressSize = 0
        Me.DownloadedSize = 0

        Dim targetFilePath As String

        Me.DownloadFiles.Clear()

        SetProgress(String.Empty, 0, ProgressSize, ProgressAction.Prepair)
        UpdateControlEnableState(False)
        ShowProgressForm(True)

        ' The photo library always uses the mobile handle, and on VersionNumber 500 or higher
        ' every section except wallpaper does too. For example, wallpaper on 500 uses the default
        ' handle, and any non-library section on 430 does as well.
        If mCurrentSelect = ButtonSelect.PhotoLib Or (_Device.VersionNumber >= 500 And mCurrentSelect <> ButtonSelect.Wallpaper) Then
            afc = _Device.MobileAfcHandle
        Else
            afc = _Device.DefaultAfcHandle
        End If

        ' Sizing pass: folders add FindDirectorySize, files add st_size from the info filled in by
        ' IsDirectory, and missing paths add nothing, so the sum is the denominator of the
        ' progress bar.
        For Each strFileOnPhone In strFilesOnPhone
            Dim fileinfo As iPhoneFileInfo = Nothing
            If _Device.Exists(afc, strFileOnPhone) Then
                '判断是否是文件夹
                If _Device.IsDirectory(afc, strFileOnPhone, fileinfo) Then
                    ProgressSize += FindDirectorySize(afc, strFileOnPhone)
                Else
                    ProgressSize += fileinfo.st_size
                End If
            End If

            If Me.IsStop Then Exit For
        Next

        If Not Me.IsStop Then
            Dim UnPrompt As Boolean = False
            Dim SelectAll As FileOperate = FileOperate.None

            '导出文件依次下载
            For Each strFileOnPhone In strFilesOnPhone
                ' The default target is the PC folder joined with the item's own file name.
                targetFilePath = System.IO.Path.Combine(strPCFolder, System.IO.Path.GetFileName(strFileOnPhone))
                ' A single item with a non-empty CurrentPath is written to CurrentPath instead of
                ' the folder.
                If strFilesOnPhone.Count = 1 AndAlso CurrentPath.Length > 0 Then
                    targetFilePath = CurrentPath
                End If
                '判断目标文件夹是否存在
                If IO.Directory.Exists(targetFilePath) AndAlso strFilesOnPhone.Count > 1 Then
                    ' The dialog is created once and kept in the field for reuse.
                    If msgAsk Is Nothing Then msgAsk = New MessageForm(_Application)
                    If Not UnPrompt Then
                        msgAsk.Path = targetFilePath
                        msgAsk.ShowDialog()
                        UnPrompt = msgAsk.UnPrompt
                        SelectAll = msgAsk.Operate
                    End If
                    If SelectAll = FileOperate.Cancel Then
                        IsStop = True
                        Exit For
                    ElseIf SelectAll = FileOperate.Skip Then
                        Continue For
                    ElseIf SelectAll = FileOperate.CopyNew Then
                        ' Any other choice keeps the existing path and downloads into it.
                        targetFilePath = OptimizeArtworkExtension(targetFilePath)
                    End If
                End If

                '下载文件
                If _Device.DownFromPhone(afc, strFileOnPhone, targetFilePath, AddressOf FileDown) Then

                    ' Case-insensitive test; PNG files are re-saved in place through iPhonePNG
                    ' after the download.
                    If strFileOnPhone.ToUpper.EndsWith(".PNG") Then
                        iPhonePNG.ImageSaveAs(targetFilePath, targetFilePath)
                    End If

                    '设置建立文件时间
                    If mCurrentSelect <> ButtonSelect.Wallpaper Then
                        Dim fileinfo As iPhoneFileInfo = Nothing


                        ' Timestamps are copied only for files outside the wallpaper section, and
                        ' a failure is swallowed, so the file still counts as downloaded.
                        If Not _Device.IsDirectory(afc, strFileOnPhone, fileinfo) Then
                            Try
                                Dim filePC As FileInfo = New FileInfo(targetFilePath)
                                filePC.CreationTime = fileinfo.st_birthtime
                                filePC.LastWriteTime = fileinfo.st_mtime
                                filePC = Nothing
                            Catch ex As Exception
                            End Try
                        End If

                    End If

                    '反射文件日期2013-8-12
                    Me.DownloadFiles.Add(targetFilePath)
                Else
                    ' When the first attempt fails and the user has not stopped, the download is
                    ' retried once through the handle-less overloads with a "/" prefix.
                    If Not Me.IsStop Then
                        If _Device.DownFromPhone("/" & strFileOnPhone, targetFilePath, AddressOf FileDown) Then
                            If strFileOnPhone.ToUpper.EndsWith(".PNG") Then
                                iPhonePNG.ImageSaveAs(targetFilePath, targetFilePath)
                            End If

                            '设置建立文件时间
                            If mCurrentSelect <> ButtonSelect.Wallpaper Then
                                Dim fileinfo As iPhoneFileInfo = Nothing

                                If Not _Device.IsDirectory("/" & strFileOnPhone, fileinfo) Then
                                    Try
                                        Dim filePC As FileInfo = New FileInfo(targetFilePath)

                                        filePC.CreationTime = fileinfo.st_birthtime
                                        filePC.LastWriteTime = fileinfo.st_mtime

                                        filePC = Nothing
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If

                            '反射文件日期2013-8-12
                            Me.DownloadFiles.Add(targetFilePath)
                        Else
                            ' Both attempts failed: a path the device says does not exist goes to
                            ' fileLerr, and one that exists but did not transfer goes to fileL.
                            If Not _Device.Exists(strFileOnPhone) Then
                                fileLerr.Add(strFileOnPhone)
                            Else
                                fileL.Add(strFileOnPhone)
                            End If

                        End If
                    End If
                End If

                If Me.IsStop Then Exit For
            Next strFileOnPhone
        End If

        ' The bar is forced to full with Completed even after a stop or failures.
        SetProgress(String.Empty, ProgressSize, ProgressSize, ProgressAction.Completed)

        UpdateControlEnableState(True)

        SetStopEnable(True)

        ' The success tip appears only when nothing was stopped and both failure lists are empty.
        If Not (Me.IsStop OrElse fileL.Count <> 0 OrElse fileLerr.Count <> 0) Then
            ShowTip(Language.GetString("PhotoManage_ExportSucceed"))
        End If

        '在窗口上输出文件不存在
        CheckPhotoSize(fileL, fileLerr)
        ' The view is refreshed after every export, including stopped ones.
        UpdateView(True)

    End Sub

    ''' <summary>
    ''' 提示未能传输的文件和不存在的文件
    ''' </summary>
    Private Sub CheckPhotoSize(ByRef fileL As List(Of String), ByRef fileLerr As List(Of String))

        Dim filenum As Int32 = 0

        Dim msg As String = Nothing
        Dim sTotalPhotoSize As String = Nothing

        ' Returns without a message when there is nothing to report in either list.
        If fileL Is Nothing OrElse fileL.Count <= 0 Then
            If fileLerr Is Nothing Then Return
            If fileLerr.Count <= 0 Then Return
        End If

        sTotalPhotoSize = String.Empty
        If fileL.Count > 0 Then
            sTotalPhotoSize = Language.GetString("btn_file_export_log_title") & Language.GetString("btn_file_export_log")

            For Each strFile As String In fileL
                filenum += 1

                sTotalPhotoSize &= System.Environment.NewLine & System.IO.Path.GetFileName(strFile)

                ' After more than ten names, if more remain, a line with the total count is added
                ' and listing stops. For example, 15 failures list 11 names and then the count 15,
                ' while exactly 11 list all 11 with no count line.
                If filenum > 10 AndAlso fileL.Count > filenum Then
                    sTotalPhotoSize &= System.Environment.NewLine
                    sTotalPhotoSize &= System.Environment.NewLine & String.Format(Language.GetString("PhotoManage_1"), fileL.Count)
                    Exit For
                End If
            Next
        End If

        msg = String.Empty

        '获取不存在文件列表
        If fileLerr.Count > 0 Then
            '计数器
            filenum = 0

            ' Adds a blank line between the not-transferred section and the missing-file section.
            If sTotalPhotoSize.Length > 0 Then
                sTotalPhotoSize &= System.Environment.NewLine
            End If

            msg = Language.GetString("btn_file_export_error_title") & Language.GetString("btn_file_export_error")

            For Each err As String In fileLerr
                filenum += 1

                msg &= System.Environment.NewLine & System.IO.Path.GetFileName(err)

                If filenum > 10 AndAlso fileLerr.Count > filenum Then
                    msg &= System.Environment.NewLine
                    msg &= System.Environment.NewLine & String.Format(Language.GetString("PhotoManage_1"), fileLerr.Count)
                    Exit For
                End If
            Next

        End If

        ' Both sections go into one error box; either part may be empty.
        MessageForm.OK(sTotalPhotoSize & msg, Language.GetString("message_2"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Enables or disables the tree, top panel and both transfer buttons together.
    ''' </summary>
    Private Sub SetStopEnable(ByVal bEnable As Boolean)

        Me.tvwDevice.Enabled = bEnable
        Me.pnlTop.Enabled = bEnable
        Me.btnDownload.Enabled = bEnable
        Me.btnUpload.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' Adds args.BytesCopied to the running total, which is measured against the ProgressSize
    ''' computed in the sizing pass.
    ''' </summary>
    Private Sub FileDown(ByVal args As Welmero.Device.DataTransferEventArgs)
        Me.DownloadedSize += args.BytesCopied
        SetProgress(IO.Path.GetFileName(args.FileOnPC), Me.DownloadedSize, Me.ProgressSize, ProgressAction.Transfer)
        ' Passing IsStop back as Cancel lets the device layer abort the file in progress.
        args.Cancel = Me.IsStop
        ' Pumps messages so a stop click can be handled while the download runs on this thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Resets the bar and shows the preparing text.
    ''' </summary>
    Private Sub showLabel(ByVal sender As Object, ByVal e As System.EventArgs)

        SetProgress(Language.GetString("PhotoManage_32"), 0, 0, ProgressAction.Prepair)
    End Sub

    ''' <summary>
    ''' Forwards the artwork parser's sync progress, which carries its own totals, to the same
    ''' display.
    ''' </summary>
    Private Sub UpdateNotify(ByVal sender As Object, ByVal e As SharePodLib.Parsers.Artwork.SyncPhotoEventArgs)
        SetProgress(IO.Path.GetFileName(e.FileName), e.TransferredSize, e.TotalSize, ProgressAction.Transfer)
    End Sub

    Private Sub SetProgress(ByVal strFilename As String, ByVal iCurrent As Int64, ByVal iSize As Int64, ByVal eAction As ProgressAction)
        ' Calls from other threads are marshalled to the UI thread with a synchronous Invoke.
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateSetProgress(AddressOf SetProgress), strFilename, iCurrent, iSize, eAction)
        Else
            Const barValueMultiple As Integer = 100

            ' A zero or negative total shows an empty bar instead of dividing by zero. Otherwise
            ' the value is current × 100 / total, so 3 MB of 12 MB gives 25.
            If iSize <= 0 Then
                Me.pbarShowProgress.Value = 0
            Else
                Me.pbarShowProgress.Value = CLng(iCurrent * barValueMultiple / iSize)
            End If

            ' This flag is never cleared here, so the size label is always filled.
            Dim bCalcProgress As Boolean = True

            If Me.IsUploading Then
                If eAction = ProgressAction.Prepair Then
                    Me.lblCurrentFile.Text = Language.GetString("PhotoManage_20")
                ElseIf eAction = ProgressAction.CreateThumbnail Then
                    Me.lblCurrentFile.Text = Language.GetString("album_take") & strFilename
                Else
                    ' With no file name, only the sync title text is shown.
                    If String.IsNullOrEmpty(strFilename) Then
                        Me.lblCurrentFile.Text = Language.GetString("PhotoManage_SyncTitle") & Language.GetString("PhotoManage_3") & strFilename
                    Else
                        ' Only these fixed file names, compared without extension and case, get
                        ' the per-file sync label; all other names get the generic one.
                        Select Case IO.Path.GetFileNameWithoutExtension(strFilename).ToLower
                            Case "current", _
                            "importtng", _
                            "horizontal", _
                            "halfcircle", _
                            "circle", _
                            "progress1", _
                            "progress2"

                                Me.lblCurrentFile.Text = Language.GetString("PhotoManage_SyncFile") & Language.GetString("PhotoManage_17") & strFilename
                            Case Else
                                Me.lblCurrentFile.Text = Language.GetString("PhotoManage_SyncOther")
                        End Select
                    End If

                End If
            Else
                If eAction = ProgressAction.Prepair Then
                    Me.lblCurrentFile.Text = Language.GetString("PhotoManage_20")
                Else
                    Me.lblCurrentFile.Text = Language.GetString("PhotoManage_ExportTitle") & Language.GetString("message_3") & strFilename
                End If
            End If


            If bCalcProgress Then
                Me.lblTransSize.Text = String.Format(Language.GetString("PhotoManage_2"), Utility.FormatFileSize(iCurrent), Utility.FormatFileSize(iSize))
            Else
                Me.lblTransSize.Text = String.Empty
            End If

            ' Pumps messages so the label and bar repaint during long transfers.
            Application.DoEvents()
        End If
    End Sub
End Class
End Namespace
