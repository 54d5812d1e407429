' Installs or downloads newer app versions for a connected device and keeps the update grid and
' the installed-app cache in step. UpdateGroup picks rows from updateItems and splits them into
' local-package rows and online rows. It then hands them to InstallLocalPackage and
' DownloadUpdate. UpdateApp handles a single update parameter in one of three ways: it installs a
' package file that is already on disk, queues a download from an interface URL, or sends a
' net-disk or check-code link through a dialog before queuing. Identifier helpers resolve update
' items and grid rows, and GetInstalledApps refreshes appList and stores item IDs in SoftManageDB.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.IO

Namespace Welmero.AppUnion
    Partial Public Class iPhoneUpdateForm
        Inherits Components.tbBaseGuiForm

        Private dgvUpdate As tbDataGridView

        ''' <summary>
        ''' Update parameters per package; UpdateGroup reads only its Count, to decide whether an
        ''' empty selection deserves the "nothing can update" message.
        ''' </summary>
        Private updateParas As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
        ''' <summary>
        ''' Filled by GetInstalledApps, which clears and refills this same list on a fresh read, so
        ''' any caller holding the returned list sees it change.
        ''' </summary>
        Private appList As List(Of FileSharingPackageInfo)
        ''' <summary>
        ''' Keyed by identifier; GetUpdateItem returns a new empty item for a missing key instead of
        ''' Nothing.
        ''' </summary>
        Private updateItems As Dictionary(Of String, AppUpdateData.AppUpdateItem)
        ''' <summary>
        ''' Maps an identifier to another key of updateItems, which GetRowByIdentifier uses when the
        ''' direct item carries no parameters.
        ''' </summary>
        Private identifierMap As Dictionary(Of String, String)
        Private hostApp As IApplication

        Private Sub UpdateApp(ByVal para As SoftUpdatePara, ByVal icon As Image, ByVal row As DataGridViewRow, ByVal package As FileSharingPackageInfo)
            Dim isBackInfo As Boolean
            Dim packagePath As String
            Dim downloadUrl As String
            Dim shortHandKey As String
            Dim localPackage As PackageInfo
            Dim diskSource As NetDiskSource
            Dim analyseForm As Object
            Dim downloadInfo As MultiThreadDownloadItemInfo
            Dim checkCodeForm As CheckCodeAppTrackr
            Dim tdata As Object
            Dim checkDownload As Boolean

            ' Returning here also skips the progress-cell reset at the end of the method.
            If para Is Nothing Then
                Return
            End If
            downloadUrl = para.Url
            shortHandKey = para.Key
            isBackInfo = para.IsBackInfo
            packagePath = ""
            ' For a local parameter the Url is itself a file path; otherwise a package already
            ' saved for the same identifier and version is reused in place of a new download.
            If para.IsLocal Then
                packagePath = para.Url
            Else
                localPackage = FindLocalPackage(package.Identifier, package.Version)
                If localPackage IsNot Nothing Then
                    packagePath = localPackage.PackagePath
                End If
            End If

            ' A known path either installs at once or marks the row FileNotExist and returns
            ' early, leaving the progress cell untouched.
            If packagePath.Length > 0 Then
                If File.Exists(packagePath) Then
                    SetRowStatus(Status.Waiting, GetRowByIdentifier(package.Identifier), Nothing)
                    quameVik.iPhoneDeviceHelper.Install2Device(currentDevice, package.Identifier, hostApp, currentDevice.DeviceName, packagePath, False)
                Else
                    SetRowStatus(Status.FileNotExist, GetRowByIdentifier(package.Identifier), Nothing)
                    Return
                End If
            ElseIf para.ShortHandType = ShortHandType.Normal OrElse para.ShortHandType = ShortHandType.InterfaceUrl Then
                ' An empty resolved URL means no download info is available, and the user is told
                ' so instead of a task being queued.
                Dim zUrl = CheckDownloadClass.GetUrlFromInterface(downloadUrl)
                If zUrl.Length <> 0 Then
                    Dim durl = CheckDownloadClass.GetNewDownloadInfo(zUrl, isBackInfo, shortHandKey, package)
                    CheckDownloadClass.NewTask(True, CType(hostApp.GetService(GetType(MultiThreadDownload)), MultiThreadDownload), durl, currentDevice.Identifier)
                Else
                    MessageBox.Show(Language.GetString("CODE_EXCEPTION_NO_DOWNLOAD_INFO"), Language.GetString("SUPPORT_CODE"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ' Stays True so the link falls through to the generic check below, unless the
                ' net-disk dialog already queued a download or ended the flow.
                checkDownload = True
                If para.ShortHandType = ShortHandType.BaiduDisk OrElse para.ShortHandType = ShortHandType.Disk115 OrElse para.ShortHandType = ShortHandType.VDisk Then
                    diskSource = HtmlHelper.NetDiskSourceFromShortHandType(para.ShortHandType)
                    ' VDisk skips the analysis dialog and goes straight to the generic check.
                    If diskSource <> NetDiskSource.VDisk Then
                        analyseForm = CoreDownloadHelper.Instance(hostApp).Analyse115DownloadUrlForm(diskSource, downloadUrl, hostApp.Language, hostApp, shortHandKey, "")
                        ' tdata is an Object, so ShowDialog, IsDownload and Url are
                        ' late-bound and resolved at run time.
                        tdata = analyseForm
                        tdata.ShowDialog()
                        ' IsDownload with a URL queues a task; IsDownload with an empty URL falls
                        ' through to the check; no download with IsGoTo115Url False stops;
                        ' IsGoTo115Url True falls through.
                        If analyseForm.IsDownload = True Then
                            If tdata.Url.Length > 0 Then
                                downloadInfo = CheckDownloadClass.GetNewDownloadInfo(CStr(tdata.Url), package.Identifier, package.Version, package.Name, isBackInfo, shortHandKey, downloadUrl)
                                CheckDownloadClass.NewTask(True, CType(hostApp.GetService(GetType(MultiThreadDownload)), MultiThreadDownload), downloadInfo, currentDevice.Identifier)
                                checkDownload = False
                            Else
                                tdata = Nothing
                            End If
                        ElseIf analyseForm.IsGoTo115Url = False Then
                            checkDownload = False
                        Else
                            tdata = Nothing
                        End If
                    End If
                End If

                If checkDownload Then
                    ' Supported URLs go through the check-code dialog, which receives the prepared
                    ' download info; otherwise a direct task is added only when CheckDownload
                    ' returns False.
                    If CheckDownloadUrlHelper.IsSupport(downloadUrl) Then
                        Dim add = CheckDownloadClass.GetNewDownloadInfo(downloadUrl, isBackInfo, shortHandKey, package)
                        checkCodeForm = New CheckCodeAppTrackr(hostApp, downloadUrl, add, currentDevice.Identifier, shortHandKey)
                        checkCodeForm.ShowDialog(hostApp)
                        checkCodeForm.Dispose()
                    Else
                        downloadInfo = CheckDownloadClass.GetNewDownloadInfo(downloadUrl, isBackInfo, shortHandKey, package)
                        If Not CBool(CheckDownloadUrlHelper.CheckDownload(hostApp, currentDevice.Identifier, downloadInfo, True)) Then
                            AddDownloadTask(downloadUrl, package.Identifier, package.Version, package.Name, icon, isBackInfo, shortHandKey)
                        End If
                    End If
                End If
            End If

            ' Clears any earlier install-failure text once an install or download has been
            ' started.
            Dim progressCell = CType(row.Cells("colProgress"), tbDataGridViewProgressCell)
            progressCell.tbInstallFailedText = ""
        End Sub

        ''' <summary>
        ''' Places a tip just below the status cell of the row, in screen coordinates.
        ''' </summary>
        Private Function GetTipLocation(ByVal gridRow As DataGridViewRow) As Point
            Dim op As Point
            Dim gridLocation As Point
            Dim rect As Rectangle

            gridLocation = dgvUpdate.Location
            rect = dgvUpdate.GetCellDisplayRectangle(dgvUpdate.Columns("colStatus").Index, gridRow.Index, False)
            ' For a 30-pixel cell: 30 * 2 / 3 + 2 = 22, so the point sits 7 right and 22 down from
            ' the cell's top-left corner.
            op = rect.Location + New Point(7, rect.Height * 2 / 3 + 2)

            Return dgvUpdate.PointToScreen(op)
        End Function

        Private Sub btnUpdateBatch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdateBatch.Click
            UpdateGroup()
        End Sub


        ''' <summary>
        ''' An empty groupText updates every group; otherwise only rows whose GroupText equals groupText.
        ''' </summary>
        Private Sub UpdateGroup(Optional ByVal groupText As String = "")
            Dim item As AppUpdateData.AppUpdateItem
            Dim row As tbDataGridViewRow

            ' Disables the update controls while rows are gathered and dispatched; each normal
            ' exit re-enables them.
            UpdateControlStatus(False)
            Try
                Dim lRows = New List(Of tbDataGridViewRow)
                Dim onlineRows As New List(Of tbDataGridViewRow)
                Dim disabledCount As Integer = 0
                For Each item In updateItems.Values
                    row = item.GetRow()
                    Dim UpdateButton = CType(row.Cells.Item("colUpdate"), tbDataGridViewButtonCell)

                    ' Disabled rows in the target group are counted so they can be left out of the
                    ' skipped figure in the confirmation text.
                    If Not UpdateButton.Enabled Then
                        If groupText.Length = 0 OrElse String.Compare(groupText, row.GroupText) = 0 Then
                            disabledCount += 1
                        End If
                        Continue For
                    End If

                    ' Items that cannot update are skipped without being counted.
                    If Not item.CanUpdate() Then
                        Continue For
                    End If

                    If groupText.Length > 0 AndAlso String.Compare(groupText, row.GroupText) <> 0 Then
                        Continue For
                    End If
                    ' The first parameter alone decides whether the row installs a local package
                    ' or downloads online.
                    If item.GetParas()(0).IsLocal Then
                        lRows.Add(item.GetRow())
                    Else
                        onlineRows.Add(item.GetRow())
                    End If
                Next

                ' When updateParas is empty, an empty selection gives no message and goes on to
                ' the count check.
                If updateParas.Count > 0 AndAlso lRows.Count = 0 AndAlso onlineRows.Count = 0 Then
                    MessageBox.Show(Language.GetString("NO_APP_CAN_UPDTE"), Language.GetString("SUPPORT_CODE"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    UpdateControlStatus(True)
                    Return
                End If

                Dim aryRowCount = lRows.Count + onlineRows.Count

                Dim existRowsCount = updateItems.Count

                If groupText.Length > 0 Then
                    ' For a group, the total is that group's row count from the grid's group
                    ' dictionary.
                    existRowsCount = dgvUpdate.DictGroupKeys(groupText).Rows.Count
                End If

                ' Example: a group of 5 rows with 3 selectable and 1 disabled gives 3 and 5 - 3 -
                ' 1 = 1 in the message; Cancel stops the update.
                If aryRowCount < existRowsCount Then
                    Dim text = String.Format(Language.GetString("NOTIFY_MESSAGE_14"), aryRowCount, existRowsCount - aryRowCount - disabledCount)
                    Dim result = MessageBox.Show(text, Language.GetString("CAPTION_SPACE_TOO_SMALL"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk)
                    If result <> Windows.Forms.DialogResult.OK Then
                        UpdateControlStatus(True)
                        Return
                    End If
                End If

                If ClosingRunning() Then
                    Return
                End If

                ' Local installs run before online downloads, each list walked from its end, with
                ' DoEvents between rows to keep the form responsive.
                For iMax = lRows.Count - 1 To 0 Step -1
                    If iMax >= 0 Then
                        InstallLocalPackage(lRows(iMax))
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Next
                lRows.Clear()

                For iMax = onlineRows.Count - 1 To 0 Step -1
                    DownloadUpdate(onlineRows(iMax))
                    System.Windows.Forms.Application.DoEvents()
                Next
                onlineRows.Clear()

            Catch ex As Exception
                Common.LogException(ex.ToString())
            End Try
            UpdateControlStatus(True)
        End Sub

        ''' <summary>
        ''' The sender is the group header row, so only that group's rows are updated.
        ''' </summary>
        Private Sub OnGroupUpdateClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim row As tbDataGridViewRow = CType(sender, tbDataGridViewRow)
            UpdateGroup(row.GroupText)
        End Sub

        Private Function GetUpdateItemByRow(ByVal gridRow As tbDataGridViewRow) As AppUpdateData.AppUpdateItem
            ' A row detached from the grid or lacking an IdentifierEx cell yields an empty item,
            ' so callers never receive Nothing.
            If gridRow.DataGridView Is Nothing OrElse gridRow.Cells("IdentifierEx") Is Nothing Then
                Return New AppUpdateData.AppUpdateItem
            End If
            Return GetUpdateItem(CStr(gridRow.Cells("IdentifierEx").Value))
        End Function

        Private Function GetUpdateItem(ByVal identifier As String) As AppUpdateData.AppUpdateItem
            If Not updateItems.ContainsKey(identifier) Then
                Return New AppUpdateData.AppUpdateItem()
            End If
            Return updateItems(identifier)
        End Function


        Private Function GetRowByIdentifier(ByVal identifier As String) As DataGridViewRow
            Dim item As AppUpdateData.AppUpdateItem
            Dim row As DataGridViewRow = Nothing
            Dim mappedIdentifier As String

            item = GetUpdateItem(identifier)
            ' Falls back to the mapped identifier only when the direct lookup found no update
            ' parameters.
            If item.GetParas().Count = 0 AndAlso identifierMap.ContainsKey(identifier) Then
                mappedIdentifier = identifierMap(identifier)
                item = GetUpdateItem(mappedIdentifier)
            End If

            row = item.GetRow()
            ' A negative Index means the row is not placed in the grid, so Nothing is returned.
            If row IsNot Nothing AndAlso row.Index < 0 Then
                row = Nothing
            End If

            Return row
        End Function

        ''' <summary>
        ''' forceRead = True forces a fresh read from the device; otherwise the cached list is returned.
        ''' With no device, the cache is returned as is, even if it is Nothing.
        ''' </summary>
        Private Function GetInstalledApps(ByVal forceRead As Boolean, Optional ByRef m As List(Of FileSharingPackageInfo) = Nothing) As List(Of FileSharingPackageInfo)
            ' Without forceRead, a cached list is returned with no device access.
            If Not forceRead AndAlso Me.appList IsNot Nothing Then
                Return appList
            End If
            If Me.currentDevice Is Nothing Then
                Return appList
            End If
            Dim dict = currentDevice.InstalledApplications(ApplicationType.ALL, forceRead)
            appList.Clear()
            Dim soft_item As Dictionary(Of String, String)
            Dim soft_item_input As Dictionary(Of String, String) = Welmero.CoreFoundation.SoftManageDB.GetInstance.Get_SKU_ITEM
            Dim unknown As New List(Of FileSharingPackageInfo)
            Dim soft_list As List(Of String) = CType(GetAppleDefaultAppList(), List(Of String))
            ' Only APP entries go into appList, but every entry gets an ItemId lookup and may be
            ' added to m.
            For Each item In dict.Values
                If item.ApplicationType = ApplicationType.APP Then
                    appList.Add(item)
                End If
                ' ItemIds come from the database first; entries missing there are queried from the
                ' device after the loop.
                If soft_item_input.ContainsKey(item.Identifier) Then
                    item.ItemId = soft_item_input(item.Identifier)
                Else
                    unknown.Add(item)
                End If
                If m IsNot Nothing Then
                    ' m leaves out com.apple. identifiers found in the default list, compared in
                    ' lower case.
                    If item.Identifier.ToLower.StartsWith("com.apple.") AndAlso soft_list.Contains(item.Identifier.ToLower) Then
                        Continue For
                    Else
                        m.Add(item)
                    End If
                End If
            Next
            ' Only identifiers whose device query returned a non-empty ItemId are written back to
            ' the database.
            soft_item = New Dictionary(Of String, String)
            For Each item In unknown
                currentDevice.UpdateFileSharingPackageInfo(item, False)
                If item.ItemId.Length > 0 Then
                    soft_item.Item(item.Identifier) = item.ItemId
                End If
            Next
            If soft_item.Count > 0 Then
                Welmero.CoreFoundation.SoftManageDB.GetInstance.Insert_SKU_ITEM(soft_item)
            End If
            Return appList
        End Function
    End Class
End Namespace
