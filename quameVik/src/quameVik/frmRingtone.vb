' Builds and drives the ringtone window's tree: a "Library" group holding a local-ringtone node
' (only when RunInChina) and a device node whose caption follows the connection state. A
' frmRingtoneLocal panel is embedded in pnlContainer and brought forward when the local node is
' selected. Connect, disconnect and device-rename events rewrite the device node's caption.
' ReloadDetailOthers rebuilds the device's single child node and then restores the earlier
' selection by node name. Sync flags and the local ringtone count are pushed onto nodes, with the
' count marshalled onto the UI thread when needed.
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmRingtone

    Private Const NODE_LIBRARY As String = "Library"
    Private Const NODE_DEVICE As String = "Device"
    Private Const NODE_LOCAL As String = "Local Ringtone"

    ''' <summary>
    ''' Only assigned in InitTreeView when RunInChina, so it stays Nothing otherwise;
    ''' SetLocalNodeInSync checks for that.
    ''' </summary>
    Private mNodeLibrary As tbTreeNode
    ''' <summary>
    ''' Created once in CheckInit and reused, so later CheckInit calls only refresh its
    ''' import-to-device state for the current device.
    ''' </summary>
    Private mRingtoneLocal As frmRingtoneLocal

    ''' <summary>
    ''' Lets SetLocalMusicCount re-invoke itself on the UI thread.
    ''' </summary>
    Private Delegate Sub SetLocalMusicCountHandler(ByVal count As Integer)

    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        If mRingtoneLocal Is Nothing Then mRingtoneLocal = New frmRingtoneLocal(mApplication, Me)
        mRingtoneLocal.SetImportToDeviceStatus(Me.mDevice)

        ' The media count is only loaded in the mode where the library node is built.
        If (Welmero.CoreFoundation.Common.RunInChina) Then
            mRingtoneLocal.LoadMediaCount(mNodeLibrary, Welmero.Device.MediaKind.Ringtone)
        End If
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Welmero.CoreFoundation.Utility.AddForm2Panel(mRingtoneLocal, pnlContainer, False)

        ' Outside China mode there is no library node, so the tree is hidden and the panel fills
        ' the form.
        If Not Welmero.CoreFoundation.Common.RunInChina Then
            Me.tvwDevice.Visible = False
            pnlContainer.Dock = DockStyle.Fill
        End If

        ' An existing device child is selected; a connected device with no children only gets a
        ' caption; with no device the library node is selected.
        If Me.mDevice IsNot Nothing AndAlso Me.mNodeDevice.ChildNodes.Count <> 0 Then
            Me.tvwDevice.SelectedNode = Me.mNodeDevice.ChildNodes(0)
        ElseIf Me.mDevice IsNot Nothing Then
            Me.mNodeDevice.Text = String.Format("{0} - {1}", Language.GetString("Connected"), Me.mDevice.DeviceName)
        Else
            Me.tvwDevice.SelectedNode = mNodeLibrary
            Me.mNodeDevice.Text = Language.GetString("Media Browser")
        End If

        If Me.mDevice IsNot Nothing Then
            ' Removing before adding keeps repeated initialisation from attaching the handler
            ' twice and firing duplicate caption updates.
            RemoveHandler Me.mDevice.DeviceNameChanged, AddressOf tvwDevice_DeviceNameChanged
            AddHandler Me.mDevice.DeviceNameChanged, AddressOf tvwDevice_DeviceNameChanged
        End If
    End Sub

    Protected Overrides Sub InitTreeView()
        Dim device As String

        MyBase.InitTreeView()
        Me.tvwDevice.SuspendLayout()

        If Welmero.CoreFoundation.Common.RunInChina Then
            Dim cg As New tbTreeNode(NODE_LIBRARY, Language.GetString("Library"), Color.FromArgb(119, 143, 178), True)
            cg.Margin = New Padding(0, 10, 0, 0)
            tvwDevice.Nodes.Add(cg)

            mNodeLibrary = New tbTreeNode(NODE_LOCAL, Language.GetString("Local Ringtone"))
            mNodeLibrary.NodeIcon = My.Resources.tvw_ringtone_2
            mNodeLibrary.NodeIconState = ImageState.Checked
            cg.ChildNodes.Add(mNodeLibrary)
        End If

        ' The caption defaults to "Media Browser" and becomes "Connected - <name>" when a device
        ' is present.
        device = Language.GetString("Media Browser")

        If Me.mDevice IsNot Nothing Then
            device = String.Format("{0} - {1}", Language.GetString("Connected"), Me.mDevice.DeviceName)
        End If

        mNodeDevice = New tbTreeNode(NODE_DEVICE, device, Color.FromArgb(119, 143, 178), True)

        Me.tvwDevice.Nodes.Add(mNodeDevice)

        Me.tvwDevice.ResumeLayout()
    End Sub

    Private Sub tvwDevice_DeviceNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim device As String = String.Format("{0} - {1}", Language.GetString("Connected"), Me.mDevice.DeviceName)

        Me.mNodeDevice.Text = device
    End Sub


    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)

        ' This uses the "[Connected] name" form, while the rename handler and the init code use
        ' "Connected - name".
        Me.mNodeDevice.Text = String.Format("[{0}] {1}", Language.GetString("Connected"), device.DeviceName)

        ' Remove-then-add keeps reconnects from stacking the rename handler on mDevice.
        RemoveHandler Me.mDevice.DeviceNameChanged, AddressOf tvwDevice_DeviceNameChanged
        AddHandler Me.mDevice.DeviceNameChanged, AddressOf tvwDevice_DeviceNameChanged
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)

        ' Outside China mode there is nothing left to show without a device, so the form closes.
        If Not Welmero.CoreFoundation.Common.RunInChina Then
            Me.Close()
            Exit Sub
        End If

        ' Clearing the device children can leave no selection; in that case the library node is
        ' selected and SetPanel(False) is called.
        Me.mNodeDevice.ChildNodes.Clear()

        Me.mNodeDevice.Text = Language.GetString("Media Browser")
        If Me.tvwDevice.SelectedNode Is Nothing Then
            Me.tvwDevice.SelectedNode = Me.mNodeLibrary
            Me.SetPanel(False)
        End If
    End Sub

    Protected Overrides Sub ReloadDetailOthers()
        Dim selName As String = String.Empty
        Dim blnSel As Boolean

        If mDevice IsNot Nothing Then
            ' The selected node's name is saved so the same node can be found again after the
            ' device child is rebuilt.
            If Me.tvwDevice.SelectedNode IsNot Nothing Then selName = Me.tvwDevice.SelectedNode.Name

            Me.tvwDevice.SuspendLayout()

            Me.mNodeDevice.ChildNodes.Clear()

            ' The device child is recreated on every reload with a fixed 33-pixel height.
            Dim cecl As tbTreeNode = Me.CreateTreeNode(mType)

            With cecl
                .UserDefineHeight = True
                .Height = 33
                .NodeIcon = My.Resources.tvw_ringtone_2
                .NodeIconState = ImageState.Checked
            End With

            Me.mNodeDevice.ChildNodes.Add(cecl)

            Me.tvwDevice.ResumeLayout()
        End If

        If Me.tvwDevice.Nodes.Count > 0 Then
            blnSel = False

            Dim cdn2 As tbTreeNode

            ' Top-level nodes and their children are searched; a selection that is no longer
            ' found falls through to ChildNodes(0).
            For Each cdn2 In Me.tvwDevice.Nodes
                If cdn2.Name = selName Then
                    blnSel = True

                    Me.tvwDevice.SelectedNode = cdn2
                    Exit For
                End If
                For Each cdnChild As tbTreeNode In cdn2.ChildNodes
                    If cdnChild.Name = selName Then
                        blnSel = True
                        Me.tvwDevice.SelectedNode = cdnChild
                        Exit For
                    End If
                Next
                If blnSel Then Exit For
            Next

            If (blnSel = False) Then
                ' For example, if "Local Ringtone" was selected, the child search finds it again;
                ' any unmatched name selects the first device child.
                Me.tvwDevice.SelectedNode = Me.mNodeDevice.ChildNodes(0)
            End If
        End If
    End Sub


    Protected Overrides Sub OnSelectedIndexChanged(ByVal node As Welmero.Components.tbTreeNode)
        MyBase.OnSelectedIndexChanged(node)

        ' Only the local node is handled here; the base handles the other nodes.
        If node.Name = NODE_LOCAL Then
            If mRingtoneLocal.Visible = False Then
                mRingtoneLocal.Show()
            End If

            mRingtoneLocal.BringToFront()
        End If
    End Sub

    Public Sub SetLocalNodeInSync(ByVal blnSync As Boolean)
        If Me.mNodeLibrary Is Nothing Then Exit Sub
        Me.mNodeLibrary.InSync = blnSync
        ' DoEvents lets the node repaint its sync state right away during long synchronous work.
        System.Windows.Forms.Application.DoEvents()
    End Sub


    Public Sub AddRingtone(ByVal strRingtone() As String)
        ' Only the first device child receives the ringtones; when the device has no children,
        ' nothing is synced.
        If mNodeDevice.ChildNodes.Count > 0 Then
            mNodeDevice.ChildNodes(0).InSync = True
            Me.SyncToDevice(New MediaEventArgs(strRingtone, mNodeDevice.ChildNodes(0), SharePodLib.Parsers.iTunesDB.MediaType.iPhoneRingtone))
        End If
    End Sub

    Public Sub SetLocalMusicCount(ByVal count As Integer)
        If (Me.InvokeRequired) Then
            ' Invoke blocks until the UI thread has set the count.
            Me.Invoke(New SetLocalMusicCountHandler(AddressOf SetLocalMusicCount), count)
        Else
            Me.mNodeLibrary.NodeNumber = count
        End If
    End Sub

    Protected Overrides Sub SetInSync(ByVal blnSync As Boolean)
        MyBase.SetInSync(blnSync)

        ' The device node may not exist yet, or may have no children after a disconnect, so the
        ' flag is only set when a first child is present.
        If Me.mNodeDevice Is Nothing OrElse Me.mNodeDevice.ChildNodes.Count <= 0 Then Exit Sub

        Me.mNodeDevice.ChildNodes(0).InSync = blnSync
    End Sub
End Class
End Namespace
