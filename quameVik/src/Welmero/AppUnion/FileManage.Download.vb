' Copies files and folders from a connected phone into a PC folder, reporting progress and letting
' the user cancel or settle name clashes. DownLoadToPC first sizes the whole batch, recursing into
' folders through GetiPhoneFileSize, and then downloads each item through
' phoneDevice.DownFromPhone. That call's OnDataTransfer callback feeds a running byte count into
' HandleProgress. The fields operationCanceled, totalBytes and myTransferred are shared by the
' loop and the callbacks, so they are reset at the start of each batch. Failures go to
' ShowFilesFail, SetSearchFolder picks a view title, and OnFileDelete moves delete progress onto
' the UI thread.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Passed to the MessageForm constructor when the overwrite prompt is first created.
    ''' </summary>
    Private mainApp As IApplication

    Private phoneDevice As iPhoneDevice

    ''' <summary>
    ''' Created lazily on the first name clash and reused for later clashes and later batches.
    ''' </summary>
    Private fileExistsForm As MessageForm

    Private selectedNodeType As TreeNodeType

    ''' <summary>
    ''' Cleared at the start of every DownLoadToPC call, so it only describes the most recent batch.
    ''' </summary>
    Friend downloadedPcPaths As System.Collections.Generic.List(Of String)

    ''' <summary>
    ''' Set by a Cancel choice in the clash prompt and checked between items during sizing and
    ''' download. OnDataTransfer and OnFileDelete copy it into e.Cancel.
    ''' </summary>
    Private operationCanceled As Boolean
    ''' <summary>
    ''' Overwritten on every transfer callback, so it holds only the error reported by the latest
    ''' one.
    ''' </summary>
    Private lastTransferError As ErrorType
    Private isAppFileTransfer As Boolean

    ''' <summary>
    ''' Sum of the sizes found in the sizing pass; it is the denominator for all progress reports in
    ''' the batch.
    ''' </summary>
    Private totalBytes As Long

    ''' <summary>
    ''' Running count of bytes reported by OnDataTransfer across the whole batch.
    ''' </summary>
    Private myTransferred As Long
    Private folderTitle As String


    Private showsSearchResults As Boolean

    Private currentFileView As FileView

    ''' <summary>
    ''' strSaveAs forces one target name, and listFileText supplies per-item names matched by
    ''' position. When listFileText is given, it must hold at least one entry per phone path. At the
    ''' end that list is cleared, which also empties the caller's list.
    ''' </summary>
    Public Sub DownLoadToPC(ByVal strPCFolder As String, ByRef strFilesOnPhone As System.Collections.Generic.List(Of String), Optional ByVal strSaveAs As String = "", Optional ByVal blnShowInfo As Boolean = True, Optional ByVal blnShowErrorMsg As Boolean = True, Optional ByVal listFileText As System.Collections.Generic.List(Of String) = Nothing)
        EnabledControls(False)
        operationCanceled = False
        isAppFileTransfer = False
        totalBytes = 0
        myTransferred = 0
        downloadedPcPaths.Clear()
        ' Progress starts in the Prepair state with a zero total, because sizing has not yet run.
        HandleProgress("", 0, totalBytes, ProgressAction.Prepair)
        EnabledControls(False)

        Dim strFileOnPhone As String

        ' One AFC handle serves both the sizing pass and the transfers.
        Dim hAfc As IntPtr = GetCurrentAfcHandle()
        Dim filesFail As New System.Collections.Generic.List(Of String)

        For Each strFileOnPhone In strFilesOnPhone
            Dim intInfo As iPhoneFileInfo = Nothing

            ' IsDirectory also fills intInfo for plain files. Folders are sized by walking their
            ' contents instead.
            If phoneDevice.IsDirectory(hAfc, strFileOnPhone, intInfo) Then
                totalBytes += GetiPhoneFileSize(strFileOnPhone, hAfc)
            Else
                If intInfo IsNot Nothing Then
                    totalBytes += intInfo.st_size
                End If

                ' DoEvents keeps the form responsive during sizing and lets operationCanceled be set between
                ' items.
                System.Windows.Forms.Application.DoEvents()
            End If

            ' Cancelling during sizing jumps straight to Finish, so nothing is downloaded.
            If operationCanceled Then
                GoTo Finish
            End If
        Next

        Dim blnUnPrompt As Boolean = False
        Dim operate As FileOperate = FileOperate.None
        ' x indexes listFileText. It is incremented before the clash check, so a skipped item
        ' still consumes its name and later names stay aligned.
        Dim x As Integer = 0

        For Each strFileOnPhone In strFilesOnPhone
            Dim strFileName As String = ""

            ' Example: strSaveAs "report" with phone file "/DCIM/IMG_1.JPG" gives "report.JPG".
            ' strSaveAs "out/b.png" keeps only "b.png".
            If strSaveAs.Length > 0 Then
                If IO.Path.GetExtension(strSaveAs).Length = 0 Then
                    strFileName = IO.Path.GetFileName(strSaveAs) & IO.Path.GetExtension(strFileOnPhone)
                Else
                    strFileName = IO.Path.GetFileName(strSaveAs)
                End If
            Else
                If listFileText Is Nothing Then
                    strFileName = phoneDevice.GetFileName(strFileOnPhone)
                Else
                    Dim textFile As String = listFileText(x)

                    If IO.Path.GetExtension(textFile).Length = 0 Then
                        strFileName = textFile & IO.Path.GetExtension(strFileOnPhone)
                    Else
                        strFileName = textFile
                    End If
                End If
            End If

            x += 1
            ' Characters that Windows forbids in file names are replaced before the name is joined
            ' to the folder.
            Dim strFileOnPC As String = IO.Path.Combine(strPCFolder, Common.ReplaceWinIllegalName(strFileName))

            ' The clash prompt appears only for multi-item batches. A single item goes straight to
            ' DownFromPhone.
            If IO.File.Exists(strFileOnPC) AndAlso strFilesOnPhone.Count > 1 Then
                If fileExistsForm Is Nothing Then
                    fileExistsForm = New MessageForm(mainApp)
                End If

                ' Once the user ticks UnPrompt, the last chosen operate is applied silently to
                ' every later clash.
                If blnUnPrompt = False Then
                    fileExistsForm.Path = strFileOnPC
                    fileExistsForm.ShowDialog()

                    blnUnPrompt = fileExistsForm.UnPrompt
                    operate = fileExistsForm.Operate
                End If

                ' Cancel ends the batch, Skip moves to the next item, and CopyNew picks a fresh
                ' name. Any other choice downloads to the existing path.
                If operate = FileOperate.Cancel Then
                    operationCanceled = True
                    GoTo Finish
                ElseIf operate = FileOperate.Skip Then
                    Continue For
                ElseIf operate = FileOperate.CopyNew Then
                    strFileOnPC = GetNewFileName(strFileOnPC)
                End If
            End If

            ' Re-cleaned here because GetNewFileName may have produced a new path.
            strFileOnPC = Common.ReplaceWinIllegalPath(strFileOnPC)

            Dim textList As New System.Collections.Generic.List(Of String)

            ' Returned paths whose upper-cased name ends with the UpperPngExtension suffix are re-saved in
            ' place by iPhonePNG.ImageSaveAs.
            If phoneDevice.DownFromPhone(hAfc, strFileOnPhone, strFileOnPC, AddressOf OnDataTransfer, textList) Then
                For Each jpgFile As String In textList
                    If jpgFile.ToUpper.EndsWith(UpperPngExtension()) Then
                        iPhonePNG.ImageSaveAs(jpgFile, jpgFile)
                    End If
                Next

                textList.Clear()
                textList = Nothing
                ' downloadedPcPaths holds only the PC paths that succeeded, while failures keep the phone
                ' path.
                downloadedPcPaths.Add(strFileOnPC)
            Else
                filesFail.Add(strFileOnPhone)
            End If

            ' Catches a cancel raised through the callback while this item was transferring.
            If operationCanceled Then
                GoTo Finish
            End If
        Next

Finish:
        ' Completed is reported with the full total, so the progress display ends full even after
        ' a cancel or failure.
        HandleProgress("", totalBytes, totalBytes, ProgressAction.Completed)
        EnabledControls(True)

        If listFileText IsNot Nothing Then
            listFileText.Clear()
            listFileText = Nothing
        End If

        ' The success notice needs both no cancel and no failures. Failures are reported
        ' separately below.
        If blnShowInfo AndAlso operationCanceled = False AndAlso filesFail.Count = 0 Then
            MsgInfo(Language.GetString("File_InfoTransferComplete"))
        End If

        If filesFail.Count > 0 Then
            If blnShowErrorMsg AndAlso operationCanceled = False Then
                ShowFilesFail(Language.GetString("File_InfoCopyToPcFail") & Language.GetString("File_InfoIOAcessFail"), filesFail, "")
            End If
        End If

        EnabledControls(True)
    End Sub

    ''' <summary>
    ''' Recursively sums file sizes under a phone folder and stops early once operationCanceled is set.
    ''' </summary>
    Private Function GetiPhoneFileSize(ByVal strFolderOnPhone As String, ByVal hAfc As IntPtr) As Long
        ' Each recursion level starts its own total and adds it to the caller's total.
        Dim size As Long = 0

        For Each strFile As String In phoneDevice.GetFiles(strFolderOnPhone, True)
            If operationCanceled Then
                Exit For
            End If

            ' TrimEnd avoids a doubled slash: "/DCIM/" and "IMG_1.JPG" give "/DCIM/IMG_1.JPG".
            Dim strFileOnPhone As String = strFolderOnPhone.TrimEnd("/"c) & "/" & strFile
            Dim intInfo As iPhoneFileInfo = Nothing

            If phoneDevice.IsDirectory(hAfc, strFileOnPhone, intInfo) Then
                size += GetiPhoneFileSize(strFileOnPhone, hAfc)
            Else
                If intInfo IsNot Nothing Then
                    size += intInfo.st_size
                End If
            End If

            System.Windows.Forms.Application.DoEvents()
        Next

        Return size
    End Function

    ''' <summary>
    ''' Lists the failed items by file name only. fileText, if given, is appended after the list.
    ''' </summary>
    Private Sub ShowFilesFail(ByVal strInfo As String, ByRef fileList As System.Collections.Generic.List(Of String), Optional ByVal fileText As String = "")
        Dim strFileName As String = String.Empty
        Dim i As Integer = 0

        For Each strFileOnPhone As String In fileList
            i += 1
            strFileName &= vbNewLine & phoneDevice.GetFileName(strFileOnPhone)

            ' Truncation starts after the eleventh name, and only if more remain. With 15
            ' failures, 11 names are shown, then "..." and a line formatted with the total of 15.
            ' With exactly 11 failures, all are shown.
            If i > 10 AndAlso fileList.Count > i Then
                strFileName &= vbNewLine & "..."
                strFileName &= vbNewLine & String.Format(Language.GetString("File_InfoOtherFiles"), fileList.Count)
                Exit For
            End If
        Next

        If fileText.Length > 0 Then
            strFileName = strFileName & vbNewLine & fileText
        End If

        MessageBox.Show(strInfo & strFileName, Language.GetString("Operator_Failed"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Hides the search picture and label and resets folderTitle, then chooses a title by comparing
    ''' the path with the device's known folders. The checks are an ElseIf chain, so only the first
    ''' match applies.
    ''' </summary>
    Private Sub SetSearchFolder(ByVal strFolder As String)
        Dim label As String = Language.GetString("Operator_SearchResult")
        folderTitle = ""
        Welmero.CoreFoundation.Utility.SetVisable(picSearch, False)
        Me.lblSearch.Visible = False
        Dim strPath As String = strFolder

        If strPath = "" Then
            folderTitle = Language.GetString("") & phoneDevice.DeviceName
        ElseIf strPath = "" Then
            If showsSearchResults Then
                Me.SetTipVisible(True)
            Else
                folderTitle = Language.GetString("")
            End If
        ElseIf strPath = "" Then
            folderTitle = Language.GetString("")
        ElseIf strPath = "" Then
            folderTitle = "" & Me.CurrentAppName & ""
        ElseIf strPath = phoneDevice.iPath.PhotosFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.CameraFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.BooksFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.VoiceMemosFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.RecordingsFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.DownloadsFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.CydiaInstallFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.WallpaperFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.RingtonesFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.NotesFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.ApplicationsFolder Then
            folderTitle = Language.GetString("")
        ElseIf strPath = phoneDevice.iPath.MediaFolder Then
            folderTitle = Language.GetString("")
        End If

        ' The selected tree node type is checked after the path. For file-sharing nodes it
        ' replaces any title chosen from the path.
        If selectedNodeType = TreeNodeType.iTunesFileSharing Then
            folderTitle = Language.GetString("")
            pic_Review.Image = GetReviewImage()
        ElseIf selectedNodeType = TreeNodeType.DocumentFileSharing Then
            ' For document sharing, the title depends on the active file view. Book and Document
            ' views format in the total item count, and the other views use the selected count.
            Select Case currentFileView
                Case FileView.Other
                    GetSelectedCount()
                    folderTitle = Language.GetString("")

                Case FileView.Music
                    folderTitle = String.Format(Language.GetString(""), "", GetSelectedCount())

                Case FileView.Video
                    folderTitle = String.Format(Language.GetString(""), "", CStr(GetSelectedCount()))

                Case FileView.Photo
                    folderTitle = String.Format(Language.GetString(""), "", GetSelectedCount())

                Case FileView.Ringtone
                    folderTitle = String.Format(Language.GetString(""), "", GetSelectedCount())

                Case FileView.Book
                    folderTitle = String.Format(Language.GetString(""), "", GetItemCount())

                Case FileView.Document
                    folderTitle = String.Format(Language.GetString(""), Language.GetString(""), CStr(GetItemCount()))

                Case FileView.App
                    folderTitle = String.Format(Language.GetString(""), Language.GetString(""), GetSelectedCount())
            End Select
        Else
            ' Nodes other than the two file-sharing types only refresh the review image and keep
            ' the path-based title.
            pic_Review.Image = GetReviewImage()
        End If
    End Sub

    ''' <summary>
    ''' TransferredSize is added to the running total, so it is treated as bytes moved since the
    ''' previous callback.
    ''' </summary>
    Private Sub OnDataTransfer(ByVal e As DataTransferEventArgs)
        ' myTransferred accumulates across every file in the batch and is measured against totalBytes, not
        ' per file.
        myTransferred += e.TransferredSize
        ' Only the file name part of the PC path is shown with the batch-wide progress.
        HandleProgress(IO.Path.GetFileName(e.FileOnPC), myTransferred, totalBytes, ProgressAction.Transfer)
        ' Passing operationCanceled back lets a cancel stop the transfer that is running.
        e.Cancel = operationCanceled
        lastTransferError = e.ErrorType
        ' Lets the clash prompt, the cancel button and progress redraws run while the transfer
        ' holds the thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub OnFileDelete(ByVal e As FileDeleteEventArgs)
        ' Delete progress may arrive from another thread. Label updates must run on the form's
        ' thread, so the call is re-sent through Invoke.
        If Me.InvokeRequired Then
            Me.Invoke(New FileDeleteHandler(AddressOf OnFileDelete), e)
        Else
            Me.lblCurrentFile.Text = String.Format(Language.GetString("File_InfoDeleting"), phoneDevice.GetFileName(e.FilePath))
            e.Cancel = operationCanceled
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
End Class
End Namespace
