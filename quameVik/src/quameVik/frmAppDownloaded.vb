' Presents downloaded app packages one at a time from a queue and installs the package on display
' onto connected devices. UpdateIcon takes the next package from the queue into _curPackage and
' refreshes the icon, name, version and size text, and badge. AddPackage appends packages,
' marshalling to the UI thread when needed. Every install path and the Next link end by showing
' the next queued package or closing the form once the queue is empty. If no device with an
' identifier is connected when the controls initialize, the install link is hidden and a countdown
' closes the form.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Public Class frmAppDownloaded
    ''' <summary>
    ''' Holds the packages still waiting. The package on display has already been dequeued, so the
    ''' badge is this count plus one.
    ''' </summary>
    Private QueueOfPackageInfo As Queue(Of PackageInfo)
    Private _curPackage As PackageInfo
    ''' <summary>
    ''' Seconds left on the countdown. Each timer tick shows the value and then lowers it.
    ''' </summary>
    Private _msSecondsToClose As Integer

    Private _icosize As Size

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        UpdateIcon()

        ' A device counts as connected only if it reports a non-empty identifier, the same test
        ' the install paths use.
        If (Not HasDeviceConnected()) Then
            TimerToClose.Start()
            lblInstall.Visible = False
            lblCloseTime.Visible = True
        Else
            lblInstall.Visible = True
            lblCloseTime.Visible = False
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("STR_APPINSTALLER")
        Me.lblInstall.Text = Language.GetString("STR_INSTALL_NOW")

        Me.lblNext.Text = Language.GetString("STR_NEXT")
    End Sub


#Region "control events"
    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInstall.LinkClicked
        Dim mgr As MobileDeviceManager = MobileDeviceManager.Instance

        ' Only devices with an identifier are counted. One such device installs directly, several
        ' open the device menu, and none shows a message.
        Dim ls As New List(Of iPhoneDevice)
        For Each d In mgr.ConnectedDevices
            If d.Identifier.Length > 0 Then
                ls.Add(d)
            End If
        Next

        If (ls.Count = 1) Then
            Me._InstallIPA(ls(0))

            If (QueueOfPackageInfo.Count <> 0) Then
                Me.UpdateIcon()
            Else
                Me.Close()
            End If
        ElseIf (ls.Count > 1) Then
            Me.ShowMenuDevice(False, mgr)
        Else
            ' With no devices the form stays open on the same package, because nothing is dequeued
            ' or closed.
            tbMessageBox.Show(Language.GetString("STR_NO_DEVICES_CHOICE"), Language.GetString("STR_APPINSTALLER"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
    End Sub

    Private Sub OnTsmPopup(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mgr As MobileDeviceManager = MobileDeviceManager.Instance

        If mgr IsNot Nothing Then
            ' The "ALL_DEVICES" tag installs to every connected device with an identifier, as the menu
            ' lists them. Other tags hold a device identifier, and only the first match is used.
            If CType(sender, ToolStripMenuItem).Tag IsNot Nothing AndAlso CType(sender, ToolStripMenuItem).Tag = "ALL_DEVICES" Then
                For Each d In mgr.ConnectedDevices
                    If d.Identifier.Length > 0 Then
                        Me._InstallIPA(d)
                    End If
                Next
            Else
                For Each d In mgr.ConnectedDevices
                    ' The tag holds the identifier set in ShowMenuDevice. Exit For stops after the
                    ' first device that matches, so the package is installed once.
                    If (d.Identifier = CType(sender, ToolStripMenuItem).Tag) Then
                        Me._InstallIPA(d)

                        Exit For
                    End If
                Next
            End If
        End If

        If (QueueOfPackageInfo.Count <> 0) Then
            Me.UpdateIcon()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub lblNext_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNext.LinkClicked
        If (QueueOfPackageInfo.Count = 0) Then
            Me.Close()
        Else
            Me.UpdateIcon()
        End If
    End Sub

    Private Sub OnTimerToClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerToClose.Tick
        ' For example, a start value of 5 shows 5, 4, 3, 2 and 1 on successive ticks, and after
        ' the fifth tick it reaches 0 and the form closes.
        lblCloseTime.Text = String.Format(Language.GetString("MSG_FMT_CLOSE_IN_SECONDS"), _msSecondsToClose)
        _msSecondsToClose -= 1

        If (_msSecondsToClose <= 0) Then
            Me.Close()
        End If
    End Sub

    Private Sub frm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Utility.SetRegionRect(Me, 1, 1, 2, 2, 0)
    End Sub
#End Region

#Region "shared methods"

    ''' <summary>
    ''' Does nothing when the queue is empty. The form then keeps the package already shown, so
    ''' callers check the count and close the form instead.
    ''' </summary>
    Private Sub UpdateIcon()
        If (QueueOfPackageInfo.Count = 0) Then
            Return
        End If
        _curPackage = QueueOfPackageInfo.Dequeue()

        If (_curPackage Is Nothing) Then
            Return
        End If

        If (_curPackage.AppIcon Is Nothing) Then
            btnIconSmall.tbIconImage = Utility.GetThumbnail(My.Resources.app_icon_noapp, _icosize)
        Else
            btnIconSmall.tbIconImage = Utility.GetThumbnail(_curPackage.AppIcon, _icosize)
        End If

        ' For example, with three packages queued, this dequeues one and leaves two, so the badge
        ' shows 3.
        btnIconSmall.tbBadgeNumber = QueueOfPackageInfo.Count + 1

        lblIPAName.Text = _curPackage.Name
        If (lblIPAName.Text.Length = 0) Then
            ' When the package has no name, the file name of its path is used.
            lblIPAName.Text = Path.GetFileNameWithoutExtension(_curPackage.PackagePath)
        End If

        ' The two fields are separated by spaces only when both are present. Otherwise whichever
        ' field is non-empty is shown alone.
        If (_curPackage.Version.Length > 0 AndAlso _curPackage.FileSizeDisplay.Length > 0) Then
            Me.lblSizeAndVersion.Text = _curPackage.Version & "   " & _curPackage.FileSizeDisplay
        Else
            Me.lblSizeAndVersion.Text = _curPackage.Version & _curPackage.FileSizeDisplay
        End If

        Me.SetBackground()
    End Sub

    Private Sub SetBackground()
        If (Me.InvokeRequired) Then
            Me.Invoke(New System.Threading.ThreadStart(AddressOf Me.SetBackground))
        Else
            ' A badge above 1 means more packages wait behind the current one, so Next is shown
            ' only then.
            If btnIconSmall.tbBadgeNumber > 1 Then
                lblNext.Visible = True
            Else
                lblNext.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The "All devices" entry and a separator are always added first, and devices without an
    ''' identifier are skipped, matching the install handlers.
    ''' </summary>
    Private Sub ShowMenuDevice(ByVal bShowMore As Boolean, ByVal e As IMobileDeviceManager)
        menuDevice.Items.Clear()

        If (e IsNot Nothing) Then
            Dim miall As ToolStripMenuItem

            miall = New ToolStripMenuItem(Language.GetString("STR_ALL_DEVICES"))
            miall.Tag = "ALL_DEVICES"

            RemoveHandler miall.Click, AddressOf OnTsmPopup
            AddHandler miall.Click, AddressOf OnTsmPopup

            menuDevice.Items.Add(miall)

            menuDevice.Items.Add(New ToolStripSeparator())

            If (e.ConnectedDevices.Count = 0) Then
                Dim mi As ToolStripMenuItem

                mi = New ToolStripMenuItem(Language.GetString("STR_NO_DEVICES"))
                mi.Enabled = False
                menuDevice.Items.Add(mi)
            End If

            Dim d As iPhoneDevice
            Dim ts As ToolStripMenuItem

            For Each d In e.ConnectedDevices
                If d.Identifier.Length = 0 Then
                    Continue For
                End If

                ts = New ToolStripMenuItem(d.DeviceName)
                ts.Image = d.FuncDeviceIcon()

                ts.Tag = d.Identifier

                RemoveHandler ts.Click, AddressOf OnTsmPopup
                AddHandler ts.Click, AddressOf OnTsmPopup

                menuDevice.Items.Add(ts)
            Next
        End If

        If (bShowMore) Then
            menuDevice.Show(System.Windows.Forms.Cursor.Position)
        Else
            ' Places the menu above the install label. The menu height is estimated from the first
            ' item's height; for example, 4 items 22 high and a label 20 high give y = -(3*22+20)
            ' = -86.
            Dim p As Point = New Point(0, 0 - ((menuDevice.Items.Count - 1) * menuDevice.Items(0).Height + Me.lblInstall.Height))

            menuDevice.Show(Me.lblInstall, p)
        End If
    End Sub

    Private Sub _InstallIPA(ByVal d As iPhoneDevice)
        ' Nothing is installed when there is no current package or its path is blank after
        ' trimming.
        If _curPackage IsNot Nothing AndAlso _curPackage.PackagePath.Trim.Length > 0 Then
            d.FuncInstallApplication(_curPackage.PackagePath)
        End If
    End Sub

    Private Function HasDeviceConnected() As Boolean
        Dim d As iPhoneDevice

        For Each d In MobileDeviceManager.Instance.ConnectedDevices
            If d.Identifier.Length > 0 Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Sub AddPackage(ByVal pkg As PackageInfo)
        ' Calls from other threads are re-run on the UI thread, because the method touches the
        ' queue and the controls.
        If (Me.InvokeRequired) Then
            Me.Invoke(New Action(Of PackageInfo)(AddressOf Me.AddPackage), pkg)
            Return
        End If

        Me.QueueOfPackageInfo.Enqueue(pkg)

        btnIconSmall.tbBadgeNumber = QueueOfPackageInfo.Count + 1

        Me.SetBackground()
    End Sub
#End Region
End Class
End Namespace
