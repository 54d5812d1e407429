' Hosts the app-management screen: a tree of nodes on one side and a panel of stacked child forms
' on the other, where each form's Name equals the name of the tree node that shows it.
' InitTreeView builds the library nodes and their forms. CheckInit adds the device nodes and forms
' when a device is present, and OnDisconnect tears them down again. Selecting a node brings the
' matching form to the front, records its FunctionKey and shows that key's cached status text.
' Child forms report back through UpdateNodeNumber, UpdateNodeInSync and ShowInfoMsg, which reach
' tree nodes through GetNodeByKey.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Public Class frmApp
    ''' <summary>
    ''' These names serve both as tree node names and as child form names. prCheckChanged picks the
    ''' first panel control whose name is a prefix of the node name, so a new name that begins with
    ''' another form's name could route to the wrong form.
    ''' </summary>
    Private Const Library As String = "library"
    Private Const LocalApp As String = "localapp"
    Private Const LocalUpdate As String = "localupdate"
    Private Const LocalFavourite As String = "localfavourite"
    Private Const LocalOldApp As String = "localoldapp"

    ''' <summary>
    ''' The group node is found by this name in ResetDeviceNode. It is created either as a "no
    ''' device" placeholder in InitTreeView or with the device's name in CheckInit.
    ''' </summary>
    Private Const DeviceGroup As String = "device"
    Private Const DeviceApp As String = "deviceapp"
    Private Const DeviceUpdate As String = "deviceupdate"

    Private Const FileSharing As String = "filesharing"

    ''' <summary>
    ''' The library forms are kept in fields because prCheckChanged and ChangeFavouriteStateByInfo
    ''' call methods on them. The device forms are not kept here and are found again by Name in
    ''' pnlContainer.
    ''' </summary>
    Private m_LocalAppForm As frmLocalApp
    Private m_LocalUpdateForm As frmUpdate
    Private m_LocalFavouriteForm As frmLocalApp
    Private m_LocalOldAppForm As frmLocalApp
    ''' <summary>
    ''' Latest status text per function key, written by ShowInfoMsg and read back when a node is
    ''' selected, so that switching views restores that view's label. Entries for the device keys
    ''' are dropped on disconnect.
    ''' </summary>
    Private m_InfoTable As New Dictionary(Of Welmero.CoreFoundation.FunctionKey, String)
    ''' <summary>
    ''' Set only by prCheckChanged. ShowInfoMsg and IsNodeChecked compare against it to learn which
    ''' view is in front.
    ''' </summary>
    Private m_CurrentFunctionKey As Welmero.CoreFoundation.FunctionKey

    Private m_DeviceNode As tbTreeNode
    Public mIsFavouriteNeedReload As Boolean
    Public mIsOldAppNeedReload As Boolean

    ''' <summary>
    ''' The local app node, kept so that GoToLocalNode can select it without a lookup.
    ''' </summary>
    Private m_BookmarkNode As tbTreeNode

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lblInfo.Text = Language.GetString("OTHER_020")
    End Sub

    ''' <summary>
    ''' The library group and its four children are built before their forms are added to the panel.
    ''' The device group appears here only as a placeholder when no device is known.
    ''' </summary>
    Protected Overrides Sub InitTreeView()
        Dim groupNode, tmpNode As tbTreeNode
        Dim currentTime As DateTime
        Me.tvwApp.SuspendLayout()
        currentTime = Now
        groupNode = New tbTreeNode(Library, Language.GetString("P1_LIBRARY"), Color.Black, True)
        tvwApp.Nodes.Add(groupNode)
        With groupNode
            m_BookmarkNode = .ChildNodes.Add(New tbTreeNode(LocalApp, Language.GetString("APPLICATION_002")))
            m_BookmarkNode.NodeIcon = My.Resources.tvw_apps_2
            m_BookmarkNode.NodeIconState = ImageState.Hover

            tmpNode = .ChildNodes.Add(New tbTreeNode(LocalUpdate, Language.GetString("APPLICATION_006")))
            tmpNode.NodeIcon = My.Resources.tvw_update_2
            tmpNode.NodeIconState = ImageState.Hover
            tmpNode = .ChildNodes.Add(New tbTreeNode(LocalOldApp, Language.GetString("APPLICATION_010")))
            tmpNode.NodeIcon = My.Resources.tvw_apps_2
            tmpNode.NodeIconState = ImageState.Hover
            tmpNode = .ChildNodes.Add(New tbTreeNode(LocalFavourite, Language.GetString("P1_TVW_B5")))
            tmpNode.NodeIcon = My.Resources.tvw_myfav_2
            tmpNode.NodeIconState = ImageState.Hover
        End With

        ' Each form gets this form as its parent and its node name as its identity, and that name
        ' is what prCheckChanged matches against the selected node.
        m_LocalAppForm = New frmLocalApp(Me.mApplication, Me, Me.mDevice, LocalApp, FunctionKey.LI_LOCALAPP)
        Utility.AddForm2Panel(m_LocalAppForm, Me.pnlContainer, False)
        currentTime = Now
        m_LocalUpdateForm = New frmUpdate(Me.mApplication, Me, Me.mDevice, LocalUpdate, False)
        Utility.AddForm2Panel(m_LocalUpdateForm, Me.pnlContainer, False)
        currentTime = Now
        m_LocalOldAppForm = New frmLocalApp(Me.mApplication, Me, Me.mDevice, LocalOldApp, FunctionKey.LI_OLDVER_APP)
        Utility.AddForm2Panel(m_LocalOldAppForm, Me.pnlContainer, False)
        currentTime = Now
        m_LocalFavouriteForm = New frmLocalApp(Me.mApplication, Me, Me.mDevice, LocalFavourite, FunctionKey.LI_LOCALFAVOURITEAPP)
        Utility.AddForm2Panel(m_LocalFavouriteForm, Me.pnlContainer, False)
        currentTime = Now

        ' Creating the placeholder here lets CheckInit reuse m_DeviceNode and only retitle it once
        ' a device exists.
        If Me.mDevice Is Nothing Then
            m_DeviceNode = New tbTreeNode(DeviceGroup, Language.GetString("P1_DEVICE_NONE"), Color.Black, True)
            tvwApp.Nodes.Add(m_DeviceNode)
        End If
        currentTime = Now
        Me.tvwApp.ResumeLayout()
    End Sub

    ''' <summary>
    ''' With a device, the group is retitled with the device name, its three children are rebuilt,
    ''' the device forms are added and row 1 of tpnlContent is opened to 200. Without a device, that
    ''' row is collapsed to 0.
    ''' </summary>
    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        Dim currentTime As DateTime
        currentTime = Now
        Me.tvwApp.SuspendLayout()

        Dim tmpNode As tbTreeNode
        Dim tmpstr As String
        Dim mfrmFileSharing As frmFile
        If Not Me.mDevice Is Nothing Then
            tmpstr = String.Format("{0} ({1})", Language.GetString("P1_LABEL_DRAG"), Me.mDevice.DeviceName)
            If m_DeviceNode Is Nothing Then
                m_DeviceNode = New tbTreeNode(DeviceGroup, tmpstr, Color.Black, True)
                tvwApp.Nodes.Add(m_DeviceNode)
            Else
                m_DeviceNode.Text = tmpstr
            End If

            With m_DeviceNode
                ' The children are cleared first so that running CheckInit again on the same group
                ' does not duplicate the three device nodes.
                m_DeviceNode.ChildNodes.Clear()
                tmpNode = .ChildNodes.Add(New tbTreeNode(DeviceApp, Language.GetString("REFRESH")))
                tmpNode.NodeIcon = My.Resources.tvw_apps_2
                tmpNode.NodeIconState = ImageState.Hover
                tmpNode = .ChildNodes.Add(New tbTreeNode(DeviceUpdate, Language.GetString("SETTING_002")))
                tmpNode.NodeIcon = My.Resources.tvw_update_2
                tmpNode.NodeIconState = ImageState.Hover
                tmpNode = .ChildNodes.Add(New tbTreeNode(FileSharing, Language.GetString("P1_LIBRARY_D2")))
                tmpNode.NodeIcon = My.Resources.tvw_filesharing_2
                tmpNode.NodeIconState = ImageState.Hover
            End With

            ' These forms are not stored. RemoveDeviceForms later finds them by their names
            ' DeviceApp, DeviceUpdate and FileSharing.
            Dim tmpFrmDevice As New frmDeviceApp(Me.mApplication, Me, Me.mDevice, DeviceApp)
            Utility.AddForm2Panel(tmpFrmDevice, Me.pnlContainer, False)
            currentTime = Now
            Dim tmpFrmDeviceUpdate As New frmUpdate(Me.mApplication, Me, Me.mDevice, DeviceUpdate, True)
            Utility.AddForm2Panel(tmpFrmDeviceUpdate, Me.pnlContainer, False)

            currentTime = Now
            mfrmFileSharing = New frmFile(Me.mApplication, Me.mDevice, FileFormType.FileSharing)
            ' frmFile is not given a node name in its constructor, so its Name is set here to make
            ' it reachable from the FileSharing node and from RemoveDeviceForms.
            mfrmFileSharing.Name = FileSharing
            mfrmFileSharing.tbParent = Me
            Utility.AddForm2Panel(mfrmFileSharing, Me.pnlContainer, False)

            currentTime = Now
            ' Row 1 is sized only while a device is present; OnDisconnect sets it back to 0.
            Me.tpnlContent.RowStyles(1).SizeType = SizeType.Absolute
            Me.tpnlContent.RowStyles(1).Height = 200
        Else
            Me.tpnlContent.RowStyles(1).SizeType = SizeType.Absolute
            Me.tpnlContent.RowStyles(1).Height = 0
        End If

        ' A default node is chosen only when nothing is selected yet, so calling CheckInit again
        ' keeps the user's current view.
        If tvwApp.SelectedNode Is Nothing Then
            ' A connected phone opens the phone's app list first, which also serves a pending install request.
            ' Action is reset to None so the request is used only once.
            If Not Me.mDevice Is Nothing Then
                mApplication.Action = ActionFuncType.None
                Me.tvwApp.SelectedNode = Me.tvwApp.Nodes(DeviceApp)
            Else
                Me.tvwApp.SelectedNode = Me.tvwApp.Nodes(LocalApp)
            End If
        End If
        Me.tvwApp.ResumeLayout()
        currentTime = Now
    End Sub


    ''' <summary>
    ''' Removing the handler before adding it leaves exactly one subscription however often this
    ''' runs. In VB, RemoveHandler for a handler that is not attached does nothing.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        If Not Me.mDevice Is Nothing Then
            RemoveHandler mDevice.DeviceNameChanged, AddressOf prDeviceNameChanged
            AddHandler mDevice.DeviceNameChanged, AddressOf prDeviceNameChanged
        End If
    End Sub

    ''' <summary>
    ''' The selection is moved off a device node before those nodes and forms are removed, so the
    ''' visible view switches to the local app form, which survives. The cached device messages are
    ''' then dropped so that a later device does not show stale text.
    ''' </summary>
    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        Dim oldSelect As String
        oldSelect = Me.tvwApp.SelectedNode.Name()
        If oldSelect = DeviceApp OrElse oldSelect = DeviceUpdate OrElse oldSelect = FileSharing Then
            Me.tvwApp.Nodes(LocalApp).Checked = True
        End If
        ResetDeviceNode()
        RemoveDeviceForms()

        If m_InfoTable.ContainsKey(FunctionKey.LI_DEVICE_APP) Then
            m_InfoTable.Remove(FunctionKey.LI_DEVICE_APP)
        End If
        If m_InfoTable.ContainsKey(FunctionKey.LI_DEVICE_APPUPDATE_INSTALLABLE) Then
            m_InfoTable.Remove(FunctionKey.LI_DEVICE_APPUPDATE_INSTALLABLE)
        End If
        If m_InfoTable.ContainsKey(FunctionKey.LI_FILESHARING) Then
            m_InfoTable.Remove(FunctionKey.LI_FILESHARING)
        End If
        Me.tpnlContent.RowStyles(1).SizeType = SizeType.Absolute
        Me.tpnlContent.RowStyles(1).Height = 0
    End Sub

    ''' <summary>
    ''' Uses the same remove-then-add pattern as InitControls, so reconnecting does not stack
    ''' duplicate name-change handlers.
    ''' </summary>
    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
        RemoveHandler mDevice.DeviceNameChanged, AddressOf prDeviceNameChanged
        AddHandler mDevice.DeviceNameChanged, AddressOf prDeviceNameChanged
    End Sub

    ''' <summary>
    ''' If the tree has not been built yet, this waits two seconds once and retries. If the node
    ''' still does not exist, the selection is left unchanged.
    ''' </summary>
    Public Overrides Sub GoToLocalNode(ByVal actType As Welmero.Components.ActionFuncType)
        MyBase.GoToLocalNode(actType)
        If Me.m_BookmarkNode Is Nothing Then
            Utility.WaitSeconds(2)
        End If
        If Not Me.m_BookmarkNode Is Nothing Then
            Me.tvwApp.SelectedNode = Me.m_BookmarkNode
        End If
    End Sub

    ''' <summary>
    ''' Runs on every selection change. The first return skips the event for a node that is being
    ''' unchecked, so the work below happens once, for the newly checked node. For example, checking
    ''' "localupdate" matches the panel form named "localupdate", sets LI_LOCALAPPUPDATE, passes the
    ''' current device (possibly Nothing) to the update form, shows any cached text for that key,
    ''' and raises the form.
    ''' </summary>
    Private Sub prCheckChanged(ByVal c As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs) Handles tvwApp.SelectedIndexChanged
        If Not CType(e.Node, RadioButton).Checked Then
            Exit Sub
        End If
        Try
            Dim tmpContr, pnlControlObject As Control
            For Each pnlControlObject In Me.pnlContainer.Controls
                tmpContr = pnlControlObject
                If Not tmpContr Is Nothing Then
                    With tmpContr
                        If e.Node.Name.StartsWith(.Name) Then
                            Dim typeTitle As String
                            typeTitle = e.Node.Name
                            If typeTitle = LocalApp Then
                                m_CurrentFunctionKey = FunctionKey.LI_LOCALAPP
                            ElseIf typeTitle = LocalUpdate Then
                                m_CurrentFunctionKey = FunctionKey.LI_LOCALAPPUPDATE
                                m_LocalUpdateForm.ChangeConnectState(Me.mDevice)
                            ElseIf typeTitle = LocalFavourite Then
                                m_CurrentFunctionKey = FunctionKey.LI_LOCALFAVOURITEAPP
                                m_LocalFavouriteForm.SetViewInMyFavouriteStyle(True)
                            ElseIf typeTitle = LocalOldApp Then
                                m_CurrentFunctionKey = FunctionKey.LI_OLDVER_APP
                                m_LocalOldAppForm.SetViewInMyFavouriteStyle(True)
                            ElseIf typeTitle = DeviceApp Then
                                m_CurrentFunctionKey = FunctionKey.LI_DEVICE_APP
                            ElseIf typeTitle = DeviceUpdate Then
                                m_CurrentFunctionKey = FunctionKey.LI_DEVICE_APPUPDATE_INSTALLABLE
                            ElseIf typeTitle = FileSharing Then
                                m_CurrentFunctionKey = FunctionKey.LI_FILESHARING
                            End If
                            Dim tmpInfo As String
                            ' With no cached entry for the key, the label is cleared rather than
                            ' keeping the previous view's text.
                            tmpInfo = String.Empty
                            If Me.m_InfoTable.ContainsKey(Me.m_CurrentFunctionKey) Then
                                tmpInfo = Me.m_InfoTable(Me.m_CurrentFunctionKey)
                            End If
                            Me.mApplication.SetLabelText(FunctionKey.MSG_LABEL_CHANGED, tmpInfo)
                            ' Processes pending messages so the label change is painted before the
                            ' form switch.
                            Application.DoEvents()
                            If Not .Visible Then
                                ' A hidden form is sent to the back before Show, so it is not
                                ' placed over the current view until BringToFront raises it.
                                .SendToBack()
                                .Show()
                            End If
                            .BringToFront()
                            Exit For
                        End If
                    End With
                End If
            Next
        Catch ex As Exception
            ' A failure is only logged, and whatever form was already in front stays visible.
            Common.LogException("Exception occurs while changing forms. Details:" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Drops are refused while no device is attached. When a device is attached, file drops are
    ''' accepted; any other data leaves the effect at the value it arrived with.
    ''' </summary>
    Private Sub prDragEnter(ByVal c As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlDrop.DragEnter
        If Me.mDevice Is Nothing Then
            e.Effect = DragDropEffects.None
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub prDragDrop(ByVal c As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlDrop.DragDrop
        Dim tmpFiles As String()
        ' Each path is kept if its lowercased form ends in ".ipa" or ".sis", so "Game.IPA" is kept
        ' and "notes.txt" is skipped.
        tmpFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())

        Dim installList As List(Of String)
        installList = New List(Of String)
        Dim tmpFile As String
        For Each tmpFile In tmpFiles
            If tmpFile.ToLower.EndsWith(".ipa") OrElse tmpFile.ToLower.EndsWith(".sis") Then
                installList.Add(tmpFile)
            End If
        Next

        ' When nothing qualifies, the user gets an information message. When GetInstance yields
        ' Nothing, the files are silently not installed.
        If installList.Count > 0 Then
            Dim installer As iPhoneInstallHelper
            installer = iPhoneInstallHelper.GetInstance(Me.mDevice)
            If Not installer Is Nothing Then
                installer.InstallApplication(installList, False, False)
            End If
        Else
            tbMessageBox.Show(Me, Language.GetString("MSG_INSTALL_FILE_007"), Language.GetString("TIP"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Builds the same "label (device name)" text as CheckInit so the group title follows a rename
    ''' of the device.
    ''' </summary>
    Private Sub prDeviceNameChanged(ByVal c As Object, ByVal e As EventArgs)
        Dim newname As String
        newname = String.Format("{0} ({1})", Language.GetString("P1_LABEL_DRAG"), Me.mDevice.DeviceName)
        Me.m_DeviceNode.Text = newname
    End Sub

    ''' <summary>
    ''' Only the children are removed. The group node itself stays with the "no device" title so
    ''' that CheckInit can reuse it through m_DeviceNode.
    ''' </summary>
    Private Sub ResetDeviceNode()
        Dim deviceNode, childNode As tbTreeNode
        Me.tvwApp.SuspendLayout()
        deviceNode = Me.tvwApp.Nodes(DeviceGroup)
        If Not deviceNode Is Nothing Then
            deviceNode.Text = Language.GetString("P1_DEVICE_NONE")
            For Each childNode In deviceNode.ChildNodes
                Me.tvwApp.Nodes.Remove(childNode)
            Next
        End If
        Me.tvwApp.ResumeLayout()
    End Sub

    Private Sub RemoveDeviceForms()
        Dim currentForm As tbBaseGuiForm
        ' Walks the panel backwards so that removing a control does not shift the indexes still to
        ' be visited.
        For index As Integer = Me.pnlContainer.Controls.Count - 1 To 0 Step -1
            currentForm = CType(Me.pnlContainer.Controls(index), tbBaseGuiForm)
            Try
                ' Matches the three device form names exactly. Each matching form is taken out of
                ' the panel before it is closed.
                If String.Compare(currentForm.Name, DeviceApp) = 0 OrElse String.Compare(currentForm.Name, DeviceUpdate) = 0 OrElse String.Compare(currentForm.Name, FileSharing) = 0 Then
                    If Not currentForm.IsDisposed Then
                        Me.pnlContainer.Controls.Remove(currentForm)
                        currentForm.Close()
                    End If
                End If
            Catch ex As Exception
                ' The error is caught per control, so a failure on one form does not stop the
                ' others from being removed.
                Common.LogException("Exception occurs while removing forms. Details:" & ex.ToString())
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Maps six of the keys to tree nodes. Any other key, including LI_FILESHARING, yields Nothing,
    ''' and the callers then do nothing.
    ''' </summary>
    Private Function GetNodeByKey(ByVal key As FunctionKey) As tbTreeNode
        Dim tmpNode As tbTreeNode
        tmpNode = Nothing
        Select Case key
            Case FunctionKey.LI_LOCALAPPUPDATE
                tmpNode = Me.tvwApp.Nodes(LocalUpdate)
            Case FunctionKey.LI_LOCALAPP
                tmpNode = Me.tvwApp.Nodes(LocalApp)
            Case FunctionKey.LI_DEVICE_APP
                tmpNode = Me.tvwApp.Nodes(DeviceApp)
            Case FunctionKey.LI_DEVICE_APPUPDATE_INSTALLABLE
                tmpNode = Me.tvwApp.Nodes(DeviceUpdate)
            Case FunctionKey.LI_OLDVER_APP
                tmpNode = Me.tvwApp.Nodes(LocalOldApp)
            Case FunctionKey.LI_LOCALFAVOURITEAPP
                tmpNode = Me.tvwApp.Nodes(LocalFavourite)
        End Select
        Return tmpNode
    End Function

    Public Sub UpdateNodeNumber(ByVal key As FunctionKey, ByVal number As Integer)
        Dim tmpnode As tbTreeNode
        tmpnode = Me.GetNodeByKey(key)
        If Not tmpnode Is Nothing Then
            tmpnode.NodeNumber = number
        End If
    End Sub

    ''' <summary>
    ''' Calls DoEvents after setting the flag so the node's sync state repaints even while the
    ''' caller is busy.
    ''' </summary>
    Public Sub UpdateNodeInSync(ByVal key As FunctionKey, ByVal value As Boolean)
        Dim tmpnode As tbTreeNode
        tmpnode = Me.GetNodeByKey(key)
        If tmpnode IsNot Nothing Then
            tmpnode.InSync = value
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The text is always stored, overwriting earlier text for that key. It reaches the label at
    ''' once only when the key's view is the current one; otherwise it appears the next time that
    ''' node is selected.
    ''' </summary>
    Public Sub ShowInfoMsg(ByVal key As FunctionKey, ByVal strInfo As String)

        Me.m_InfoTable(key) = strInfo
        If Me.m_CurrentFunctionKey = key Then
            Me.mApplication.SetLabelText(FunctionKey.MSG_LABEL_CHANGED, strInfo)
        End If

    End Sub

    ''' <summary>
    ''' Forwards to the local app and old-version forms only; the favourites form is not called
    ''' here.
    ''' </summary>
    Public Sub ChangeFavouriteStateByInfo(ByVal info As Welmero.CoreFoundation.PackageInfo, ByVal value As Boolean)
        Me.m_LocalAppForm.ChangeFavouriteStateByInfo(info, value)
        Me.m_LocalOldAppForm.ChangeFavouriteStateByInfo(info, value)
    End Sub
    ''' <summary>
    ''' Reports whether the key's view was the last one selected. The function has no As clause, so
    ''' the Boolean is returned typed as Object.
    ''' </summary>
    Public Function IsNodeChecked(ByVal key As FunctionKey)
        Dim needChecked As Boolean
        needChecked = False
        If Me.m_CurrentFunctionKey = key Then
            needChecked = True
        End If
        Return needChecked
    End Function


End Class
End Namespace
