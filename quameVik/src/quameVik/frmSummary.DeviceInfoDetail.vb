' Reads a connected device's identity, version, hardware, network and cellular properties one key
' at a time and turns them into localized label and value rows in the form's shared DataTable. For
' selected keys it also writes the value into a caller-supplied tbDeviceInfo, so one pass both
' fills the display table and refreshes the cached record. Control runs as connect, load
' information, a fixed sequence of reads, then stop session and disconnect. Rows appear in read
' order, and a key whose value is missing or empty adds no row and leaves its cached field
' untouched.
Imports quameVik.Android
Imports quameVik.MobileSync
Imports Welmero.Device

Namespace quameVik

    Partial Public Class frmSummary
        Inherits frmDeviceBase
        ''' <summary>
        ''' Table of label and value rows shared across the partial class. InitDataTable runs before
        ''' the first row is added, and each added row carries a label in its first column and the
        ''' device value in its second.
        ''' </summary>
        Private _dt As DataTable

        ''' <summary>
        ''' Fills _dt and updates CachedInfo in place. Only keys that yield a non-empty value change
        ''' CachedInfo; any other field keeps what the caller passed in.
        ''' </summary>
        Private Sub GetDeviceInfoDetail(ByVal CachedInfo As Welmero.CoreFoundation.tbDeviceInfo)
            Dim objValue As Object = Nothing
            Dim strRegion As String = Nothing
            Dim strOffset As String = Nothing
            Dim strTimeZone As String = Nothing
            Dim tmpvalue As String
            Dim intHours As Integer

            InitDataTable()
            ' Connect sits outside the Try, so an exception from it goes straight to the caller
            ' without reaching StopSession or Disconnect.
            mDevice.Connect()
            Try
                ' Device information is loaded once here, before the long run of GetDeviceValue
                ' reads that follow.
                mDevice.LoadInfomation(False)
                tmpvalue = String.Empty
                If (mDevice.Jailbreaked OrElse mDevice.InstallCydia) Then
                    CachedInfo.JailbreakStatus = ""
                Else
                    CachedInfo.JailbreakStatus = ""
                End If

                ' Each read converts the returned Object with CStr, and String.IsNullOrEmpty
                ' treats a Nothing result and an empty string alike. A value CStr cannot convert
                ' throws into the outer Catch, which skips every later key while keeping the rows
                ' already added.
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.DeviceName))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("DeviceName"), tmpvalue)
                    CachedInfo.DeviceName = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ProductVersion))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("SoftwareVersion"), tmpvalue)
                    CachedInfo.ProductVersion = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ProductType))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    ' The product type row shows the result of tbDeviceInfo.GetDeviceName joined
                    ' by a comma to the raw type value. Only the raw type is cached.
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("ProductType"), String.Format("{0},{1}", Welmero.CoreFoundation.tbDeviceInfo.GetDeviceName(mDevice), tmpvalue))
                    CachedInfo.ProductType = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.DeviceColor))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                    CachedInfo.DeviceColor = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue("", ""))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ProductName))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.SerialNumber))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("SerialNumber"), tmpvalue)
                    CachedInfo.SerialNumber = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.UniqueDeviceID))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("UniqueDeviceID"), tmpvalue)
                    CachedInfo.UniqueDeviceID = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ModelNumber))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    ' Concatenating with an empty string turns a Nothing region into empty text.
                    ' The region is then appended directly after the model number with no
                    ' separator, while CachedInfo keeps the model number alone.
                    strRegion = CStr(mDevice.GetDeviceValue(DeviceInfoKey.RegionInfo) & "")
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("ModelNumber"), tmpvalue & strRegion)
                    CachedInfo.ModelNumber = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.BuildVersion))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.TimeZone))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    ' This label uses the Information prefix, where most other rows use the
                    ' Summary prefix.
                    _dt.Rows.Add(Language.GetString("Information") & Language.GetString("TimeZone"), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.TimeZoneOffsetFromUTC))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    ' The offset is read as seconds and integer-divided by 3600, which truncates
                    ' toward zero. For example, 28800 gives 8, -18000 gives -5, and 19800 gives 5,
                    ' so a half-hour part is dropped. Val reads leading numeric text and returns 0
                    ' when there is none, giving an hour count of 0.
                    intHours = CInt(CLng(Val(tmpvalue)) \ 3600)
                    strOffset = String.Empty
                    If intHours > 0 Then
                        strOffset = "" & intHours.ToString()
                    Else
                        strOffset = "" & intHours.ToString()
                    End If
                    ' The displayed offset is the signed hour count followed by a localized
                    ' suffix. Neither the offset nor the time zone name is cached.
                    strTimeZone = String.Format("{0}{1}", strOffset, Language.GetString(""))
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), strTimeZone)
                End If
                ' The value goes through CStr, so a Boolean result would be displayed as True or
                ' False.
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.Uses24HourClock))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue("", ""))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.WiFiAddress))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("WiFiMacAddress"), tmpvalue)
                    CachedInfo.WiFiAddress = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.BluetoothAddress))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("BluetoothAddress"), tmpvalue)
                    CachedInfo.BluetoothAddress = tmpvalue
                End If
                ' The IMEI, ICCID and IMSI labels are a single localized string without the
                ' Summary prefix.
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.InternationalMobileEquipmentIdentity))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(String.Format("{0}", Language.GetString("IMEI")), tmpvalue)
                    CachedInfo.InternationalMobileEquipmentIdentity = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.IntegratedCircuitCardIdentity))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(String.Format("{0}", Language.GetString("")), tmpvalue)
                    CachedInfo.IntegratedCircuitCardIdentity = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.InternationalMobileSubscriberIdentity))
                If (Not String.IsNullOrEmpty(tmpvalue)) Then
                    _dt.Rows.Add(String.Format("{0}", Language.GetString("InternationalMobileSubscriberIdentity")), tmpvalue)
                    CachedInfo.InternationalMobileSubscriberIdentity = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ActivationState))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("ActivationState"), tmpvalue)
                    CachedInfo.ActivationState = tmpvalue
                End If
                ' Phone number and MLB serial number are shown but not copied into CachedInfo.
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.PhoneNumber))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("PhoneNumber"), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.MLBSerialNumber))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("MLBSerialNumber"), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.BasebandVersion))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("BasebandVersion"), tmpvalue)
                    CachedInfo.BasebandVersion = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.HardwareModel))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                    CachedInfo.HardwareModel = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.HardwarePlatform))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString(""), tmpvalue)
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.UniqueChipID))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("UniqueChipID"), tmpvalue)
                    CachedInfo.UniqueChipID = tmpvalue
                End If
                tmpvalue = CStr(mDevice.GetDeviceValue(DeviceInfoKey.BasebandCertId))
                If Not String.IsNullOrEmpty(tmpvalue) Then
                    _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("BasebandGoldCertId"), tmpvalue)
                    CachedInfo.BasebandGoldCertId = tmpvalue
                End If
                ' The baseband serial number is read as a raw Object because it may arrive as
                ' bytes or as text. A byte array is rendered through BytesToHexStr, and a
                ' non-empty string is used as is. Any other type leaves tmpvalue empty, so no row
                ' is added and the cached field is not set.
                objValue = mDevice.GetDeviceValue(DeviceInfoKey.BasebandSerialNumber)
                If (objValue IsNot Nothing) Then
                    tmpvalue = String.Empty
                    If TypeOf objValue Is Byte() Then
                        tmpvalue = Welmero.CoreFoundation.Utility.BytesToHexStr(CType(objValue, Byte()))
                    ElseIf TypeOf objValue Is String AndAlso Not String.IsNullOrEmpty(CStr(objValue)) Then
                        tmpvalue = CStr(objValue)
                    End If
                    If Not String.IsNullOrEmpty(tmpvalue) Then
                        _dt.Rows.Add(Language.GetString("Summary") & Language.GetString("BasebandSerialNumber"), tmpvalue)
                        CachedInfo.BasebandSerialNumber = tmpvalue
                    End If
                End If
            Catch ex As Exception
            End Try
            ' These calls follow End Try, so they run after a normal pass and also after an
            ' exception caught inside the Try.
            mDevice.StopSession()
            mDevice.Disconnect()
        End Sub

    End Class

End Namespace
