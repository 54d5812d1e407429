' Uploads usage records and device records in the background, and passes device connection events
' on to the main windows. A send runs on a background worker. It first clears out cached version
' records that are due, then sends a new record for the current session. After that it starts a
' second worker that uploads cached device records, and finally asks the device cache to send the
' installed software. A cached record is removed only once it counts as sent, and each cache is
' saved after its pass. On load the form subscribes to the device manager events, opens a main
' window and starts its timer.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports quameVik.Android.SMS
Imports quameVik.Android

Imports quameVik.Android.Model
Imports quameVik.Model
Imports quameVik.Android.App
Imports System.Threading
Imports System.Security.Cryptography

Namespace quameVik
Partial Public Class ProcForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Reference time that SendSoftUseState measures the elapsed minutes from.
    ''' </summary>
    Private dtDhSendZhushouStart As Date

    ''' <summary>
    ''' Holds the key of the most recent record built by GetSendVersionInfo.
    ''' </summary>
    Private tmpKey As String
    ''' <summary>
    ''' True when the platform is Win32NT; set on load.
    ''' </summary>
    Private bMatchWindowsOs As Boolean

    ''' <summary>
    ''' Returns early while the worker is busy, because calling RunWorkerAsync on a busy
    ''' BackgroundWorker throws. A request made during a run is dropped, not queued.
    ''' </summary>
    Private Sub SendZhuShouData()
        If Me.bgwSendData.IsBusy Then
            Exit Sub
        End If
        Me.bgwSendData.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, in this order: cached backlog first, then this session's record
    ''' sent directly without caching, then the device upload worker and the installed-software
    ''' send.
    ''' </summary>
    Private Sub bgwSendData_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSendData.DoWork
        Dim tTbVersionInfo As Welmero.CoreFoundation.tbVersionInfo

        Me.xbSendZhushouData()
        tTbVersionInfo = Me.GetSendVersionInfo()
        Me.SendData2380(tTbVersionInfo)

        Start2SendDeviceData()
        Dim tTbDeviceCache As Welmero.CoreFoundation.tbDeviceCache = tbDeviceCache.GetInstanse()
        tTbDeviceCache.SendInstalledSoft()
    End Sub

    ''' <summary>
    ''' Stores the minutes since dtDhSendZhushouStart as the last use state in the version cache and
    ''' saves it; any exception is ignored.
    ''' </summary>
    Private Sub SendSoftUseState()
        Dim changevalue As Integer
        Dim tmpVersionInfoCache As tbVersionInfoCache
        Try
            Dim ts As TimeSpan = Now.Subtract(dtDhSendZhushouStart)
            ' TotalMinutes is the whole span in minutes, truncated: 1 h 5 min gives 65. A negative
            ' span is stored as 1.
            changevalue = CInt(Math.Truncate(ts.TotalMinutes))

            If changevalue < 0 Then
                changevalue = 1
            End If

            tmpVersionInfoCache = tbVersionInfoCache.GetInstanse()
            tmpVersionInfoCache.AddLastSoftUseState(changevalue)
            tmpVersionInfoCache.Save()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the record for the current run from a new GUID key, machine and version details, the
    ''' login plugin's user id, and the run count and function mapping from the cached last use
    ''' state. An exception is caught, and the fields filled so far are returned, so the caller
    ''' never receives Nothing.
    ''' </summary>
    Private Function GetSendVersionInfo() As Welmero.CoreFoundation.tbVersionInfo
        Dim pluginLogin As IPluginLogin
        Dim versionInfo As New Welmero.CoreFoundation.tbVersionInfo()
        Try
            Dim versionInfoCache As tbVersionInfoCache = tbVersionInfoCache.GetInstanse()
            With versionInfo
                .Key = Guid.NewGuid().ToString("")
                tmpKey = .Key
                .Mac = Common.GetMacAddress()
                .Version = Common.GetSoftVersion()
                .osType = Common.GetOsType()

                pluginLogin = CType(Me.GetPlugin(GetType(IPluginLogin)), IPluginLogin)
                If pluginLogin IsNot Nothing AndAlso Not String.IsNullOrEmpty(pluginLogin.Uid) Then
                    ' CInt throws on a non-numeric Uid; the catch then returns the record with
                    ' startTime and the later fields left at their defaults.
                    .uid = CInt(pluginLogin.Uid)
                Else
                    .uid = 0
                End If

                .startTime = DateTime.Now
                ' When the status text is not a number, TryParse leaves Soft91Status at 0.
                Integer.TryParse(Common.Get91Status(), .Soft91Status)
                versionInfoCache.GetLastSoftUseState(.runTimes, .FunctionMapping)
            End With
        Catch ex As Exception

        End Try
        Return versionInfo
    End Function

    ''' <summary>
    ''' Same busy guard as SendZhuShouData: a call made during an upload is dropped.
    ''' </summary>
    Public Sub Start2SendDeviceData()
        If Me.bgwSendDeviceData.IsBusy Then
            Exit Sub
        End If
        Me.bgwSendDeviceData.RunWorkerAsync()
    End Sub
    Private Sub bgwSendDeviceData_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Me.xbSendDeviceData()
    End Sub

    ''' <summary>
    ''' Sends each cached device record except the upload-time entry, and collects the keys of
    ''' successful sends. Those keys are removed after the loop, so failed records stay cached for
    ''' the next run.
    ''' </summary>
    Private Sub xbSendDeviceData()
        Try

            ' Offline means nothing is sent and the cache is left as it is.
            If Not My.Computer.Network.IsAvailable Then
                Exit Sub
            End If

            Dim deviceInfoCache As tbDeviceInfoCache = tbDeviceInfoCache.GetInstanse()
            Dim iTBdevicecount As System.Collections.Generic.List(Of Welmero.CoreFoundation.tbDeviceInfo) = deviceInfoCache.Datas
            If iTBdevicecount IsNot Nothing AndAlso iTBdevicecount.Count > 0 Then
                Dim sendsucceedlist As New List(Of String)
                Dim successflag As Boolean = False
                For Each deviceinfo As Welmero.CoreFoundation.tbDeviceInfo In iTBdevicecount
                    If deviceinfo.Key = deviceInfoCache.UPLOADTIMEKEY Then
                        Continue For
                    End If
                    successflag = deviceinfo.SendDeviceData()
                    If successflag Then
                        sendsucceedlist.Add(deviceinfo.Key)
                    End If

                    Application.DoEvents()
                Next
                For Each strKey As String In sendsucceedlist
                    deviceInfoCache.RemoveCacheData(strKey)
                Next

                deviceInfoCache.Save()
            End If


            ' Clears the list returned by Datas and hands it to ReleaseObject once the cache has
            ' been saved.
            If iTBdevicecount IsNot Nothing Then
                iTBdevicecount.Clear()
                Me.ReleaseObject(iTBdevicecount, True, "")

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears out the cached version records only when they are due: more than 100 records, no
    ''' recorded flush time, or a last flush on an earlier calendar day. Example: last flush 23:50
    ''' yesterday, now 00:10, gives a date difference of 1 day, so it flushes. A flush at 08:00 and
    ''' a call at 22:00 the same day with 40 records gives no flush.
    ''' </summary>
    Private Sub xbSendZhushouData()
        Try

            If Not My.Computer.Network.IsAvailable Then
                Exit Sub
            End If
            Dim quameVikBllCache As tbVersionInfoCache = tbVersionInfoCache.GetInstanse()

            Dim iTBsendcount As System.Collections.Generic.List(Of Welmero.CoreFoundation.tbVersionInfo) = quameVikBllCache.Datas
            If iTBsendcount IsNot Nothing AndAlso iTBsendcount.Count > 0 Then

                Dim sendsucceedlist As New List(Of String)
                Dim lasttime As DateTime = quameVikBllCache.GetOutDataTime
                Dim nowTime As DateTime = Now
                Dim ts As TimeSpan = nowTime.Date.Subtract(lasttime.Date)

                ' For a Date, Nothing compares equal to DateTime.MinValue, so a cache that never
                ' stored a flush time always qualifies.
                If iTBsendcount.Count > 100 OrElse lasttime = Nothing OrElse ts.Days > 0 Then
                    For Each valueinfo As Welmero.CoreFoundation.tbVersionInfo In iTBsendcount
                        ' Skips the bookkeeping entries under UPLOADTIMEKEY and SOFTUSESTATEKEY,
                        ' which are not records to send.
                        If valueinfo.Key = quameVikBllCache.UPLOADTIMEKEY Then
                            Continue For
                        End If
                        If valueinfo.Key = quameVikBllCache.SOFTUSESTATEKEY Then
                            Continue For
                        End If

                        valueinfo.SendZhushouData()
                        ' After the send, a record leaves the cache when its runTimes is above 0
                        ' or its startTime falls on an earlier day. A zero-run record started
                        ' today stays for another attempt.
                        If valueinfo.runTimes > 0 Then
                            sendsucceedlist.Add(valueinfo.Key)
                        Else
                            nowTime = Now
                            Dim tmpTimespan As TimeSpan = nowTime.Date.Subtract((CType(valueinfo, Welmero.CoreFoundation.tbVersionInfo)).startTime.Date)
                            If tmpTimespan.Days > 0 Then
                                sendsucceedlist.Add(valueinfo.Key)
                            End If
                        End If

                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Dim strKey As String
                    For Each strKey In sendsucceedlist
                        quameVikBllCache.RemoveCacheData(strKey)
                    Next
                    ' The flush time moves forward only when at least one record was removed, so a
                    ' pass that removes nothing leaves the earlier-day condition true for the next
                    ' call.
                    If sendsucceedlist.Count > 0 Then
                        quameVikBllCache.SetOutDataTime(DateTime.Now)
                    End If
                    quameVikBllCache.Save()
                End If
            End If


            If iTBsendcount IsNot Nothing Then
                iTBsendcount.Clear()
                Me.ReleaseObject(iTBsendcount, True, "")

            End If

        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Sends one record at once, without going through the cache. It does nothing when offline and
    ''' ignores errors.
    ''' </summary>
    Private Sub SendData2380(ByVal c As tbVersionInfo)


        Try
            If Not My.Computer.Network.IsAvailable Then
                Return
            End If
            c.SendZhushouData()
            Return

        Catch e As Exception


        End Try

    End Sub


    ''' <summary>
    ''' Shows a tray balloon. With isShowAlways False it appears only while the form is minimized.
    ''' timeOut is in seconds: 5 gives 5000 ms, and 0 or a negative value gives 2000 ms.
    ''' </summary>
    Public Sub ShowTip(ByVal strText As String, Optional ByVal timeOut As Integer = 0, Optional ByVal isShowAlways As Boolean = True)
        Try
            If String.IsNullOrEmpty(strText) Then
                Return
            End If

            If isShowAlways OrElse Me.WindowState = FormWindowState.Minimized Then
                With mNotifyIcon
                    .BalloonTipIcon = ToolTipIcon.None
                    .BalloonTipText = strText
                    .ShowBalloonTip(IIf(timeOut > 0, timeOut * 1000, 2000))
                End With
            Else

                Return
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Attaches the four device manager handlers before the main window is shown, then records
    ''' whether the OS is NT-based and starts the timeout timer.
    ''' </summary>
    Private Sub ProcForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmMain As MainForm
        Dim tbMgr As Welmero.Device.MobileDeviceManager

        tbMgr = Welmero.Device.MobileDeviceManager.Instance()
        AddHandler tbMgr.DeviceServiceChanged, AddressOf OnDeviceServiceChanged
        AddHandler tbMgr.ConnectionChanged, AddressOf OnConnectionChanged
        AddHandler tbMgr.RecoveryConnectionChanged, AddressOf OnRecoveryConnectionChanged
        AddHandler tbMgr.ConnectFailed, AddressOf OnConnectFailed

        frmMain = New MainForm()
        frmMain.Show()

        Me.bMatchWindowsOs = Environment.OSVersion.Platform = PlatformID.Win32NT

        Me.tmrTimeOut.Start()
    End Sub

    ''' <summary>
    ''' Called through Invoke on the UI thread; only Added events open the new-device window.
    ''' </summary>
    Private Sub ShowNewDevice(ByVal sender As Object, ByVal e As Welmero.Device.ConnectionChangedEventArgs)
        If e.Action = DeviceAction.Added Then
            frmNewDevice.ShowDevice(e.Device)
        End If
    End Sub

    ''' <summary>
    ''' For an added device, an installer helper is created first. If a device is added while more
    ''' than one is connected and some main window already holds a connected device, the new device
    ''' goes to the separate window and no main window gets the event. Otherwise every open MainForm
    ''' receives it.
    ''' </summary>
    Public Sub OnConnectionChanged(ByVal sender As Object, ByVal args As Welmero.Device.ConnectionChangedEventArgs)
        Dim cancontinue As Boolean


        Try
            cancontinue = True

            Dim frmMain As MainForm
            If args.Action = DeviceAction.Added Then
                iPhoneInstallHelper.GetInstance(args.Device)
            End If
            If args.Action = Welmero.Device.DeviceAction.Added AndAlso MobileDeviceManager.Instance().ConnectedDevices.Count > 1 Then
                ' Application.OpenForms is copied first, so the loop does not walk the live
                ' collection that the handlers may change by opening forms.
                Dim ilist As New List(Of Form)

                Dim frm As Form
                For Each frm In Application.OpenForms
                    ilist.Add(frm)
                Next

                Dim tmpForm As Form
                For Each tmpForm In ilist
                    If Not TypeOf tmpForm Is MainForm Then
                        Continue For
                    End If
                    frmMain = CType(tmpForm, MainForm)

                    ' A window with no device, or a disconnected one, does not stop the event
                    ' being forwarded.
                    If frmMain.mDevice Is Nothing OrElse Not frmMain.mDevice.IsConnected Then

                    Else
                        cancontinue = False

                        ' Invoke waits until ShowNewDevice finishes on the UI thread; Exit For
                        ' stops at the first main window that holds a connected device.
                        Me.Invoke(New EventHandler(Of Welmero.Device.ConnectionChangedEventArgs)(AddressOf ShowNewDevice), sender, args)
                        Exit For
                    End If

                Next
                ilist.Clear()

            End If
            ' Reached for removals, single connections, and additions where no main window holds a
            ' connected device.
            If cancontinue Then
                Dim ilistmainform As List(Of Form) = New List(Of Form)
                Dim frm As Form
                For Each frm In Application.OpenForms
                    ilistmainform.Add(frm)
                Next

                Dim tmpitem As Form
                For Each tmpitem In ilistmainform
                    If Not TypeOf tmpitem Is MainForm Then
                        Continue For
                    End If
                    frmMain = CType(tmpitem, MainForm)
                    frmMain.OnConnectionChanged(sender, args)
                Next
                ilistmainform.Clear()

            End If

        Catch ex As Exception

        End Try


    End Sub
End Class
End Namespace
