' Lays out the device summary's name row, shows the capacity and detail views, handles entering
' and leaving recovery and disconnecting, and fills the device name, image and version labels.
' GetDeviceInfo stamps mDeviceInfo with a new key, start time, MAC and login uid, then stops
' progress, saves and reloads history, and raises the loaded notification. dt_History is shared
' state: GetDeviceHistoryInfoColumns creates or empties it, and ShowDetail passes it to each new
' detail window. UpdateDeviceInfo reads from mDeviceInfo when no device is connected, and from
' mDevice otherwise.
Imports System.Threading
Imports System.Text
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Device.iPhone
Imports Welmero.Device.iPod
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase


    Private capacityShow As DeviceCapacityShow

#Region "事件"

    Private _browserEx As frmDetail
    Private dt_History As DataTable
    Private threadIP As System.Threading.Thread

#End Region

#Region "方法"

    ''' <summary>
    ''' Chains the buttons left to right: rename 20 px after the panel, detail 10 px after rename,
    ''' disconnect 10 px after detail. Each is centred on the one before with integer division, so a
    ''' 24 px label and a 20 px button give a 2 px offset.
    ''' </summary>
    Private Sub setControlBounds(ByVal sender As Object, ByVal e As System.EventArgs)
        btnRename.Location = New System.Drawing.Point(Me.pnlChangeDeviceName.Right + 20, lblNameValue.Top + _
                                                      (lblNameValue.Height - Me.btnRename.Height) \ 2)

        btnDetail.Location = New System.Drawing.Point(btnRename.Right + 10, btnRename.Top + (btnRename.Height - btnDetail.Height) \ 2)
        btnDisconnect.Location = New System.Drawing.Point(btnDetail.Right + 10, _
                                                           btnDetail.Top + (btnDetail.Height - btnDisconnect.Height) \ 2)
        ' Widens the panel to reach the detail button's right edge and sets its height to the
        ' disconnect button's height.
        If btnDetail.Right - lblNameValue.Right > pnlChangeDeviceName.Width Then
            Me.pnlChangeDeviceName.Size = New Drawing.Size(Me.btnDetail.Right - Me.pnlChangeDeviceName.Left, Me.btnDisconnect.Height)
        End If

        ' Runs after any resize because it uses the panel's final height, so the panel's bottom
        ' sits 2 px below the name label's bottom.
        Me.pnlChangeDeviceName.Location = New Point(Me.lblNameValue.Left, Me.lblNameValue.Bottom - Me.pnlChangeDeviceName.Height + 2)
    End Sub

    ''' <summary>
    ''' In recovery mode this button leaves recovery, and it does nothing if there is no recovery
    ''' object. Otherwise it asks before putting the connected device into recovery.
    ''' </summary>
    Private Sub btn_EntryRecovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EntryRecovery.Click
        If Me.mIsRecoveryMode Then
            If Not Me.mDeviceRecovery Is Nothing Then
                Me.mDeviceRecovery.ExitRecovery()
            End If
            Exit Sub
        End If

        If Me.mDevice Is Nothing Then
            Exit Sub
        End If

        If iPhoneDeviceHelper.CanEnterRecovery(Me.mDevice) Then
            If MessageBox.Show(Language.GetString("dlg.msg.useritunestoinstall"), _
               Language.GetString("dlg.caption.information"), MessageBoxButtons.YesNo, _
               MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                mDevice.DeviceEnterRecovery()
                ' After the request the button is relabelled and disabled, so it cannot be clicked
                ' again from this handler.
                Me.btn_EntryRecovery.Text = Language.GetString("main.label.connectingtoitunes")
                btn_EntryRecovery.Enabled = False
            End If
        End If
    End Sub

#End Region

    Private Sub ShowCapacity(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ctlSummary.Visible = False
        Me.ctlCapacity.Visible = True
        ' The capacity instance is fetched for the current device and may be Nothing, in which
        ' case loading is skipped.
        Me.capacityShow = DeviceCapacityShow.GetInstance(Me.mDevice)
        If Not Me.capacityShow Is Nothing Then
            Me.capacityShow.LoadCapacity(True)
        End If
        If Common.RunInChina Then
            ' RunWorkerAsync throws if the worker is already running, so a repeat call while it is
            ' busy is ignored.
            If Not Me.bgwTui.IsBusy Then
                Me.bgwTui.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub ShowDetail(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The previous detail window is closed and disposed first, so only one stays open.
        If Not Me._browserEx Is Nothing Then
            Me._browserEx.Close()
            Me._browserEx.Dispose()
        End If
        Me._browserEx = New frmDetail(Me.mApplication, Me.dt_History)
        Me._browserEx.StartPosition = FormStartPosition.CenterParent
        Me._browserEx.Show(Me.mApplication)
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        If tbMessageBox.Show(Me.mApplication, Language.GetString("dlg.msg.removedevicedata"), Language.GetString("dlg.caption.information"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' A normal device is removed and the method returns, so the recovery object is removed
        ' only when no normal device exists.
        If Not Me.mDevice Is Nothing Then
            MobileDeviceManager.Instance.OnRemoveDevice(Me.mDevice, 0)
            Exit Sub
        End If
        If Not Me.mDeviceRecovery Is Nothing Then
            Welmero.Device.MobileDeviceManager.Instance.OnRemoveDeviceRecovery(Me.mDeviceRecovery)
        End If
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        Try
            ' An unfinished IP thread is aborted. The field is cleared only in that case, and any
            ' exception is ignored so the form still closes.
            If Not Me.threadIP Is Nothing Then
                If Me.threadIP.ThreadState = System.Threading.ThreadState.Stopped Then
                Else
                    Me.threadIP.Abort()
                    Me.threadIP = Nothing
                End If
            End If
        Catch ex As System.Exception

        End Try
    End Sub

#Region "工具"

    Private Sub GetDeviceInfo()
        Dim iPod As Welmero.Components.IPluginLogin

        Try
            With Me.mDeviceInfo
                .Key = Guid.NewGuid.ToString
                .startTime = Now
                .mac = Common.GetMacAddress
                ' Uid is 0 when the login plugin is missing or its Uid is empty.
                iPod = CType(Me.GetPlugin(GetType(Welmero.Components.IPluginLogin).FullName), Welmero.Components.IPluginLogin)

                If iPod Is Nothing OrElse String.IsNullOrEmpty(iPod.Uid) Then
                    .uid = 0
                Else
                    ' A non-numeric Uid makes CInt throw. The catch keeps the fields already set
                    ' and skips the rest.
                    .uid = CInt(iPod.Uid)
                End If
            End With
        Catch ex As System.Exception

        End Try

        ' These steps run whether or not the block above failed.
        Me.StopProgress()
        Me.SaveDeviceHistory(Me.mDeviceInfo)
        Me.LoadDeviceHistory()
        Me.OnDeviceInfoLoaded(Me.mDeviceInfo)
    End Sub

#Region "读取历史记录"

    Private Sub GetDeviceHistoryInfoColumns()
        ' The first call creates two string columns, Key and uid. Later calls only clear the rows,
        ' so the same table object stays shared with detail windows.
        If Me.dt_History Is Nothing Then
            Me.dt_History = New DataTable
            With Me.dt_History
                .Columns.Add("Key", GetType(System.String))
                .Columns.Add("uid", GetType(System.String))
            End With
        Else
            Me.dt_History.Rows.Clear()
        End If
    End Sub

#End Region

#End Region

    Private Sub UpdateDeviceInfo()
        Dim strSoftwareStatus As String

        If (Me.mDevice Is Nothing) Then
            Me.lblNameValue.Text = Me.mDeviceInfo.DeviceName
            Me.txtNameValue.Text = Me.lblNameValue.Text
            Me.pbDevice.Image = GetProductImage(mDeviceInfo.ProductType, mDeviceInfo.DeviceColor)
            Me.lblVersion.Text = String.Format(Language.GetString("main.label.version_format"), mDeviceInfo.ProductVersion, GetProductBuildVersionString(Me, mDeviceInfo.ProductType))
        Else
            strSoftwareStatus = String.Empty
            ' The plug-device check comes before the jailbreak check. Only a plug device without
            ' AppSync shows the AppSync button, and this method never hides it again.
            If (iPhoneDeviceHelper.IsPlugDevice(mDevice)) Then
                If (iPhoneDeviceHelper.CheckAppSyncInstall(mDevice)) Then
                    strSoftwareStatus = "main.label.appsyninstalled"
                Else
                    strSoftwareStatus = "main.label.appsyninstall"
                    Me.btnAppSync.Visible = True
                End If
            ElseIf (iPhoneDeviceHelper.IsJailbreak(mDevice)) Then
                strSoftwareStatus = "main.label.jailbreak"
            Else
                strSoftwareStatus = "main.label.nojailbreak"
            End If
            Me.lblNameValue.Text = mDevice.DeviceName
            ' The format takes the build version, the product build string and the translated
            ' status text, in that order.
            Me.lblVersion.Text = String.Format(Language.GetString("main.label.version_format_device"), iPhoneDeviceHelper.GetProductBuildVersion(mDevice), GetProductBuildVersionString(Me, mDevice.ProductType), Language.GetString(strSoftwareStatus))
            Me.pbDevice.Image = GetProductImage(mDevice.ProductType, mDevice.DeviceColor)
        End If
    End Sub

End Class
End Namespace
