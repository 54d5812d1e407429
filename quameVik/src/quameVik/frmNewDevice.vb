' Shows a small topmost notice in the bottom-right of the primary screen when a device connects,
' then hides it again. Callers go through the shared ShowDevice, which lazily creates one shared
' form and passes the device to ShowNewDevice. ShowNewDevice runs on the UI thread, fills the icon
' and text, starts mTimer and shows the form. When the timer elapses, the form hides. The open
' button stops the timer, hides the form and opens a MainForm if the stored device is still
' connected.
Imports Welmero.Device
Imports System.Threading
Namespace quameVik
Public Class frmNewDevice
    Inherits Welmero.Components.PNGControlForm
    Private Shared mLocker As Object = New Object
    Private Shared mInstance As frmNewDevice
    Private mDevice As iPhoneDevice
    Private mTimer As System.Timers.Timer

    ''' <summary>
    ''' Lets ShowNewDevice re-invoke itself on the UI thread with its device argument.
    ''' </summary>
    Private Delegate Sub NewDeviceHandler(ByVal device As iPhoneDevice)

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnOpen.tbText = Language.GetString("LANG_FRMNEWDEVICE_BTNOPEN_TEXT")

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Stops the timer first so the auto-hide does not fire after the user has acted.
        Me.mTimer.Stop()
        Me.Hide()
        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            Dim frm As New MainForm()
            Dim frmMain As Form = ProcForm.Instance().GetMainForm()
            If frmMain IsNot Nothing Then
                frm.StartPosition = FormStartPosition.Manual
                ' Offsets the new window from the main form, e.g. a main form at (100, 200) places
                ' it at (235, 225).
                frm.Location = New Point(frmMain.Left + 135, frmMain.Top + 25)

            End If
            frm.Show()
        End If

    End Sub

    Private Sub ShowNewDevice(ByVal device As iPhoneDevice)

        ' Calls from a background thread are marshalled onto the form's own thread before any
        ' control is touched.
        If Me.InvokeRequired Then
            Me.Invoke(New NewDeviceHandler(AddressOf ShowNewDevice), device)
        Else
            Try
                Me.mDevice = device

                If device.ConnectMode = ConnectMode.usb Then
                    Me.picIcon.Image = My.Resources.welcome_new_usb

                Else
                    Me.picIcon.Image = My.Resources.welcome_new_wifi

                End If

                Dim strDeviceType As String = String.Empty
                ' Matches a case-insensitive prefix, checking "iPad" first; any other product type
                ' falls through to the iPod text.
                If device.ProductType.StartsWith("iPad", StringComparison.OrdinalIgnoreCase) Then
                    strDeviceType = "DEVICE_MANAGE_DIALOG_TITLE_PRODUCT_TYPE_IPAD"


                ElseIf device.ProductType.StartsWith("iPhone", StringComparison.OrdinalIgnoreCase) Then
                    strDeviceType = "DEVICE_MANAGE_DIALOG_TITLE_PRODUCT_TYPE_IPHONE"
                Else
                    strDeviceType = "DEVICE_MANAGE_DIALOG_TITLE_PRODUCT_TYPE_IPOD"

                End If

                Me.lblName.Text = String.Format(Language.GetString("FrmNewDevice_DeviceConnect_Text"), device.DeviceName, Language.GetString(strDeviceType))
                Me.lblConnected.Text = Language.GetString("MainForm_ShowNewDevice_Connected")
                Me.btnOpen.tbText = Language.GetString("LANG_FRMNEWDEVICE_BTNOPEN_TEXT")
                Me.mTimer.Start()
                Me.TopMost = True
                Me.Show()

            Catch ex As Exception
                '程序主窗体退出，此时不在处理
            End Try
        End If

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Dim s As Screen = System.Windows.Forms.Screen.PrimaryScreen
        ' Anchors the form 2 pixels from the right and 1 pixel from the bottom of the working
        ' area, above the taskbar.
        Me.Location = New Point(s.WorkingArea.Right - Me.Width - 2, s.WorkingArea.Bottom - Me.Height - 1)

    End Sub
    Public Shared Sub ShowDevice(ByVal device As iPhoneDevice)
        ' The second check inside the lock stops two threads from each creating a form.
        If mInstance Is Nothing Then
            SyncLock mLocker
                If mInstance Is Nothing Then
                    mInstance = New frmNewDevice
                End If
            End SyncLock
        End If
        mInstance.ShowNewDevice(device)
    End Sub
    Private Sub mTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Me.HideForm()
    End Sub

    Private Sub HideForm()
        ' Elapsed may arrive off the UI thread, so Hide is marshalled the same way.
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf HideForm))

        Else
            Me.Hide()

        End If

    End Sub

End Class
End Namespace
