' Loads the device's user-installed apps into the app grid, adding package files found in a device
' folder, then fills in icons and store metadata row by row. RefreshApps queries the device, and
' retries once if the list is empty. It then merges package files through GetInstalledApplication,
' hands the combined dictionary to AddAppItems, and makes two passes over the rows: one for icons,
' one for metadata. AddToDatagrid inserts or replaces a single package row at the top of the grid
' and marshals itself onto the UI thread first. GetInstalledApplication and AddToDatagrid share
' the _newAppCount, _keepScrollPosition and _iconPadding fields.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits tbBaseGuiForm

    Private gridApps As tbDataGridViewEx
    ''' <summary>
    ''' Device folder scanned for package files; any trailing slash is trimmed before a file name is
    ''' joined to it.
    ''' </summary>
    Dim czRemotePath As String
    ''' <summary>
    ''' When True, AddToDatagrid leaves the scroll position alone; otherwise it scrolls to the top,
    ''' where the new row is inserted.
    ''' </summary>
    Private _keepScrollPosition As Boolean
    ''' <summary>
    ''' Incremented once for each package file added to the dictionary during a non-forced refresh.
    ''' </summary>
    Private _newAppCount As Integer
    Private _iconPadding As Padding

    ''' <summary>
    ''' state is a boxed Boolean that becomes force and is passed both to the device query and to
    ''' the package-file merge; every failure is logged rather than thrown.
    ''' </summary>
    Private Sub RefreshApps(ByVal state As Object)

        Try
            Dim force As Boolean = CBool(state)
            Me.SetBusy(True)
            Me.SetContentLayout(True)

            Dim appDic As Dictionary(Of String, FileSharingPackageInfo) _
                = m_CurDevice.InstalledApplications(ApplicationType.User, force)

            ' A single retry after 200 ms if the first query returns no apps; the second result is
            ' used even if it is also empty.
            If GetAppCount(appDic) = 0 Then
                Thread.Sleep(200)
                appDic = m_CurDevice.InstalledApplications(ApplicationType.User, force)
            End If

            ' Exceptions from merging package files are discarded, so the grid is still filled
            ' with the device's own list.
            Try
                GetInstalledApplication(appDic, force)
            Catch ex As Exception

            End Try

            ' The busy state and layout are cleared before rows are added, so the grid shows while
            ' icons and metadata are still loading.
            m_dgvDeviceApp.tbShowNoData = False
            Me.SetBusy(False)
            Me.SetContentLayout(False)
            AddAppItems(appDic, force)
            UpdateAppCount(GetAppCount(appDic))


            Try
                ' Springboard services stay open for the whole icon pass and are closed after the
                ' loop; a per-row exception is logged and the loop continues.
                m_CurDevice.StartSpringboardservices()

                For Each row As tbDataGridViewRow In Me.m_dgvDeviceApp.Rows

                    If row.Cells(GetEncodedString(97602)).Value = GetEncodedString(97622) Then
                        Continue For
                    End If

                    Dim app As FileSharingPackageInfo = CType(row.Tag, FileSharingPackageInfo)
                    Try
                        Dim img As Image = Nothing
                        ' User packages get their icon from the device; other packages use
                        ' InstalledAppIcon keyed by identifier and the version from GetAppVersion.
                        If app.PackageType = PackageType.User Then
                            img = m_CurDevice.GetApplicationIcon(app.Identifier, app.Version)
                        Else
                            img = InstalledAppIcon(app.Identifier, GetAppVersion(app))
                        End If

                        ' A missing icon restarts the springboard services, so the next row uses a
                        ' fresh connection.
                        If img Is Nothing Then
                            m_CurDevice.CloseSpringboardservices()
                            m_CurDevice.StartSpringboardservices()
                        Else
                            app.InitImage(img, True)
                            img.Dispose()
                            img = Nothing
                        End If

                        Me.UpdateRowIcon(row)

                    Catch ex As Exception
                        Common.LogException(ex.ToString)
                    End Try
                Next
                m_CurDevice.CloseSpringboardservices()

            Catch ex As Exception
                Common.LogException(ex.ToString)
            End Try
            ' Store metadata is filled into the dictionary entries; the next pass copies it onto
            ' each row's Tag object, matched by Identifier.
            iPhoneDeviceHelper.GetDeviceITunesMedataInfo(m_CurDevice, appDic)
            Try
                For Each row As tbDataGridViewRow In Me.m_dgvDeviceApp.Rows

                    If row.Cells(GetEncodedString(97642)).Value = GetEncodedString(97662) Then
                        Continue For
                    End If
                    Dim app As FileSharingPackageInfo = CType(row.Tag, FileSharingPackageInfo)
                    If appDic.ContainsKey(app.Identifier) Then
                        With appDic.Item(app.Identifier)
                            app.ItemId = .ItemId
                            app.AppleId = .AppleId
                            app.StoreId = .StoreId
                            app.VersionId = .VersionId
                        End With
                    End If
                    ' The name is refreshed for every row that is not skipped, even when no
                    ' dictionary entry matched.
                    Me.UpdateAppName(row)
                Next
            Catch ex As Exception
            End Try

            ' Details are requested after the grid is populated, and the finished notification
            ' follows.
            m_CurDevice.InstalledApplicationsDetail(ApplicationType.User)
            Me.OnLoadAppsFinished()
        Catch ex As Exception
            Common.LogException(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Downloads matching files from czRemotePath into the image cache and reads each as a package.
    ''' New packages are added to dict in place. Returns early when there is no device or when the
    ''' listing is empty; a missing folder leaves dict unchanged.
    ''' </summary>
    Private Sub GetInstalledApplication(ByRef dict As Dictionary(Of String, FileSharingPackageInfo), ByVal force As Boolean)
        Dim remote As String, local As String, names As String()
        Dim i As Integer
        Dim appname As String, app2 As FileSharingPackageInfo
        Dim iconPath As String

        If m_CurDevice Is Nothing Then
            Return
        End If

        remote = ""
        local = ""
        If m_CurDevice.Exists(czRemotePath) Then
            names = m_CurDevice.GetFiles(czRemotePath)

            If names IsNot Nothing Then
                If names.Length = 0 Then
                    Return
                End If

                i = 0
                For Each appname In names

                    remote = czRemotePath.TrimEnd("/"c) & GetEncodedString(97682) & appname
                    ' The local copy keeps the device file name inside the image cache folder.
                    local = GetImageCachePath() & appname

                    If appname.EndsWith(GetEncodedString(97688)) Then
                        If m_CurDevice.DownFromPhone(remote, local) AndAlso File.Exists(local) Then
                            i = i + 1
                            app2 = New FileSharingPackageInfo()
                            Me.SetPackageType(app2, PackageType.Local)
                            PackageInfoReader.ReadPackageInfo(app2, local)

                            ' Packages with an empty identifier, or whose key from GetAppKey is
                            ' already present, are skipped, so entries the device reported win
                            ' over package files.
                            If app2.Identifier.Length > 0 AndAlso Not dict.ContainsKey(GetAppKey(app2)) Then
                                ' The icon path is built from the file name with one substring
                                ' replaced, and the icon is saved for this identifier and version.
                                iconPath = czRemotePath.TrimEnd("/"c) & GetEncodedString(97704) & appname.Replace(GetEncodedString(97710), GetEncodedString(97726))
                                iPhoneDeviceHelper.SaveDevicePXLPNGIcon(m_CurDevice, app2.Identifier, GetAppVersion(app2), iconPath)
                                dict.Add(GetAppKey(app2), app2)

                                If Not force Then
                                    _newAppCount += 1
                                End If
                            End If
                        End If
                    End If
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Inserts a row for the package at the top of the grid; if a row with the same identifier
    ''' exists, it is replaced and its disk-usage figures are kept.
    ''' </summary>
    Private Sub AddToDatagrid(ByVal newranted As PackageInfo)
        Dim image As Image
        Dim cellname As tbDataGridViewTextBoxCellEx
        Dim cellProgess As tbDataGridViewProgressCellEx
        Dim isoldpackage As Boolean
        Dim app As FileSharingPackageInfo
        Dim row As tbDataGridViewRow
        Dim oldRow As DataGridViewRow
        Dim strdisk As String

        Try
            ' Invoke runs this method on the UI thread with the same argument and blocks until it
            ' finishes, so the rest always runs on the UI thread.
            If Me.InvokeRequired Then
                Me.Invoke(New AddToDatagridDelegate(AddressOf AddToDatagrid), newranted)
                Return
            End If

            If newranted Is Nothing OrElse newranted.Identifier.Length = 0 Then
                Return
            End If

            Me.m_dgvDeviceApp.SuspendLayout()

            app = New FileSharingPackageInfo
            ' The old row's disk usage and document usage carry over, because CopyPackageInfo
            ' fills the new object from newranted only.
            oldRow = Me.FindAppRow(newranted.Identifier)

            isoldpackage = False
            If oldRow IsNot Nothing Then
                Dim oldt As FileSharingPackageInfo = CType(oldRow.Tag, FileSharingPackageInfo)
                app.AppDiskUsage = GetAppDiskUsage(oldt)
                app.AppDocomentDiskUsage = oldt.AppDocomentDiskUsage
                isoldpackage = True
                Me.RemoveAppRow(oldRow)
            End If

            Me.CopyPackageInfo(newranted, app)

            ' Only a positive usage shows the size text; for example, 0 shows the localized
            ' placeholder. The document usage on the next line follows the same rule.
            strdisk = CStr(IIf(GetAppDiskUsage(app) > 0, app.AppDiskUsageDisplay, Me.Language.GetString(GetEncodedString(97738))))

            Dim strdocdisk As String = CStr(IIf(app.AppDocomentDiskUsage > 0, app.AppDocomentDiskDsiplay, Me.Language.GetString(GetEncodedString(97780))))

            Me.m_dgvDeviceApp.ClearSelection()
            row = New tbDataGridViewRow()
            row.Height = 58
            ' The name cell appends a separator and the AppleId only when the AppleId is
            ' non-empty; cells follow the grid's column order.
            row.CreateCells(Me.m_dgvDeviceApp, False, app.Name & IIf(app.AppleId.Length > 0, GetEncodedString(97822) & app.AppleId, ""), app.Version, strdisk, strdocdisk, "", GetAppKey(app), "", GetPackageType(app).ToString(), "", "")

            Me.m_dgvDeviceApp.Rows.Insert(0, row)
            If Not _keepScrollPosition Then
                Me.m_dgvDeviceApp.FirstDisplayedScrollingRowIndex = 0
            End If

            cellProgess = row.Cells(GetEncodedString(97830))
            ' The progress cell shows status text with a cancel button instead of a bar.
            cellProgess.tbProgressStyle = ProgressStyle.Text

            cellProgess.tbText = Language.GetString(GetEncodedString(97856))

            cellProgess.tbTextBackup = Me.Language.GetString(GetEncodedString(97906))
            Me.SetCancelText(cellProgess, Me.Language.GetString(GetEncodedString(97946)))

            cellProgess.tbShowCancelButton = True
            Me.GetCell(row.Cells, GetEncodedString(97990)).Value = GetEncodedString(98010)
            row.Cells(GetEncodedString(98034)).Value = GetEncodedString(98054)

            image = My.Resources.app_icon_default
            If Not app.AppIcon Is Nothing Then
                image = app.AppIcon
            End If

            cellname = row.Cells.Item(GetEncodedString(98074))
            cellname.tbIconTranslucent = True
            ' A clone is handed to the cell, so the cell never shares the default resource or
            ' app.AppIcon.
            Me.SetIconImage(cellname, image.Clone())
            cellname.tbPadding = _iconPadding

            Me.SetRowButtonState(row, False)
            ' A replaced row marks a cell's Tag, while a new row sets a cell value instead.
            If isoldpackage Then
                Me.GetCell(row.Cells, GetEncodedString(98092)).Tag = GetEncodedString(98112)
            Else
                row.Cells(GetEncodedString(98134)).Value = GetEncodedString(98154)
            End If

            row.Tag = app
            Me.RefreshGrid(Me.m_dgvDeviceApp)

            Me.m_dgvDeviceApp.ResumeLayout()
        Catch ex As Exception
            Common.LogException(ex.ToString)
        End Try
    End Sub

End Class
End Namespace
