' Lists a connected device's identifiers in a detail text box and runs a background lookup of its
' activation and warranty dates. ShowDeviceDetail reads values from _iPhoneDevice, adds one
' labelled line per non-empty value, and copies many of them into the caller's tbDeviceInfo.
' GetActivationDate sets every date label to a loading text, stops early when the network is down,
' and otherwise replaces any running worker with a new one. That worker either queries online or
' reuses a cached record. It stores fresh results in MusicDB, then clears the loading state.
Option Strict Off

Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.Threading
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Text

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Every read in both methods goes through this device, so it must be assigned before either
    ''' method runs.
    ''' </summary>
    Private _iPhoneDevice As iPhoneDevice
    ''' <summary>
    ''' Shared by GetActivationDate and its worker, so that a new lookup can abort the one still
    ''' running.
    ''' </summary>
    Private activationDateThread As Thread
    ''' <summary>
    ''' These prefixes are prepended to every status text written to the four date labels.
    ''' </summary>
    Private warrantyStatusPrefix As String
    Private serviceExpirePrefix As String
    Private activationDatePrefix As String
    Private serviceExpireDatePrefix As String
    ''' <summary>
    ''' Appended as the final detail line, which is written even when this is empty.
    ''' </summary>
    Private detailExtraInfo As String


#Region "显示设备信息"
    ''' <summary>
    ''' The value argument is overwritten at once, so what the caller passes is ignored. Each block
    ''' below appends vbCrLf only when the box already has text, so the first line never starts
    ''' blank. The level argument is forwarded unchanged to Common.StringFormat for every label.
    ''' </summary>
    Private Sub ShowDeviceDetail(ByVal info As tbDeviceInfo, ByVal value As String, ByVal level As Integer)

        ' The serial number, the MAC address from the WiFiAddress domain and the device key are
        ' shown but not copied into info.
        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.SerialNumber))
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_10") & ":" & Language.GetString("deviceinfo_11"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue("WiFiAddress", "MacAddress"))
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_7") & ":" & Language.GetString("deviceinfo_8"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue("DeviceDomain", "DeviceKey"))
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_12") & ":" & Language.GetString("deviceinfo_13"), level, True, True, True) & value)
        End If

        ' From here on, each value is copied into info before the empty check, so info receives
        ' whatever the read returned even when no line is shown.
        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.BasebandBootloaderVersion))
        info.BasebandBootloaderVersion = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_18") & ":" & Language.GetString("deviceinfo_19"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.BasebandVersion))
        info.BasebandVersion = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_20") & ":" & Language.GetString("deviceinfo_21"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.FirmwareVersion))
        info.FirmwareVersion = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_25") & ":" & Language.GetString("deviceinfo_26"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.BluetoothAddress))
        info.BluetoothAddress = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_3") & ":" & Language.GetString("deviceinfo_4"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.WiFiAddress))
        info.WiFiAddress = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_5") & ":" & Language.GetString("deviceinfo_6"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.IntegratedCircuitCardIdentity))
        info.IntegratedCircuitCardIdentity = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            ' ICCID, IMEI, IMSI and Model use a fixed prefix plus a localized suffix with no
            ' colon, unlike the other labels.
            txtDetail.AppendText(Common.StringFormat("ICCID" & Language.GetString("deviceinfo_27"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.InternationalMobileEquipmentIdentity))
        info.InternationalMobileEquipmentIdentity = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat("IMEI" & Language.GetString("deviceinfo_17"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.InternationalMobileSubscriberIdentity))
        info.InternationalMobileSubscriberIdentity = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat("IMSI" & Language.GetString("deviceinfo_28"), level, True, True, True) & value)
        End If

        ' The phone number comes from info rather than the device, so the caller must have filled
        ' it for this line to appear.
        value = CStr(info.PhoneNumber)
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_29") & ":" & Language.GetString("deviceinfo_30"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.UniqueDeviceID))
        info.UniqueDeviceID = value
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_1") & ":" & Language.GetString("deviceinfo_2"), level, True, True, True) & value)
        End If

        value = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.ModelNumber))
        If Not String.IsNullOrEmpty(value) Then
            If txtDetail.TextLength > 0 Then
                txtDetail.AppendText(vbCrLf)
            End If
            txtDetail.AppendText(Common.StringFormat("Model" & Language.GetString("deviceinfo_31"), level, True, True, True) & value)
        End If

        If txtDetail.TextLength > 0 Then
            txtDetail.AppendText(vbCrLf)
        End If
        ' String.Format renders a Nothing detailExtraInfo as an empty string, so this line is
        ' always written.
        txtDetail.AppendText(Common.StringFormat(Language.GetString("deviceinfo_32") & ":" & Language.GetString("deviceinfo_33"), level, True, True, True) & String.Format("{0}", detailExtraInfo))

        ' Failures here are swallowed so the text already shown survives. If an early read throws,
        ' the later fields in this block stay unset.
        Try
            info.ECID = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.UniqueChipID))
            info.BasebandGoldCertId = CStr(_iPhoneDevice.GetDeviceValue(DeviceInfoKey.BasebandGoldCertId))
            Dim data As Object = _iPhoneDevice.GetDeviceValue(DeviceInfoKey.BasebandSerialNumber)
            If data IsNot Nothing Then
                ' Only a raw byte array is stored, as Base64. A value of any other type leaves
                ' BasebandSerialNumber untouched.
                If data.GetType Is GetType(Byte()) Then
                    info.BasebandSerialNumber = Convert.ToBase64String(CType(data, Byte()))
                End If
            End If
        Catch ex As Exception

        End Try

        ' This read has its own Try, so a failure here cannot undo the chip and baseband fields
        ' above.
        Try
            info.JailbreakStatus = CStr(_iPhoneDevice.GetDeviceValue("User Value", "JailbreakStatus"))
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "丁单产品--激活日期"


    ''' <summary>
    ''' Writes the labels directly, so it must be called on the UI thread. The worker it starts
    ''' fills them in later.
    ''' </summary>
    Private Sub GetActivationDate(ByVal blnQueryOnline As Boolean)

        Me.lblIsInServicePeriod.Text = serviceExpirePrefix & Language.GetString("loading")
        Me.lblActivationDate.Text = activationDatePrefix & Language.GetString("loading")
        Me.lblServiceExpireDate.Text = serviceExpireDatePrefix & Language.GetString("loading")
        Me.lblWarrantyStatus.Text = warrantyStatusPrefix & Language.GetString("loading")
        Me.SetLoadingState(True)

        ' When offline, every label gets its final message and loading ends without starting a
        ' thread.
        If Not My.Computer.Network.IsAvailable Then
            Me.lblWarrantyStatus.Text = warrantyStatusPrefix & Language.GetString("network_unavailable")
            Me.lblIsInServicePeriod.Text = serviceExpirePrefix & Language.GetString("network_fail")
            Me.lblActivationDate.Text = activationDatePrefix & Language.GetString("not_get_time")
            Me.lblServiceExpireDate.Text = serviceExpireDatePrefix & Language.GetString("not_get_time")
            Me.SetLoadingState(False)
            Return
        End If

        Try
            ' Aborting the previous worker keeps two lookups from writing the labels at once. Any
            ' exception from Abort is ignored so the new worker still starts.
            If activationDateThread IsNot Nothing Then
                If activationDateThread.IsAlive Then
                    activationDateThread.Abort()
                End If
            End If

        Catch ex As Exception

        End Try
        activationDateThread = New Thread(AddressOf GetActivationDateThreadFun)
        activationDateThread.IsBackground = True
        ' The flag reaches the worker boxed as the thread's start parameter.
        activationDateThread.Start(blnQueryOnline)

    End Sub
    ''' <summary>
    ''' Runs on the background thread started by GetActivationDate. Only the freshly fetched dates
    ''' are saved and shown from here.
    ''' </summary>
    Private Sub GetActivationDateThreadFun(ByVal queryOnline As Object)
        Try
            Dim firstUseDate As String = ""
            Dim serviceExpireDate As String = ""

            ' True always queries online. False tries the cached record for this device first and
            ' queries only when none exists.
            Dim forceQuery As Boolean = CBool(queryOnline)

            If forceQuery Then
                ' firstUseDate is checked afterwards, so SaleInfoThread is expected to return its
                ' results through these two variables.
                SaleInfoThread(firstUseDate, serviceExpireDate)
            Else
                Dim sales As SalesInfoPara = IniSetting.GetSalesInfo(Me._iPhoneDevice.UniqueDeviceID)
                If sales Is Nothing Then
                    SaleInfoThread(firstUseDate, serviceExpireDate)
                Else
                    ' On the cached path firstUseDate stays empty, so the save and display below
                    ' are skipped and UpdateSalesInfo shows the cached data instead.
                    Me.UpdateSalesInfo(sales)
                End If
            End If

            ' Only a non-empty first-use date is saved. The database row is keyed by serial
            ' number, while the cache lookup above uses UniqueDeviceID.
            If firstUseDate.Length > 0 Then
                MusicDB.Instance().Insert_DeviceSaleInfo(Me._iPhoneDevice.SerialNumber, firstUseDate, serviceExpireDate)
                Me.ShowSalesInfo(firstUseDate, serviceExpireDate)
            End If

            ' The success path clears the loading state whether or not a date was found.
            Me.SetSalesLoadingState(False)

        Catch ex As System.Exception
            ' An aborted worker leaves the loading state to the lookup that replaced it.
            If Not TypeOf ex Is ThreadAbortException Then
                ' Any other failure still ends loading, so the labels do not stay stuck in the
                ' loading state.
                Me.SetSalesLoadingState(False)
            End If
        End Try

    End Sub


#End Region

End Class
End Namespace
