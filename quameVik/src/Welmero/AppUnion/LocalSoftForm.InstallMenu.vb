' Builds and handles the menu that installs the packages selected in the grid onto connected
' devices, plus tree and filter-menu handlers for the same page. ShowInstallMenu keeps only
' devices whose ID is non-empty. If exactly one remains it installs straight away; otherwise
' AppendInstallMenuDevice builds an all-devices entry and one entry per device. Each entry's Tag
' holds either the marker "ShowMore" or a device ID, and menuInstallDevice_Click maps that Tag
' back to InstallToDevice. The update handlers keep one child node under _NodeLocalSoft, keyed by
' the update page's Name, whose count badge tracks pending updates.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class LocalSoftForm
        Inherits Components.tbBaseGuiForm

        Private _lstDeviceFamily As List(Of UIDeviceFamily)

        ''' <summary>
        ''' e is either a point to open the menu at, or Point.Empty to open it under btnInstall. The
        ''' function usage count is bumped before any device check, so it counts even when no device
        ''' is connected.
        ''' </summary>
        Private Sub ShowInstallMenu(ByVal e As Point)
            Dim mgr As IMobileDeviceManager
            Dim arrDevice As List(Of iPhoneDevice)

            FunctionMapping.GetInstanse().AddFunctionCount(FunctionKey.FUNCTION_LOCAL_SOFT_INSTALL)
            mgr = CType(_application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
            arrDevice = New List(Of iPhoneDevice)

            For Each dev As iPhoneDevice In mgr.ConnectedDevices
                ' Same empty-ID filter as the menu builder and the click handler, so the device
                ' count here matches the entries the menu would list.
                If CStr(dev.GetDeviceID()).Length > 0 Then
                    arrDevice.Add(dev)
                End If
            Next

            ' Example: two connected devices, one with an empty ID, leaves a count of 1, so the
            ' install runs with no menu shown. Zero or several devices fall through to the menu.
            If arrDevice.Count = 1 Then
                InstallToDevice(arrDevice(0))
                Exit Sub
            End If

            AppendInstallMenuDevice(e, mgr)
        End Sub

        Private Sub AppendInstallMenuDevice(ByVal e As Point, ByVal mgr As IMobileDeviceManager)
            Dim cnt As Boolean
            Dim mnuAll As ToolStripMenuItem
            Dim mnuDevice As ToolStripMenuItem

            ' The menu is rebuilt on each call, so its entries always reflect the devices
            ' connected at that moment.
            menuInstall.Items.Clear()

            If mgr IsNot Nothing Then
                mnuAll = New ToolStripMenuItem(Language.GetString("common_alldevice"))
                ' The click handler tells this entry apart from device entries only by this marker
                ' string.
                mnuAll.Tag = "ShowMore"
                ' On a newly created item RemoveHandler finds nothing to remove; the pair leaves
                ' exactly one Click subscription.
                RemoveHandler mnuAll.Click, AddressOf menuInstallDevice_Click
                AddHandler mnuAll.Click, AddressOf menuInstallDevice_Click
                menuInstall.Items.Add(mnuAll)
                menuInstall.Items.Add(New ToolStripSeparator())
                cnt = False

                For Each dev As iPhoneDevice In mgr.ConnectedDevices
                    If Len(dev.GetDeviceID()) = 0 Then
                        Continue For
                    End If

                    ' Set as soon as any device with an ID gets an entry.
                    cnt = True
                    mnuDevice = New ToolStripMenuItem(dev.DeviceName)
                    mnuDevice.Image = dev.DeviceImage
                    mnuDevice.Tag = dev.GetDeviceID()
                    RemoveHandler mnuDevice.Click, AddressOf menuInstallDevice_Click
                    AddHandler mnuDevice.Click, AddressOf menuInstallDevice_Click
                    menuInstall.Items.Add(mnuDevice)
                Next
            End If

            ' With no usable device the menu still opens, but both the all-devices entry and the
            ' placeholder are disabled, so nothing can be clicked.
            If cnt = False Then
                Dim mnuNo As New ToolStripMenuItem(Language.GetString("common_nodevice"))
                mnuAll.Enabled = False
                mnuNo.Enabled = False
                menuInstall.Items.Add(mnuNo)
            End If

            ' Point.Empty anchors the menu at the bottom-left corner of btnInstall.
            If e = Point.Empty Then
                menuInstall.Show(btnInstall, New Point(0, btnInstall.Height))
            Else
                menuInstall.Show(e)
            End If
        End Sub

        Private Sub menuInstallDevice_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim mgr As IMobileDeviceManager
            mgr = CType(_application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)

            ' The all-devices entry installs to every entry in ConnectedDevices with the same ID
            ' filter used to build the menu.
            If CType(sender, ToolStripMenuItem).Tag IsNot Nothing AndAlso CType(sender, ToolStripMenuItem).Tag = "ShowMore" Then
                For Each dev As iPhoneDevice In mgr.ConnectedDevices
                    If Len(dev.GetDeviceID()) = 0 Then
                        Continue For
                    End If
                    InstallToDevice(dev)
                Next
                Exit Sub
            End If

            If mgr Is Nothing Then Exit Sub

            ' Finds the device whose ID equals the clicked entry's Tag and stops at the first
            ' match. If that device disconnected after the menu was built, nothing matches and
            ' nothing is installed.
            For Each dev As iPhoneDevice In mgr.ConnectedDevices
                If dev.GetDeviceID() = CType(sender, ToolStripMenuItem).Tag Then
                    InstallToDevice(dev)
                    Exit Sub
                End If
            Next
        End Sub

        Private Sub InstallToDevice(ByVal device As iPhoneDevice)
            Dim grid As tbDataGridView
            Dim listFile As List(Of String)
            Dim info As PackageInfo
            Dim row As DataGridViewRow
            Dim strText As String

            grid = dgvSoft
            listFile = New List(Of String)

            ' Selected rows that are hidden are skipped, so only visible selections get installed.
            For Each item As tbDataGridViewRow In grid.SelectedRows
                If Not item.Visible Then
                    Continue For
                End If
                info = GetPackageInfoByDataGridViewRow(item)
                listFile.Add(info.PackagePath)
            Next

            ' An empty selection ends here, before any status text is changed or any install call
            ' is made.
            If listFile.Count <= 0 Then Exit Sub

            For Each strFilePath As String In listFile
                strText = Language.GetString("localsoftui_waitinstall")
                ' Looks the row up again by path through _dictSoft; a path not in the dictionary
                ' yields Nothing and its status is left unchanged.
                row = GetDatagridRowByFilePath(strFilePath)
                If row IsNot Nothing AndAlso row.Index > -1 Then
                    CType(row.Cells(ColumnName.ColSoftSource), tbDataGridViewProgressCell).tbInstallFailedText = strText
                End If
                ' Lets the grid repaint after each row, so the waiting text shows before the
                ' install call below runs.
                Application.DoEvents()
            Next

            ' The whole path list goes to the device in a single call.
            CType(device, DeviceFunction).FuncInstallApplication(listFile)
        End Sub

        ''' <summary>
        ''' The value stored in _dictSoft under a path is indexed; element 1 is the grid row.
        ''' </summary>
        Protected Function GetDatagridRowByFilePath(ByVal strFilePath As String) As DataGridViewRow
            If Not _dictSoft.ContainsKey(strFilePath) Then Return Nothing
            Return _dictSoft(strFilePath)(1)
        End Function

        Private Sub HandleAfterAddedPackageEvent(ByVal sender As Object, ByVal dictUpdateSoft As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
            ' Raised from another thread, so the handler re-enters itself on the UI thread before
            ' touching the tree (asked of the tree: this page may have no window yet).
            If Me._application.MainTreeView.InvokeRequired Then
                Me._application.MainTreeView.Invoke(New IPluginCheckLocalSoftUpdate.HasUpdateLocalSoftUpdateEventHandler(AddressOf HandleAfterAddedPackageEvent), sender, dictUpdateSoft)
            Else
                ' The sending page's Name serves as the key of the tree node and as the name of
                ' the form registered for it.
                Dim Page As LocalSoftUpdateForm = sender

                ' Example: three pending updates expand the parent, create the node on first use,
                ' and set its badge to 3 with a tooltip built from that count.
                If dictUpdateSoft.Count > 0 Then
                    If _NodeLocalSoft.IsExpanded = False Then
                        _NodeLocalSoft.Expand()
                    End If

                    Dim Node As tbTreeNode
                    ' The node is created only when this lookup finds none, so repeated events
                    ' reuse one node.
                    Node = Me._application.MainTreeView.Nodes(Page.Name)

                    If Node Is Nothing Then
                        Node = _NodeLocalSoft.ChildNodes.Add(0, Page.Name, Language.GetString("common_updateavaible"), False, False, My.Resources.TreeNode_Upgrade)
                        ' The SoftwareForm is registered under the same Page.Name as the new node.
                        Me._application.AddForm2MainContainer(New SoftwareForm(Me._application, FunctionKey.FUNCTION_SHOW_LOCAL_SOFT_UPDATE, Page.Name, False, False))
                        _NodeLocalSoft.ShowPlusMinus = True
                    End If

                    ' The node keeps the sending page in its Tag.
                    Node.Tag = sender
                    Node.NodeCountNumber = dictUpdateSoft.Count
                    Node.ShowToolTip(String.Format(Language.GetString("localsoftui_treenode_updatecount"), dictUpdateSoft.Count), Node.Width - 10, (Node.Height / 2), 3000)
                Else
                    Dim Node As tbTreeNode = _application.MainTreeView.Nodes(Page.Name)

                    If Node Is Nothing Then Exit Sub

                    ' An empty string clears the count badge rather than showing zero.
                    Node.NodeCountNumber = ""
                    Node.ShowToolTip(Language.GetString("localsoftui_treenode_noupdate"), Node.Width - 10, (Node.Height / 2), 3000)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same badge rule as above: a positive count shows the number, while zero or a negative
        ''' count clears it. Nothing happens if the page has no node yet.
        ''' </summary>
        Private Sub HandleSoftwareCategoryUpdateCountEvent(ByVal sender As Object, ByVal nCount As Integer)
            Dim Page As LocalSoftUpdateForm = sender
            Dim child As tbTreeNode = _application.MainTreeView.Nodes(Page.Name)

            If child Is Nothing Then Exit Sub

            If nCount > 0 Then
                child.NodeCountNumber = nCount
            Else
                child.NodeCountNumber = ""
            End If
        End Sub

        Private Sub btnSelectDeviceType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectDeviceType.Click
            Dim selectName As String

            ' LoadFilterItems runs first, before deviceFamilies is read below.
            LoadFilterItems()
            menuDeviceType.Items.Clear()
            ' The All entry always comes first. Each family entry is named "menuDeviceType" plus
            ' the enum member name, and these names are what btnSelectDeviceType.Tag is matched
            ' against below.
            menuDeviceType.Items.Add(Language.GetString("common_all"), Nothing, AddressOf SelectDeviceTypeCb).Name = "menuDeviceTypeAll"
            menuDeviceType.Items.Add(New ToolStripSeparator)

            If deviceFamilies.Contains(UIDeviceFamily.UIDeviceFamilyPhone) Then
                menuDeviceType.Items.Add("iPhone", Nothing, AddressOf SelectDeviceTypeCb).Name = "menuDeviceType" + UIDeviceFamily.UIDeviceFamilyPhone.ToString
            End If

            If deviceFamilies.Contains(UIDeviceFamily.UIDeviceFamilyPad) Then
                menuDeviceType.Items.Add("iPad", Nothing, AddressOf SelectDeviceTypeCb).Name = "menuDeviceType" + UIDeviceFamily.UIDeviceFamilyPad.ToString
            End If

            If deviceFamilies.Contains(UIDeviceFamily.Universal) Then
                menuDeviceType.Items.Add(Language.GetString("deviceuniversal"), Nothing, AddressOf SelectDeviceTypeCb).Name = "menuDeviceType" + UIDeviceFamily.Universal.ToString
            End If

            ' Example: if Tag names the iPad entry but no iPad family is present, the key is
            ' missing and All is checked instead. An empty Tag also falls back to All.
            selectName = btnSelectDeviceType.Tag
            If String.IsNullOrEmpty(selectName) OrElse Not menuDeviceType.Items.ContainsKey(selectName) Then
                CType(menuDeviceType.Items("menuDeviceTypeAll"), ToolStripMenuItem).Checked = True
            Else
                CType(menuDeviceType.Items(selectName), ToolStripMenuItem).Checked = True
            End If

            ' Opens the menu directly below the clicked button.
            menuDeviceType.Show(CType(sender, Control), New Point(0, sender.Height))
        End Sub
    End Class
End Namespace
