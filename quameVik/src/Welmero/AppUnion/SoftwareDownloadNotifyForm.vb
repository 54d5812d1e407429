' Shows downloaded packages one at a time from a queue and lets the user install the current one
' on connected devices, skip it, or switch to the main window. AddPackage puts packages in the
' queue, and HandlePackage takes the next one out into thisPackage and refreshes the icon, name,
' size/version and badge. After an install or skip, the handlers call HandlePackage again, or
' close the form once the queue is empty. The badge counts the shown package plus those waiting,
' and the Next link appears only when that count exceeds one.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Public Class SoftwareDownloadNotifyForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Holds packages still waiting. The package on screen has already been taken out and lives in
    ''' thisPackage.
    ''' </summary>
    Private queuePackage As Queue(Of PackageInfo)
    Private _app As IApplication
    ''' <summary>
    ''' Stays Nothing until HandlePackage runs with a non-empty queue. The install and view handlers
    ''' return early while it is Nothing.
    ''' </summary>
    Private thisPackage As PackageInfo
    ''' <summary>
    ''' Number of seconds left before the form closes itself. Each timer tick lowers it by one.
    ''' </summary>
    Private cTime As Integer
    Private thumSize As Size

#Region "inner methods"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' Shows the first queued package before deciding which link to offer.
        Me.HandlePackage()
        ' With at least one device that has an identifier, the form offers Install and stays open.
        ' Otherwise it counts down and closes.
        If Me.HasConnectedDevice() Then
            Me.lblText.Text = Me.Language.GetString("download_software_success")
            Me.lblInstall.Visible = True
            Me.lblCloseTime.Visible = False
        Else
            Me.TimerToClose.Start()
            Me.lblInstall.Visible = False
            Me.lblCloseTime.Visible = True
        End If

        Me.BringToFront()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.lblText.Text = Me.Language.GetString("downloading")
        Me.lblViewAll.Text = Me.Language.GetString("exit_simple")
        Me.lblInstall.Text = Me.Language.GetString("install")
        Me.lblNext.Text = Me.Language.GetString("next_one")
    End Sub

    ''' <summary>
    ''' Only devices with a non-empty identifier count as install targets.
    ''' </summary>
    Private Sub lblInstall_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblInstall.LinkClicked
        Dim dev As IMobileDeviceManager
        dev = CType(CType(Me._app, IServiceProvider).GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)

        Dim listDevice As New List(Of iPhoneDevice)
        For Each _device As iPhoneDevice In dev.ConnectedDevices
            If _device.Identifier.Length > 0 Then
                listDevice.Add(_device)
            End If
        Next

        ' With exactly one identified device, the package is installed at once and the form moves
        ' on. For example, three connected devices with two identified gives a count of two, so
        ' the branch below shows the device menu instead.
        If listDevice.Count = 1 Then
            Me.InstallOneClick(listDevice(0))

            If Me.queuePackage.Count = 0 Then
                Me.Close()
            Else
                Me.HandlePackage()
            End If
        ElseIf dev.ConnectedDevices.Count > 1 Then
            ' Passing False opens the menu just above the Install label rather than at the cursor.
            Me.ShowMenuDevice(False, dev)
        End If
    End Sub

    ''' <summary>
    ''' A Tag of "AllDevice" installs on every identified device. Any other Tag holds one
    ''' identifier, and only the first device matching it gets the install.
    ''' </summary>
    Private Sub menu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim deviceService As IMobileDeviceManager
        deviceService = CType(CType(Me._app, IServiceProvider).GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)

        If deviceService IsNot Nothing Then
            ' This loop skips devices without an identifier, so every identified device gets the install.
            If CType(sender, ToolStripMenuItem).Tag IsNot Nothing AndAlso CType(sender, ToolStripMenuItem).Tag = "AllDevice" Then
                For Each dev As iPhoneDevice In deviceService.ConnectedDevices
                    If dev.Identifier.Length > 0 Then
                        Me.InstallOneClick(dev)
                    End If
                Next
            Else
                For Each dev As iPhoneDevice In deviceService.ConnectedDevices
                    If dev.Identifier = CType(sender, ToolStripMenuItem).Tag Then
                        Me.InstallOneClick(dev)
                        Exit For
                    End If
                Next
            End If
        End If

        ' Moves on after the install, or closes when nothing is left.
        If Me.queuePackage.Count = 0 Then
            Me.Close()
        Else
            Me.HandlePackage()
        End If
    End Sub

    ''' <summary>
    ''' Skips the current package without installing it.
    ''' </summary>
    Private Sub lblNext_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblNext.LinkClicked
        If Me.queuePackage.Count = 0 Then
            Me.Close()
        Else
            Me.HandlePackage()
        End If
    End Sub

    Private Sub lblViewAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblViewAll.LinkClicked
        If Me.thisPackage Is Nothing Then
            Return
        End If

        ' Selects the tree node keyed "cmdCenter". The cast below requires _app to be a MainForm,
        ' and any other type throws.
        _app.MainTreeView.SelectedNode = _app.MainTreeView.Nodes("cmdCenter")

        With CType(_app, MainForm)
            If .WindowState = FormWindowState.Minimized Then
                .WindowState = FormWindowState.Normal
            End If

            .Show()
            .Activate()
            .BringToFront()
        End With
    End Sub

    Private Sub TimerToClose_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerToClose.Tick
        ' The text shows cTime before it drops. Starting at 5, the ticks show 5, 4, 3, 2, 1, and
        ' the form closes on the fifth tick when cTime reaches 0.
        Me.lblCloseTime.Text = String.Format(Me.Language.GetString("close_countdown"), Me.cTime)
        Me.cTime -= 1

        If Me.cTime <= 0 Then
            Me.Close()
        End If
    End Sub

    Private Sub NotifyForm_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Utility.SetRegionRect(Me, 1, 1, 2, 2, 0)
    End Sub

    Private Sub ShowMenuDevice(ByVal showAtCursor As Boolean, ByVal dev As IMobileDeviceManager)
        ' Rebuilds the menu on every call so it matches the devices connected right now.
        Me.menuDevice.Items.Clear()

        If dev IsNot Nothing Then
            Dim menuAll As New ToolStripMenuItem(Me.Language.GetString("all_device"))
            menuAll.Tag = "AllDevice"
            ' Removing the handler before adding it keeps each item to a single Click
            ' subscription.
            RemoveHandler menuAll.Click, AddressOf menu_Click
            AddHandler menuAll.Click, AddressOf menu_Click
            Me.menuDevice.Items.Add(menuAll)

            Me.menuDevice.Items.Add(New ToolStripSeparator())

            ' A disabled "no device" entry appears only when nothing at all is connected.
            If dev.ConnectedDevices.Count = 0 Then
                Dim menuNoDevice As New ToolStripMenuItem(Me.Language.GetString("not_find_device"))
                menuNoDevice.Enabled = False
                Me.menuDevice.Items.Add(menuNoDevice)
            End If

            Dim menu As ToolStripMenuItem

            For Each _device As iPhoneDevice In dev.ConnectedDevices
                If _device.Identifier.Length = 0 Then
                    Continue For
                End If

                menu = New ToolStripMenuItem(_device.DeviceName)
                menu.Image = CType(_device, DeviceFunction).FuncDeviceIcon()
                menu.Tag = _device.Identifier
                RemoveHandler menu.Click, AddressOf menu_Click
                AddHandler menu.Click, AddressOf menu_Click
                Me.menuDevice.Items.Add(menu)
            Next
        End If

        If showAtCursor Then
            Me.menuDevice.Show(Cursor.Position)
        Else
            ' Lifts the menu above the label by the height of all items after the first, plus the
            ' label's height. Every item is sized like Items(0). For example, 4 items of 22 px and
            ' a 20 px label give 3*22+20 = 86 px. The menu's right edge lines up with the label's
            ' right edge.
            Dim longSize As Integer = (Me.menuDevice.Items.Count - 1) * Me.menuDevice.Items(0).Height + Me.lblInstall.Height
            Me.menuDevice.Show(Me.lblInstall, New Point(Me.lblInstall.Width - Me.menuDevice.Width, -longSize))
        End If
    End Sub

    Private Sub InstallOneClick(ByVal _device As iPhoneDevice)
        If thisPackage Is Nothing Then
            Return
        End If

        ' A blank or whitespace-only path skips both the install and the balloon message.
        If thisPackage.PackagePath.Trim().Length > 0 Then
            CType(_device, DeviceFunction).FuncInstallApplication(thisPackage.PackagePath)
            Me._app.SetMainBalloonTipText(thisPackage.Name & " " & Me.Language.GetString("install_success"), 2, True)
        End If
    End Sub

    Private Sub HandlePackage()
        ' On an empty queue the current package stays shown.
        If Me.queuePackage.Count <= 0 Then
            Return
        End If

        Me.thisPackage = Me.queuePackage.Dequeue()

        If Me.thisPackage IsNot Nothing Then
            If Me.thisPackage.AppIcon Is Nothing Then
                ' Uses a built-in download image when the package has no icon.
                Me.btnIconSmall.tbIconImage = Utility.GetThumbnail(My.Resources.download_software_40, thumSize)
            Else
                Me.btnIconSmall.tbIconImage = Utility.GetThumbnail(Me.thisPackage.AppIcon, thumSize)
            End If

            ' Adds one so the badge also counts the package now on screen.
            Me.btnIconSmall.tbBadgeNumber = Me.queuePackage.Count + 1

            If String.IsNullOrEmpty(thisPackage.Name) Then
                ' Falls back to the file name without its extension when the package has no name.
                Me.lblIPAName.Text = Path.GetFileNameWithoutExtension(thisPackage.PackagePath)
            Else
                Me.lblIPAName.Text = thisPackage.Name
            End If

            ' Puts a space between the two values only when both are present. For example, "1.2"
            ' with an empty size shows just "1.2".
            If String.IsNullOrEmpty(thisPackage.Version) OrElse String.IsNullOrEmpty(thisPackage.FileSizeDisplay) Then
                Me.lblSizeAndVersion.Text = thisPackage.Version & thisPackage.FileSizeDisplay
            Else
                Me.lblSizeAndVersion.Text = thisPackage.Version & " " & thisPackage.FileSizeDisplay
            End If
        End If

        HandleNextLinkLabel()
    End Sub

    Private Function HasConnectedDevice() As Boolean
        Dim result As Boolean = False
        Dim dev As IMobileDeviceManager
        dev = CType(CType(Me._app, IServiceProvider).GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)

        ' Returns True as soon as any device has a non-empty identifier, although the loop still
        ' finishes.
        For Each _device As iPhoneDevice In dev.ConnectedDevices
            If _device.Identifier.Length > 0 Then
                result = True
            End If
        Next

        Return result
    End Function

#End Region

    Private Sub HandleNextLinkLabel()
        ' The link shows only when at least one package waits behind the one displayed.
        lblNext.Visible = (btnIconSmall.tbBadgeNumber > 1)
    End Sub

    Public Sub AddPackage(ByVal pkg As PackageInfo)
        If pkg IsNot Nothing Then
            Me.queuePackage.Enqueue(pkg)
            ' For example, with one package shown and none waiting, adding one makes the queue
            ' count 1 and the badge 2, which reveals Next. A Nothing package is ignored, but the
            ' link state is still refreshed.
            Me.btnIconSmall.tbBadgeNumber = Me.queuePackage.Count + 1
        End If

        Me.HandleNextLinkLabel()
    End Sub

End Class
End Namespace
