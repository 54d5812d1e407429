' Repairs a connected device's file system from the desktop by finding device files whose
' referenced paths or listed entries no longer exist there, and removing them. Each private helper
' downloads one device file to a GUID-named temp file, pulls a value out of its XML text with
' Utility.SearchXmlByKey, checks paths against the device and deletes the temp copy.
' RepairWhiteAppleStartup chains these helpers: it scans, reports each step through the
' RepairingWhiteApple event, asks for confirmation with message boxes, then deletes flagged files
' and rewrites two list files. RepairDisktopIconStartup separately empties one fixed device folder
' and reports through RepairingDownloaded.
Option Strict On
Imports System.IO
Imports System.Text
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
    Public Class RepairClass
        Private _application As IApplication

        ''' <summary>
        ''' Every download, existence check, copy and delete goes through this device. Only
        ''' SearchReplaceFile and the third-party stage check that it is set and connected, so the
        ''' other paths require that before they are called.
        ''' </summary>
        Private _iphoneDevice As iPhoneDevice
        ''' <summary>
        ''' Supplies each user-visible message and dialog text through GetString. Format strings
        ''' from it receive a file name as argument 0 and, in the scan phase, a status word as
        ''' argument 1.
        ''' </summary>
        Private _languageInt As LanguageInterface
        ''' <summary>
        ''' One args object is mutated and re-raised for every RepairingWhiteApple notification, so
        ''' a handler must copy Message when the event is raised rather than keep the object. Status
        ''' is assigned only for the final Error or Completed event.
        ''' </summary>
        Private _repairWhiteAppleStartupEvent As RepairEventArgs
        ''' <summary>
        ''' Reused the same way for every RepairingDownloaded notification raised by
        ''' RepairDisktopIconStartup.
        ''' </summary>
        Private _repairDisktopIconStartupEvent As RepairEventArgs
        '添加几个Public事件
        Public Event RepairingWhiteApple As EventHandler(Of RepairEventArgs)
        Public Event RepairingDownloaded As EventHandler(Of RepairEventArgs)

        ''' <summary>
        ''' Returns the path named inside a device file only when that path is missing on the
        ''' device, and an empty string otherwise. The name must end with a fixed suffix, compared
        ''' in lower case, and a second XML key is tried when the first yields nothing. Example: a
        ''' stored value /x/y that the device lacks is returned as /x/y; if /x/y exists, or no value
        ''' is found, the result is empty.
        ''' </summary>
        Private Function FileReadAllText(ByVal FileName As String) As String
            Dim DeleteFlag As Boolean
            Dim FilePathOnPc, Total, AA As String
            ' Starts true so any early exit (wrong suffix, failed download, empty value) yields an
            ' empty result.
            DeleteFlag = True
            AA = ""
            FilePathOnPc = Folder.TempFolder & Guid.NewGuid.ToString("D")
            Total = ""
            If FileName.ToLower().EndsWith("<unreadable>") Then
                If _iphoneDevice.DownFromPhone(FileName, FilePathOnPc) Then
                    Dim strContent As String = ""
                    Using SR As New StreamReader(FilePathOnPc)
                        strContent = SR.ReadToEnd()
                    End Using
                    Total = Utility.SearchXmlByKey(strContent, "<unreadable>")
                    If Total.Length = 0 Then
                        Total = Utility.SearchXmlByKey(strContent, "<unreadable>")
                    End If
                    If Total.Length = 0 Then
                        DeleteFlag = True
                    Else
                        ' DeleteFlag ends up true when the referenced path exists, so only a
                        ' dangling reference gets returned.
                        DeleteFlag = _iphoneDevice.Exists(Total)
                    End If
                End If
            End If
            ' Runs on every path, so the temp copy is removed whether or not the download
            ' happened.
            If File.Exists(FilePathOnPc) Then
                File.Delete(FilePathOnPc)
            End If
            If Not DeleteFlag Then
                AA = Total
            End If
            Return AA
        End Function

        ''' <summary>
        ''' Lists entries from the &lt;BACKUPS&gt; value of a device file that the device reports as
        ''' missing. The value is split on colons and each piece is checked with Exists, so for
        ''' a:b:c with only b absent the result is {b}. A wrong suffix, failed download or empty
        ''' value gives an empty array, never Nothing.
        ''' </summary>
        Private Function GetFilesByTxt(ByVal FileName As String) As String()
            Dim missingFiles As New List(Of String)
            Dim tempPath As String = Folder.TempFolder & Guid.NewGuid.ToString("D")
            Dim strBackupList As String = ""
            If FileName.ToLower().EndsWith("<unreadable>") Then
                If _iphoneDevice.DownFromPhone(FileName, tempPath) Then
                    Dim Total As String = ""
                    Using SR As New StreamReader(tempPath)
                        Total = SR.ReadToEnd()
                    End Using
                    strBackupList = Utility.SearchXmlByKey(Total, "<BACKUPS>")
                    If strBackupList.Length > 0 Then
                        Dim arrFiles As String() = strBackupList.Split(New Char() {":"c})
                        For I As Integer = 0 To arrFiles.Length - 1
                            Dim strBackupFile As String = arrFiles(I)
                            If Not _iphoneDevice.Exists(strBackupFile) Then
                                missingFiles.Add(strBackupFile)
                            End If
                        Next
                    End If
                    ' Failures deleting the temp file are swallowed so cleanup cannot discard the
                    ' list already built; the check below tries again if the file is still there.
                    Try
                        File.Delete(tempPath)
                    Catch ex As Exception
                    End Try
                End If
            End If
            If File.Exists(tempPath) Then
                Try
                    File.Delete(tempPath)
                Catch ex As Exception
                End Try
            End If
            Return missingFiles.ToArray()
        End Function

        ''' <summary>
        ''' Rewrites a device file so the colon-separated list under one XML key keeps only entries
        ''' that still exist on the device, then copies it back over the original. Returns the
        ''' CopyToPhone result, or False when the device is absent or disconnected, the download
        ''' fails or the key is empty. Which entries are kept comes from a fresh Exists check on
        ''' each one, not from the collection argument.
        ''' </summary>
        Private Function SearchReplaceFile(ByVal FileName As String, ByVal MY_DICTIONARY As Collection) As Boolean
            Dim iFlag As Boolean = False
            Dim FilePathOnPc As String = Folder.TempFolder & Guid.NewGuid().ToString("D")
            Dim tempString As String = ""
            Dim strContent As String = ""
            If _iphoneDevice IsNot Nothing AndAlso _iphoneDevice.IsConnected Then
                If _iphoneDevice.DownFromPhone(FileName, FilePathOnPc) Then
                    strContent = ""
                    Using FileReader As New StreamReader(FilePathOnPc)
                        strContent = FileReader.ReadToEnd()
                    End Using
                    tempString = Utility.SearchXmlByKey(strContent, "<unreadable>")
                    If tempString.Length > 0 Then
                        Dim strNewValue As String = ""
                        Dim arrFiles As String() = tempString.Split(New Char() {":"c})
                        For I As Integer = 0 To arrFiles.Length - 1
                            Dim strFile As String = arrFiles(I)
                            ' Each kept entry is followed by a fixed separator; the TrimEnd below
                            ' strips only colon characters from the end of the rebuilt list.
                            If _iphoneDevice.Exists(strFile) Then
                                strNewValue = strNewValue & strFile & "<unreadable>"
                            End If
                        Next
                        '现在执行替换的操作
                        strNewValue = strNewValue.TrimEnd(New Char() {":"c})
                        ' String.Replace substitutes every occurrence of the old list text
                        ' anywhere in the document, not only the one under the key.
                        strContent = strContent.Replace(tempString, strNewValue)
                        ' Encoding.UTF8 makes StreamWriter write a byte order mark before the
                        ' text.
                        Using FileWriter As New StreamWriter(FilePathOnPc, False, Encoding.UTF8)
                            FileWriter.Write(strContent)
                        End Using
                        iFlag = _iphoneDevice.CopyToPhone(FilePathOnPc, FileName)
                    End If
                End If
            End If
            ' Removes the temp copy on every path, including when the device was not connected and
            ' nothing was written.
            If My.Computer.FileSystem.FileExists(FilePathOnPc) Then
                My.Computer.FileSystem.DeleteFile(FilePathOnPc)
            End If
            Return iFlag
        End Function

        ''' <summary>
        ''' Runs the full repair in four stages: flag files in a fixed folder whose referenced path
        ''' is missing, collect missing entries from two list files, optionally empty a third-party
        ''' folder, and, after one confirmation, delete the flagged files and rewrite both lists.
        ''' Progress is reported only through RepairingWhiteApple, ending with one Completed event,
        ''' or one Error event if an exception escapes; work done before the exception is not
        ''' undone. The default blnThirdParty of False skips the third-party stage.
        ''' </summary>
        Public Sub RepairWhiteAppleStartup(Optional ByVal blnThirdParty As Boolean = False)
            Dim blnResult As Boolean
            Dim FilePath As String = ""
            Dim FolderPath As String = "<unreadable>"
            Dim strThirdPartyPath As String
            Dim colStartupFiles As New Collection
            Dim colDownloadFiles As New Collection
            Dim colDocumentFiles As New Collection
            blnResult = False
            Try
                Dim arrFiles As String() = _iphoneDevice.GetFiles(FolderPath)
                Dim intCurrent As Integer = 0
                Dim intTotal As Integer = arrFiles.Length + 2
                Dim blnOK As Boolean
                ' Names beginning with a fixed prefix are accepted without reading them, because
                ' OrElse never calls FileReadAllText for them. Any other file is flagged when that
                ' helper returns a non-empty value, meaning its referenced path is missing.
                For Each FilePath In arrFiles
                    intCurrent += 1
                    blnOK = True
                    If FilePath.ToLower().StartsWith("<unreadable>") OrElse FileReadAllText(FolderPath & FilePath).Length = 0 Then
                        blnOK = True
                    Else
                        colStartupFiles.Add(FilePath)
                        blnOK = False
                    End If
                    ' IIf evaluates both GetString calls and returns Object; String.Format takes
                    ' it as argument 1 alongside the file name.
                    _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), FilePath, IIf(blnOK, _languageInt.GetString("<unreadable>"), _languageInt.GetString("<unreadable>")))
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                Next

                FilePath = "<unreadable>"
                intCurrent += 1
                _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), "<unreadable>", "")
                RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                ' Entries reported missing here are only collected; the list file is not changed
                ' unless the final confirmation is accepted.
                Dim listedFiles As String() = GetFilesByTxt(FilePath)
                For Each listedFile As String In listedFiles
                    colDownloadFiles.Add(listedFile)
                    _repairWhiteAppleStartupEvent.Message = listedFile & "<unreadable>" & _languageInt.GetString("<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                Next
                ' An empty result still raises a message, so this stage always reports at least
                ' once after its header.
                If listedFiles.Length = 0 Then
                    _repairWhiteAppleStartupEvent.Message = "<unreadable>" & _languageInt.GetString("<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                End If

                FilePath = "<unreadable>"
                intCurrent += 1
                _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), "<unreadable>", "")
                RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                listedFiles = GetFilesByTxt(FilePath)
                For Each listedFile As String In listedFiles
                    colDocumentFiles.Add(listedFile)
                    _repairWhiteAppleStartupEvent.Message = listedFile & "<unreadable>" & _languageInt.GetString("<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                Next
                If listedFiles.Length = 0 Then
                    _repairWhiteAppleStartupEvent.Message = "<unreadable>" & _languageInt.GetString("<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                End If

                strThirdPartyPath = "<unreadable>"
                ' Runs only when requested and when the device is set, connected and has the
                ' folder; its outcome does not change which files the later stages delete or
                ' rewrite.
                If blnThirdParty AndAlso _iphoneDevice IsNot Nothing AndAlso _iphoneDevice.IsConnected AndAlso _iphoneDevice.Exists(strThirdPartyPath) Then
                    Dim arrThirdParty As String() = _iphoneDevice.GetFiles(strThirdPartyPath)
                    _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), "<unreadable>", "")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                    intTotal = arrThirdParty.Length + 2
                    intCurrent = 0
                    If arrThirdParty IsNot Nothing AndAlso arrThirdParty.Length > 0 Then
                        ' Button2 makes No the default, so pressing Enter leaves the folder
                        ' untouched.
                        If MessageBox.Show(_languageInt.GetString("<unreadable>"), _languageInt.GetString("<unreadable>"), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            Dim blnDeleted As Boolean = False
                            For Each FilePath In arrThirdParty
                                intCurrent += 1
                                ' Success is judged by asking Exists afterwards, not by anything
                                ' DeleteFile returns. A file that survives gets the failure
                                ' message and the loop moves on to the next one.
                                _iphoneDevice.DeleteFile(strThirdPartyPath.TrimEnd(New Char() {"/"c}) & "<unreadable>" & FilePath)
                                If Not _iphoneDevice.Exists(strThirdPartyPath.TrimEnd(New Char() {"/"c}) & "<unreadable>" & FilePath) Then
                                    blnDeleted = True
                                    _repairWhiteAppleStartupEvent.Message = String.Format("<unreadable>" & _languageInt.GetString("<unreadable>"), FilePath)
                                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                                Else
                                    _repairWhiteAppleStartupEvent.Message = String.Format("<unreadable>" & _languageInt.GetString("<unreadable>"), FilePath)
                                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                                End If
                                ' DoEvents lets pending window messages, such as repaints caused
                                ' by event handlers, be processed between deletions.
                                Application.DoEvents()
                            Next
                            blnResult = blnDeleted
                        Else
                            _repairWhiteAppleStartupEvent.Message = "<unreadable>" & _languageInt.GetString("<unreadable>")
                            RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                        End If
                    Else
                        _repairWhiteAppleStartupEvent.Message = "<unreadable>" & _languageInt.GetString("<unreadable>")
                        RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                    End If
                End If

                ' Sums the flagged startup files and both missing-entry lists. With a count of
                ' zero nothing is asked, deleted or rewritten, yet Completed is still raised.
                Dim intCount As Integer = colStartupFiles.Count + colDownloadFiles.Count + colDocumentFiles.Count
                If intCount > 0 AndAlso MessageBox.Show(String.Format(_languageInt.GetString("<unreadable>"), intCount), _languageInt.GetString("<unreadable>"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    _repairWhiteAppleStartupEvent.Message = _languageInt.GetString("<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                    intCurrent = 0
                    intTotal = intCount
                    ' Flagged files are deleted by folder plus name, the same path that was read
                    ' during the scan.
                    For Each FilePath In colStartupFiles
                        intCurrent += 1
                        _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), FilePath)
                        RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                        _iphoneDevice.DeleteFile(FolderPath & FilePath)
                    Next

                    intCurrent += 1
                    _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), "<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                    FilePath = "<unreadable>"
                    ' The list file is downloaded and checked again here, so an entry restored on
                    ' the device since the scan is kept.
                    SearchReplaceFile(FilePath, colDownloadFiles)
                    intCurrent += colDownloadFiles.Count
                    _repairWhiteAppleStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), "<unreadable>")
                    RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                    FilePath = "<unreadable>"
                    SearchReplaceFile(FilePath, colDocumentFiles)
                    blnResult = True
                End If
            Catch ex As Exception
                ' Status is set only here and at the end, so handlers can treat an Error event as
                ' final; Exit Sub keeps the Completed event from following.
                _repairWhiteAppleStartupEvent.Message = _languageInt.GetString("<unreadable>")
                _repairWhiteAppleStartupEvent.Status = RepairStatus.Error
                RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
                Exit Sub
            End Try
            _repairWhiteAppleStartupEvent.Message = _languageInt.GetString("<unreadable>")
            _repairWhiteAppleStartupEvent.Status = RepairStatus.Completed
            RaiseEvent RepairingWhiteApple(Me, _repairWhiteAppleStartupEvent)
        End Sub

        ''' <summary>
        ''' Deletes every entry in a fixed Documents subfolder over the AFC connection, choosing
        ''' directory or file deletion for each entry with IsDirectory. One RepairingDownloaded
        ''' event is raised per deleted entry, then Completed. An exception stops the loop at that
        ''' entry, raises Error and leaves earlier deletions in place.
        ''' </summary>
        Public Sub RepairDisktopIconStartup()
            Dim intDeleted As Integer
            Dim FolderPath As String
            Dim FileName As String
            Dim FilePath As String
            FolderPath = "/User/Documents/com.apple.mobile.iTunesStore/"
            intDeleted = 0
            Try
                Dim arrFiles As String() = _iphoneDevice.GetFiles(_iphoneDevice.MobileAfcHandle, FolderPath, True)
                For I As Integer = 0 To arrFiles.Length - 1
                    FileName = arrFiles(I)
                    FilePath = FolderPath & FileName
                    ' Directories go through DeleteDirectoryByAFC; every other entry uses the file
                    ' call.
                    If _iphoneDevice.IsDirectory(_iphoneDevice.MobileAfcHandle, FilePath) Then
                        _iphoneDevice.DeleteDirectoryByAFC(FilePath)
                    Else
                        _iphoneDevice.DeleteFileByAFC(FilePath)
                    End If
                    intDeleted += 1
                    _repairDisktopIconStartupEvent.Message = String.Format(_languageInt.GetString("<unreadable>"), FileName)
                    RaiseEvent RepairingDownloaded(Me, _repairDisktopIconStartupEvent)
                Next
            Catch ex As Exception
                _repairDisktopIconStartupEvent.Message = _languageInt.GetString("<unreadable>")
                _repairDisktopIconStartupEvent.Status = RepairStatus.Error
                RaiseEvent RepairingDownloaded(Me, _repairDisktopIconStartupEvent)
                Exit Sub
            End Try
            _repairDisktopIconStartupEvent.Message = _languageInt.GetString("<unreadable>")
            _repairDisktopIconStartupEvent.Status = RepairStatus.Completed
            RaiseEvent RepairingDownloaded(Me, _repairDisktopIconStartupEvent)
        End Sub
    End Class
End Namespace
