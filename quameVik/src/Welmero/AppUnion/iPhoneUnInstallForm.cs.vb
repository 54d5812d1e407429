' Lists the file-sharing packages found in a folder on a connected device, filters the application
' grid by a typed keyword, and handles the grid's context-menu actions. Keyboard and text events
' start a background search thread. That thread marshals itself back onto the UI thread to change
' row visibility and selection. Small helpers build unique backup file paths and compare a
' required size with the device's free space.
Imports Welmero.Components, Welmero.Device, Welmero.CoreFoundation, System.Threading, System.IO
Imports System.ComponentModel

Namespace Welmero.AppUnion
Partial Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private searchWorker As Thread
    Private packageFolder As String
    Private appDevice As Device.iPhoneDevice

#Region "遍历删除 应用程序"
    ''' <summary>
    ''' Keeps the directory and extension, and passes only the base name through
    ''' Common.ReplaceWinIllegalName. In batch mode it adds a counter until it finds a path that
    ''' does not exist yet. For example, if "D:\bk\App.ipa" exists, it tries "D:\bk\App(1).ipa",
    ''' then "D:\bk\App(2).ipa", and so on.
    ''' </summary>
    Private Function GetNoRepeatFilePath(ByVal filePath As String, ByVal info As BackupSettings) As String
        Dim extension As String = Path.GetExtension(filePath)
        filePath = Path.Combine(Path.GetDirectoryName(filePath), Common.ReplaceWinIllegalName(Path.GetFileNameWithoutExtension(filePath)) & extension)
        ' When IsBatchBackup is False, the sanitized path is returned even if a file already exists
        ' there.
        If Not info.IsBatchBackup() Then
            Return filePath
        End If

        Dim index As Integer = 0
        Dim newPath As String = ""
        ' Index 0 tests the unsuffixed path. Path.ChangeExtension with Nothing removes the
        ' extension, so the counter goes before the extension.
        Do
            If index <= 0 Then
                newPath = filePath
            Else
                newPath = String.Format("{0}({1}){2}", Path.ChangeExtension(filePath, Nothing), index, extension)
            End If
            If Not File.Exists(newPath) Then
                Exit Do
            End If
            index += 1
        Loop
        Return newPath
    End Function

    ''' <summary>
    ''' Returns True only when the device reports a positive amount of free data space and size is
    ''' larger than that amount. A reported value of zero or less counts as enough space. The device
    ''' is connected and a session is opened just for this query, then both are closed.
    ''' </summary>
    Private Function CheckSpaceNotEnough(ByVal size As Long) As Boolean
        Dim result As Boolean = False
        Dim available As Long = 0

        appDevice.Connect()
        appDevice.StartSession(False)
        available = appDevice.GetDeviceUsageCapacity(CapacityInfoKey.AmountDataAvailable)
        If available > 0 AndAlso size > available Then
            result = True
        End If
        appDevice.StopSession()
        appDevice.Disconnect()
        Return result
    End Function

    ''' <summary>
    ''' Adds entries to the caller's dictionary, keyed by package identifier. Each listed file is
    ''' downloaded to the temp folder and parsed there. Packages with an empty identifier are
    ''' skipped. If an identifier is already present, the earlier entry is kept. The method returns
    ''' without changes when there is no device, the folder is missing, or the listing is null or
    ''' empty.
    ''' </summary>
    Private Sub LoadFileSharingPackages(ByRef packages As Dictionary(Of String, FileSharingPackageInfo))
        Dim remotePath As String
        Dim localPath As String
        Dim files As String()
        Dim count As Integer
        Dim info As FileSharingPackageInfo = Nothing

        If appDevice Is Nothing Then
            Return
        End If
        remotePath = ""
        localPath = ""
        If Not appDevice.Exists(packageFolder) Then
            Return
        End If
        files = appDevice.GetFiles(packageFolder)
        If files Is Nothing Then
            Return
        End If
        If files.Length = 0 Then
            Return
        End If
        count = 0

        For Each fileName As String In files
            remotePath = packageFolder.TrimEnd("/"c) & "" & fileName
            localPath = Folder.TempFolder & fileName
            If fileName.EndsWith("") AndAlso appDevice.DownFromPhone(remotePath, localPath) Then
                If File.Exists(localPath) Then
                    count += 1
                    info = New FileSharingPackageInfo()
                    info.PackageType = PackageType.FileSharing
                    PackageInfoReader.ReadPackageInfo(info, localPath)
                    If info.Identifier.Length > 0 AndAlso Not packages.ContainsKey(info.Identifier) Then
                        Dim iconPath As String = packageFolder.TrimEnd("/"c) & "" & fileName.Replace("", "")
                        ' Stores the package's icon, keyed by identifier and version, before the
                        ' package info is added to the dictionary.
                        quameVik.iPhoneDeviceHelper.SaveDevicePXLPNGIcon(appDevice, info.Identifier, info.Version, iconPath)
                        packages.Add(info.Identifier, info)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Escape closes the form. Return starts a search only when the trimmed text is not empty.
    ''' </summary>
    Private Sub tbSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Return Then
            Dim keyword As String = tbSearch.Text.Trim()
            If keyword.Length > 0 Then
                StartSearch(keyword)
            End If
        End If
    End Sub

    Private Sub tbSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Starts a search on every edit, including empty text, which makes every row visible
        ' again.
        StartSearch(tbSearch.Text.Trim())
    End Sub

    Private Sub AbortSearchThread()
        Try
            If searchWorker IsNot Nothing AndAlso searchWorker.ThreadState <> System.Threading.ThreadState.Stopped Then
                searchWorker.Abort()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Aborts any unfinished worker first, so only the latest keyword is applied. Exceptions from
    ''' the abort are ignored. The new thread is a background thread, so it does not keep the
    ''' process running.
    ''' </summary>
    Private Sub StartSearch(ByVal keyword As Object)
        Try
            If searchWorker IsNot Nothing AndAlso searchWorker.ThreadState <> System.Threading.ThreadState.Stopped Then
                searchWorker.Abort()
            End If
        Catch ex As Exception
        End Try

        searchWorker = New Thread(AddressOf SearchThread)
        With searchWorker
            .IsBackground = True
            .Start(keyword)
        End With
    End Sub

    ''' <summary>
    ''' On the worker thread, this method only calls Invoke, so it re-enters on the UI thread. The
    ''' 0.3 second wait, clearing the selection, and filtering all run on the UI thread. Exceptions
    ''' are logged.
    ''' </summary>
    Private Sub SearchThread(ByVal keyword As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New SearchHandler(AddressOf SearchThread), keyword)
        Else
            Try
                Utility.WaitSeconds(0.3)
                appGrid.ClearSelection()
                FilterRows(appGrid, CStr(keyword))
            Catch ex As Exception
                Common.Log("" & ex.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A row is visible when its lowercased name, its full pinyin, or its first-letter pinyin
    ''' contains the normalized keyword.
    ''' </summary>
    Private Sub FilterRows(ByVal grid As DataGridView, ByVal keyword As String)
        Dim pinYin As String
        Dim name As String

        ' The keyword and both pinyin forms go through the same NormalizeForSearch call, so they are compared in
        ' one form; the name itself is only lowercased.
        keyword = CStr(NormalizeForSearch(keyword))
        For Each row As DataGridViewRow In grid.Rows
            If keyword.Length = 0 Then
                row.Visible = True
            Else
                name = (row.Cells("").Value & "").ToString().ToLower()
                pinYin = CStr(NormalizeForSearch(Common.GetPinYin(name, PinYinOptions.Default)))
                Dim firstLetters As String = CStr(NormalizeForSearch(Common.GetPinYin(name, PinYinOptions.FirstLetter)))
                If name.Contains(keyword) OrElse pinYin.Contains(keyword) OrElse firstLetters.Contains(keyword) Then
                    row.Visible = True
                Else
                    row.Visible = False
                End If
            End If

            ' Selects a visible row only while nothing is selected. Because SearchThread clears
            ' the selection first, this selects the first visible row.
            If row.Visible Then
                If grid.SelectedRows Is Nothing OrElse grid.SelectedRows.Count = 0 Then
                    row.Selected = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cancels opening the menu when the grid has no current row.
    ''' </summary>
    Private Sub menuApp_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
        If appGrid.CurrentRow Is Nothing Then
            e.Cancel = True
            Return
        End If
    End Sub

    Private Sub tsmiCopyIdentifier_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataGridViewRow = appGrid.CurrentRow
        If row Is Nothing Then
            Return
        End If

        Try
            ' The cell's Tag must hold a FileSharingPackageInfo. If the cast or the clipboard call
            ' fails, the exception is swallowed and the tip is not shown.
            Clipboard.SetText(CType(row.Cells("").Tag, FileSharingPackageInfo).Identifier)
            TipsForm.Instanse().ShowForm(String.Format(Language.GetString(""), row.Cells("").Value & ""))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmiShare_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataGridViewRow = appGrid.CurrentRow
        If row Is Nothing Then
            Return
        End If

        ' Asks mainApp, used as an IServiceProvider, for the website plugin service. Sharing is
        ' skipped when the service is not available.
        Dim webSite As IPluginWebSite = CType(CType(mainApp, IServiceProvider).GetService(GetType(IPluginWebSite)), IPluginWebSite)
        If webSite IsNot Nothing Then
            webSite.ShareSoft2TonbugTui(CType(row.Cells("").Tag, PackageInfo))
        End If
    End Sub
#End Region

End Class
End Namespace
