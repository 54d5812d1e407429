' Reacts to devices being plugged in and unplugged, in both normal mode and recovery mode. The
' main form binds at most one device of each kind at a time and passes each change on to
' device-aware controls in pnlFormContainer and to open forms that accept it. Normal-mode events
' run directly in OnConnectionChanged. Recovery events enter through OnRecoveryConnectionChanged,
' which marshals them to OnRecoveryConnectionChangedImpl on the UI thread. Both paths lock on the
' same object and share mDevice and mRecoveryDevice. A new device is taken only when neither field
' is set.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports quameVik.Messages
Imports quameVik.AppUnion

Namespace quameVik
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

#Region " Members "

    ''' <summary>
    ''' Both handlers lock on the object this field holds, so normal and recovery events serialize
    ''' their reads and writes of mDevice and mRecoveryDevice.
    ''' </summary>
    Private mRecoveryDeviceLockObject As Object

#End Region

#Region "OnConnectionChanged"
    ''' <summary>
    ''' When only mRecoveryDevice is set, neither branch runs, so normal-mode events are ignored
    ''' until the recovery device leaves.
    ''' </summary>
    Private Sub OnConnectionChanged(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)
        If Not hasHandle() Then Return    ' 检查主窗体
        Try
            '如果手机还在枚举过程中，则不处理它的插入和拔出事件。
            Dim dev As iPhoneDevice = e.Device
            ' Returning here, or at the hasHandle check, also skips SendMobileDisconnectAction at
            ' the end.
            If dev.ConnectMode = ConnectMode.Enumerating Then Return
            Dim lockObj As Object = mRecoveryDeviceLockObject
            SyncLock lockObj
                If mDevice Is Nothing AndAlso mRecoveryDevice Is Nothing Then '表示程序里没有挂载任何一个手机
                    ' ExistAppliedDevice decides the insert. If it rejects the device, only
                    ' welcome forms without a device get OnDisconnect. If it accepts it, the
                    ' device is bound and announced.
                    If e.Action = DeviceAction.Insert Then '当手机插入，去程序里寻找比较是否有是同一台
                        If Not ExistAppliedDevice(e.Device) Then
                            ' OpenForms is copied first because the handlers called below may open
                            ' or close forms, and changing the collection during For Each would
                            ' throw.
                            Dim formList As List(Of Windows.Forms.Form) = New List(Of Windows.Forms.Form)
                            For Each saveForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms()
                                formList.Add(saveForm)
                            Next
                            For Each iForm As Windows.Forms.Form In formList
                                If TypeOf iForm Is frmWelcome Then
                                    Dim welcomeForm As frmWelcome = CType(iForm, frmWelcome)
                                    If welcomeForm.mDevice Is Nothing Then
                                        welcomeForm.OnDisconnect(e.Device)
                                    End If
                                End If
                            Next
                            formList.Clear()
                        Else '存在这台了，那么开始处理主窗体相关的事件
                            ' Once mDevice is set, every later event takes the ElseIf branch and
                            ' is only checked as a possible removal of this device.
                            Me.mDevice = e.Device
                            '执行Ui相关线程，显示Ui相关语言
                            Me.SetPanelWelcome(False)
                            My.Forms.frmTray.ShowBalloonTip(Me.Language.GetString(32107) + Me.mDevice.DeviceName)
                            '执行用户区第一次加载数据
                            '查询当前容器
                            Dim contrList As List(Of Control) = New List(Of Control)
                            ' The container's controls are snapshotted for the same reason as the
                            ' forms: a handler may add or remove them.
                            For Each savecontrol As Control In Me.pnlFormContainer.Controls
                                contrList.Add(savecontrol)
                            Next
                            For Each iControl As Control In contrList
                                If TypeOf iControl Is frmDeviceBase AndAlso CType(iControl, frmDeviceBase).CheckResponse(e) Then
                                    CType(iControl, frmDeviceBase).OnConnect(e.Device)
                                End If
                            Next
                            contrList.Clear()

                            Dim formlist2 As List(Of Windows.Forms.Form) = New List(Of Windows.Forms.Form)
                            For Each saveform As Windows.Forms.Form In Windows.Forms.Application.OpenForms()
                                formlist2.Add(saveform)
                            Next

                            ' Forms are scanned separately from the container's controls. A
                            ' RingMakerForm is told through RingMakerBeginBack rather than
                            ' OnConnect, unless it is also a frmDeviceBase.
                            For Each iForm As Windows.Forms.Form In formlist2
                                If TypeOf iForm Is frmDeviceBase AndAlso CType(iForm, frmDeviceBase).CheckResponse(e) Then
                                    CType(iForm, frmDeviceBase).OnConnect(e.Device)
                                End If
                                '判断他是不是铃声制作窗体
                                If TypeOf iForm Is RingMakerForm Then
                                    If CType(iForm, RingMakerForm).CheckResponse(e) Then
                                        '开始通知刷新
                                        CType(iForm, RingMakerForm).RingMakerBeginBack(e.Device)
                                    End If
                                End If
                            Next
                            formlist2.Clear()
                        End If
                    End If

                ElseIf mDevice IsNot Nothing Then '有挂载一个手机，在程序还有
                    '寻找当前拔出的设备
                    If Not ExistAppliedDevice(mDevice) OrElse (e.Device.SerialNumber = mDevice.SerialNumber AndAlso e.Action = DeviceAction.Remove) Then '序列号相同的情况下
                        '向用户区发送移除
                        Me.SendFunction(FunctionKey.DeviceDisconnect, "")
                        '置空
                        mDevice = Nothing
                        ' Removal fires when ExistAppliedDevice no longer accepts the bound
                        ' device, or when a Remove event's serial matches it. An unrelated
                        ' device's removal leaves the binding alone. By now the user area has
                        ' already been sent DeviceDisconnect.
                        Me.SetPanelWelcome(True)
                        '判断程序里是否还有其他手机在，如果没有则关闭
                        If Not ProcForm.Instance.CheckMainFormIsOnlyOne Then
                            ' The form closes when CheckMainFormIsOnlyOne returns False. Otherwise
                            ' it stays open, notifies its listeners and tries to bind another
                            ' device.
                            Me.Close()
                        Else  '容器里还有其他窗体，那么开始查询开始查询当前容器
                            Dim contrList As List(Of Control) = New List(Of Control)
                            For Each iControl As Control In Me.pnlFormContainer.Controls
                                contrList.Add(iControl)
                            Next
                            '从容器里查询UserControl
                            For Each iControl As Control In contrList
                                If TypeOf iControl Is frmDeviceBase AndAlso CType(iControl, frmDeviceBase).CheckResponse(e) Then
                                    CType(iControl, frmDeviceBase).OnDisconnect(e.Device)
                                End If
                            Next
                            contrList.Clear()
                            Dim formList As List(Of Windows.Forms.Form) = New List(Of Windows.Forms.Form)
                            For Each iForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms()
                                formList.Add(iForm)
                            Next
                            For Each iform As Windows.Forms.Form In formList
                                If TypeOf iform Is frmDeviceBase AndAlso CType(iform, frmDeviceBase).CheckResponse(e) Then
                                    Dim base3 As frmDeviceBase = CType(iform, frmDeviceBase)
                                    base3.OnDisconnect(e.Device)
                                End If
                                If TypeOf iform Is RingMakerForm AndAlso CType(iform, RingMakerForm).CheckResponse(e) Then
                                    ' A RingMakerForm is not disconnected. It only records the
                                    ' departed device in SaveOnDevice.
                                    CType(iform, RingMakerForm).SaveOnDevice = e.Device
                                End If
                            Next
                            formList.Clear()
                            '开始重新加载一个新的手机
                            If MobileDeviceManager.Instance().ConnectedDevices.Count > 0 Then
                                ' Example: with two phones still connected, the one at index 0 is
                                ' passed in as a synthetic Insert. The recursive call re-enters
                                ' the same lock, which Monitor allows on the same thread. Because
                                ' mDevice is now Nothing, it runs the insert branch if
                                ' mRecoveryDevice is also Nothing. SendMobileDisconnectAction then
                                ' runs twice along this path.
                                Dim newphone As iPhoneDevice = MobileDeviceManager.Instance().ConnectedDevices(0)
                                Dim temp2 As New ConnectionChangedEventArgs(newphone, 0, DeviceAction.Insert)
                                OnConnectionChanged(Nothing, temp2)
                            End If
                        End If
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so the event source never sees a failure from
            ' this handler.
            Welmero.CoreFoundation.Common.Log(ex.ToString)
        End Try
        ' This runs after every event that reached the Try, whether or not any device binding
        ' changed.
        SendMobileDisconnectAction()
    End Sub

#End Region

#Region "OnRecovery"
    Public Sub OnRecoveryConnectionChanged(ByVal sender As Object, ByVal args As RecoveryConnectionChangedEventArgs) Implements IApplication.OnRecoveryConnectionChanged
        ' BeginInvoke needs a created handle, so the calling thread pumps messages until one
        ' exists. It blocks for as long as that takes.
        While Not Me.IsHandleCreated
            Windows.Forms.Application.DoEvents()
        End While
        ' Handling is queued to the UI thread, so this method returns before
        ' OnRecoveryConnectionChangedImpl runs.
        Me.BeginInvoke(New RecoveryConnectionChangedCallback(AddressOf OnRecoveryConnectionChangedImpl), sender, args)
    End Sub

    Private Sub OnRecoveryConnectionChangedImpl(ByVal c As Object, ByVal e As RecoveryConnectionChangedEventArgs)
        ' The form may have closed between queuing and execution, so the handle is checked again.
        If Me.hasHandle = False Then Return

        Try
            Dim lockObj As Object = mRecoveryDeviceLockObject
            SyncLock lockObj
                ' A recovery device is bound only when no device of either kind is held. An insert
                ' arriving while one is held matches neither branch and is dropped.
                If mDevice Is Nothing AndAlso mRecoveryDevice Is Nothing Then '程序里没有别的设备，即第一第二个手机是恢复模式
                    '判断他是插入，拔出
                    If e.Action = DeviceAction.Insert Then  '如果插入,则程序只插入第一个恢复模式手机
                        ' Setting mRecoveryDevice blocks later normal-mode events too, because
                        ' OnConnectionChanged's first branch needs both fields empty.
                        mRecoveryDevice = e.Device
                        '执行插入代码
                        '执行Ui相关线程，显示Ui相关语言
                        My.Forms.frmTray.ShowBalloonTip(Me.Language.GetString(32108) + mRecoveryDevice.SerialNumber)
                        '执行操作
                        ' 查询当前容器
                        For Each iControl As Control In Me.pnlFormContainer.Controls
                            ' 从容器里查询UserControl
                            If TypeOf iControl Is frmDeviceBase AndAlso CType(iControl, frmDeviceBase).CheckResponseRecovery(e) Then
                                CType(iControl, frmDeviceBase).OnRecoverConnect(e.Device)
                            End If
                        Next
                        For Each iForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms()
                            If TypeOf iForm Is frmDeviceBase AndAlso CType(iForm, frmDeviceBase).CheckResponseRecovery(e) Then
                                CType(iForm, frmDeviceBase).OnRecoverConnect(e.Device)
                            End If
                        Next
                    Else
                        ' Exit Sub leaves through the SyncLock and Try blocks, so the lock is
                        ' released. A Remove with nothing bound does nothing.
                        Exit Sub
                    End If
                ElseIf Not mRecoveryDevice Is Nothing AndAlso e.Device.SerialNumber = mRecoveryDevice.SerialNumber AndAlso e.Action = DeviceAction.Remove Then
                    ' Only a Remove whose serial matches the bound recovery device clears it.
                    ' Unlike the normal path, no other connected device is looked up afterwards.
                    mRecoveryDevice = Nothing
                    '寻找当前拔出的设备
                    '如果序列号相同，则执行移除的代码
                    If Not ProcForm.Instance.CheckMainFormIsOnlyOne Then
                        ' The close rule is the same as for normal devices: the form closes only
                        ' when CheckMainFormIsOnlyOne returns False.
                        Me.Close()
                    Else '容器里还有其他窗体，那么开始查询开始查询当前容器
                        '从容器里查询UserControl
                        For Each iControl As Control In Me.pnlFormContainer.Controls
                            If TypeOf iControl Is frmDeviceBase AndAlso CType(iControl, frmDeviceBase).CheckResponseRecovery(e) Then
                                CType(iControl, frmDeviceBase).OnRecoverDisconnect(e.Device)
                            End If
                        Next
                        For Each iForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                            If TypeOf iForm Is frmDeviceBase AndAlso CType(iForm, frmDeviceBase).CheckResponseRecovery(e) Then
                                CType(iForm, frmDeviceBase).OnRecoverDisconnect(e.Device)
                            End If
                        Next
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            ' As in OnConnectionChanged, failures are logged and swallowed so a notification error
            ' does not escape the UI-thread callback.
            Common.Log(ex.ToString)
        End Try
    End Sub
#End Region
End Class
End Namespace
