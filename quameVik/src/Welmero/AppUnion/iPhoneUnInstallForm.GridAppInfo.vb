' Fills and refreshes the uninstall form's software grid from FileSharingPackageInfo objects, and
' every update is moved onto the UI thread. Each grid method first waits for the form's window
' handle, then calls itself again through Invoke, so worker threads block until the grid has
' changed. The list method rebuilds every row with a placeholder icon, and the per-package method
' adds or updates one row while holding Locker. The icon methods later read each row's package
' back from a cell Tag and swap in its real icon.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion

    Partial Public Class iPhoneUnInstallForm
        Inherits Welmero.Components.tbBaseGuiForm

        Private dgvSoftwareList As Welmero.Components.tbDataGridView
        ''' <summary>
        ''' Held while the per-package method looks for an existing row and then inserts or updates
        ''' it, so the lookup and the write happen as one step.
        ''' </summary>
        Private Locker As Object

        Private Delegate Sub DelegateSetGridLoadingVisible(ByVal loading As Boolean, ByVal withPanel As Boolean)
        ''' <summary>
        ''' Off the UI thread the call is queued with BeginInvoke and returns at once, so the caller
        ''' does not wait for the change. The refresh, search and uninstall buttons are enabled
        ''' exactly when loading is False.
        ''' </summary>
        Private Sub SetGridLoadingVisible(ByVal loading As Boolean, Optional ByVal withPanel As Boolean = True)
            If Me.InvokeRequired Then
                Me.BeginInvoke(New DelegateSetGridLoadingVisible(AddressOf SetGridLoadingVisible), loading, withPanel)
            Else

                Me.btnUninstall.Enabled = Not loading

                ' With withPanel False only the buttons change. The loading panel and grid layout are left
                ' alone, so pair True/False calls with the same withPanel to keep SuspendLayout and
                ' ResumeLayout balanced.
                If withPanel Then
                    Me.pnlLoading.Visible = loading
                    ' The label is reset on every panel toggle, which replaces any progress count
                    ' written by the per-package method.
                    Me.lblLoading.Text = Me.Language.GetString(&HCE004)
                    If loading Then
                        Me.dgvSoftwareList.SuspendLayout()
                    Else
                        Me.dgvSoftwareList.ResumeLayout()
                    End If
                End If

                Me.btnRefresh.Enabled = Not loading
                Me.btnSearch.Enabled = Not loading
            End If

        End Sub

        Private Delegate Sub DelegateSetGridAppInfo(ByVal package As FileSharingPackageInfo, ByVal current As Integer, ByVal total As Integer)
        ''' <summary>
        ''' Polls every 0.05 seconds until the handle exists, because Invoke needs a window handle.
        ''' Invoke, unlike BeginInvoke, makes the calling worker wait until the row has been added
        ''' or updated.
        ''' </summary>
        Private Sub DelegateSetFileSharingSoftwareGridAppInfo(ByVal package As FileSharingPackageInfo, ByVal current As Integer, ByVal total As Integer)
            While Me.IsHandleCreated = False
                Utility.WaitSeconds(0.05)
            End While

            Try
                If Me.InvokeRequired Then
                    Me.Invoke(New DelegateSetGridAppInfo(AddressOf DelegateSetFileSharingSoftwareGridAppInfo), package, current, total)
                Else
                    ' A Nothing package changes neither the grid nor the progress label.
                    If package Is Nothing = True Then
                        Exit Sub
                    End If

                    Dim icon As Image = Nothing
                    If package.AppIcon IsNot Nothing Then
                        ' Clone gives the grid its own Image instance instead of sharing
                        ' package.AppIcon.
                        icon = package.AppIcon.Clone
                    End If
                    ' Packages without their own icon show the built-in download image.
                    If icon Is Nothing Then
                        icon = My.Resources.download_software_40
                    End If

                    SyncLock Me.Locker
                        Dim index As Integer = -1
                        ' When GetRowIndex finds no row for the package, a new row is appended.
                        ' Otherwise index is used to update that row.
                        If Me.GetRowIndex(package, index) = False Then
                            ' Inserting at Rows.Count appends the row. The cells get the icon,
                            ' then "Name Version" (for example "Notes" and "2.1" give "Notes
                            ' 2.1"), then "AppleId\Identifier", then both disk-usage strings, two
                            ' localized texts, -1, an empty text, the package type name and two
                            ' empty texts.
                            Me.dgvSoftwareList.Rows.Insert(Me.dgvSoftwareList.Rows.Count, icon, package.Name + " " + package.Version, package.AppleId & "\" & package.Identifier, package.AppDiskUsageDisplay, package.AppDocomentDiskUsageDisplay, Me.Language.GetString(&HCF6CC), Me.Language.GetString(&HCF70F), -1, "", package.PackageType.ToString, "", "")
                            ' Because of the append, the last row is the one just inserted.
                            Dim row As Welmero.Components.tbDataGridViewRow = Me.dgvSoftwareList.Rows(Me.dgvSoftwareList.Rows.Count - 1)

                            Dim buttonColumn As Welmero.Components.tbDataGridViewButtonCell = row.Cells(&HC43CA)
                            ' Only User packages keep an active button. The other package types
                            ' get a disabled button and the localized failure text on their
                            ' progress cell.
                            If package.PackageType <> PackageType.User Then
                                buttonColumn.Enabled = False
                                CType(row.Cells(&HC43C7), Components.tbDataGridViewProgressCell).tbInstallFailedText = Me.Language.GetString(&HCF7A0)
                            End If
                            row.Cells(&H323C2).Tag = package
                            row.Tag = &H14000000
                        Else
                            ' An index outside the current rows is skipped, so that package's row
                            ' is not touched.
                            If index >= 0 AndAlso index < Me.dgvSoftwareList.Rows.Count Then

                                Dim row As DataGridViewRow = Me.dgvSoftwareList.Rows(index)
                                Dim cells As DataGridViewCellCollection = row.Cells
                                cells(&HC42C8).Value = icon

                                ' Each display value is written only when the compared cell
                                ' differs from the package, so unchanged values are not
                                ' reassigned.
                                If cells(&HC42C6).Value <> package.Name Then
                                    cells(&HC42C4).Value = package.Name + " " + package.Version
                                End If

                                If cells(&HC42C3).Value <> package.AppleId Then
                                    cells(&HC4352).Value = package.AppleId + "\" + package.Identifier
                                End If

                                If cells(&HC42CB).Value <> package.AppDiskUsageDisplay Then
                                    cells(&HC4344).Value = package.AppDiskUsageDisplay
                                End If

                                If cells(&HC4342).Value <> package.AppDocomentDiskUsageDisplay Then
                                    cells(&HC4362).Value = package.AppDocomentDiskUsageDisplay
                                End If

                                row.Cells(&HC4316).Tag = package
                                row.Tag = &H14000000
                            End If
                        End If

                    End SyncLock

                    ' The progress text is only updated while loading is shown. current and total fill the
                    ' first two placeholders of the format string.
                    If Me.pnlLoading.Visible = True Then
                        Me.lblLoading.Text = String.Format(Me.Language.GetString(&HCFA02), current, total, "")
                    End If
                    ' DoEvents handles pending window messages, so the grid and label repaint
                    ' between calls during a long load.
                    Application.DoEvents()

                End If
            Catch ex As Exception

            End Try
        End Sub

        Private Delegate Sub DelegateSetGridAppInfoList(ByVal dict As Dictionary(Of String, FileSharingPackageInfo))

        ''' <summary>
        ''' Clears the grid and adds one row per dictionary value, in the dictionary's enumeration
        ''' order. The keys are ignored. Every row starts with the placeholder icon and localized
        ''' texts in the disk-usage columns. Real icons arrive later from GetSoftwareListIcon or
        ''' SetRowAppIcon.
        ''' </summary>
        Private Sub DelegateSetFileSharingSoftwareGridAppcnfoList(ByVal dict As Dictionary(Of String, FileSharingPackageInfo))

            While Me.IsHandleCreated = False
                Utility.WaitSeconds(0.05)
            End While

            Try
                If Me.InvokeRequired = True Then
                    Me.Invoke(New DelegateSetGridAppInfoList(AddressOf DelegateSetFileSharingSoftwareGridAppcnfoList), dict)
                Else

                    Me.dgvSoftwareList.SuspendLayout()
                    Me.dgvSoftwareList.Rows.Clear()

                    For Each item As FileSharingPackageInfo In dict.Values
                        Dim row As Welmero.Components.tbDataGridViewRow = New Welmero.Components.tbDataGridViewRow

                        Dim name As String = Me.Language.GetString(&HCEB9D)
                        Dim type As String = Me.Language.GetString(&HCEDA2)

                        row.CreateCells(Me.dgvSoftwareList, My.Resources.download_software_40, item.Name + " " + item.Version, item.AppleId & "\" & item.Identifier, name, type, Me.Language.GetString(&HCF6CC), Me.Language.GetString(&HCF70F), -1, "", item.PackageType.ToString, "", "")
                        row.Height = 50
                        Me.dgvSoftwareList.Rows.Add(row)

                        Dim buttonColumn As Components.tbDataGridViewButtonCell = row.Cells(&HC43CA)
                        If item.PackageType <> PackageType.User Then
                            buttonColumn.Enabled = False
                            CType(row.Cells(&HC43C7), Components.tbDataGridViewProgressCell).tbInstallFailedText = Me.Language.GetString(&HCF7A0)
                        End If

                        ' The package is stored on the button cell, and GetSoftwareListIcon reads
                        ' it from that same cell.
                        row.Cells(&HC43CA).Tag = item
                        row.Tag = &H1D1C0000

                    Next

                    ' Clearing the rows also discards the earlier search result, so a non-empty
                    ' search box is applied again to the new rows.
                    Dim searchText As String = Me.tbSearch.Text.Trim
                    If searchText.Length > 0 Then
                        Me.SearchSoftware(Me.dgvSoftwareList, searchText)
                    End If

                    Me.dgvSoftwareList.ResumeLayout()

                    ' The panel is hidden directly instead of through SetGridLoadingVisible, so
                    ' the buttons keep whatever enabled state they had.
                    Me.pnlLoading.Visible = False
                    Application.DoEvents()

                End If
            Catch ex As Exception

            End Try
        End Sub

        Private Delegate Sub DelegateGetSoftwareListIcon()
        ''' <summary>
        ''' For each row, takes the package from the button cell's Tag and puts a clone of its
        ''' AppIcon into the icon cell. Rows whose package has no icon keep their current image.
        ''' </summary>
        Private Sub GetSoftwareListIcon()

            While Me.IsHandleCreated = False
                Utility.WaitSeconds(0.05)
            End While

            Try
                If Me.InvokeRequired Then
                    Me.Invoke(New DelegateGetSoftwareListIcon(AddressOf GetSoftwareListIcon))
                    ' Exit Sub stops the worker thread from running the loop itself after the UI
                    ' thread has already done it.
                    Exit Sub
                End If

                Me.dgvSoftwareList.SuspendLayout()

                For Each item As Components.tbDataGridViewRow In Me.dgvSoftwareList.Rows
                    Dim icon As Image
                    Dim c As FileSharingPackageInfo = CType(item.Cells(&HC43CA).Tag, FileSharingPackageInfo)
                    icon = c.AppIcon
                    If icon Is Nothing Then
                        Continue For
                    End If

                    item.Cells(&HC42C8).Value = icon.Clone
                Next

                Me.dgvSoftwareList.ResumeLayout()
                Application.DoEvents()

            Catch ex As Exception

            End Try
        End Sub

        Private Delegate Sub DelegateSetRowAppIcon(ByVal appRow As Components.tbDataGridViewRow)
        ''' <summary>
        ''' Returns quietly if the form is disposed before its handle exists, so the wait cannot
        ''' spin on a closed form. Unlike the other icon paths, the package's Image is assigned
        ''' without cloning, so the cell and the package share one instance.
        ''' </summary>
        Private Sub SetRowAppIcon(ByVal appRow As Components.tbDataGridViewRow)
            While Me.IsHandleCreated = False
                If Me.IsDisposed Then Return
                Utility.WaitSeconds(0.05)
            End While

            Try
                If Me.InvokeRequired = True Then
                    Me.Invoke(New DelegateSetRowAppIcon(AddressOf SetRowAppIcon), appRow)
                Else
                    Dim i As FileSharingPackageInfo = appRow.Cells(&H2C3CA).Tag
                    Dim icon As Image = i.AppIcon

                    ' A row whose package has no icon keeps the image it already shows.
                    If icon Is Nothing = False Then
                        appRow.Cells(&H2C42C).Value = icon
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Namespace
