Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
	Partial Public Class iPhoneSummaryForm
		Inherits tbBaseGuiForm

		Private auk As String
		Private w273u9fsL2 As tbDeviceInfo
		Private Sce3esGoEQ As String
		Private aRs3wpgeYS As String
		Private wpt3c8NuO6 As String
		Private xYS3GLtrrg As String
		Private aul As String
		Private aum As String
		Private Znq3MpKIbu As String
		Private cin3OUEEb0 As String
		Private wrF3tYhVIf As String
		Private ZLC3gOZRRq As String
		Private QvE35X1XG6 As String
		Private g5F34wh0tl As String
		Private aun As String

		''' <summary>
		''' Each input byte is XORed with a fresh random 8-byte key, cycling through it; that key is
		''' DES-encrypted and prefixed. Output is always 8 bytes longer than the input: 20 bytes in
		''' gives 28 bytes out.
		''' </summary>
		Private Function EncryptDES(ByVal decryptString As Byte(), ByVal decryptKey As Byte()) As Byte()
			Dim autoEncrypt As ICryptoTransform
			Dim _inputByteArray As Byte()
			Dim bKey As Byte()
			Dim i As Integer
			Dim _IV As Byte()
			Dim j As Integer

			bKey = Encoding.ASCII.GetBytes(New Char(7) {})
			Dim _rand As New RNGCryptoServiceProvider()
			_rand.GetBytes(bKey)

			' Byte i is XORed with bKey(i Mod 8); both counters advance together, so no byte is
			' skipped.
			_inputByteArray = New Byte(decryptString.Length - 1) {}
			i = 0
			While i < decryptString.Length
				j = 0
				While j < 8 AndAlso i < decryptString.Length
					_inputByteArray(i) = decryptString(i) Xor bKey(j)
					j += 1
					i += 1
				End While
			End While

			Dim dESProvider As New DESCryptoServiceProvider()
			' The IV is all zeros and as long as decryptKey, so decryptKey must be 8 bytes or
			' CreateEncryptor throws.
			Dim _IVTemp As Byte() = New Byte(decryptKey.Length - 1) {}
			autoEncrypt = dESProvider.CreateEncryptor(decryptKey, _IVTemp)
			_IV = New Byte(7) {}

			' Only the 8 key bytes are encrypted here; the data itself stays XOR-masked.
			autoEncrypt.TransformBlock(bKey, 0, bKey.Length, _IV, 0)

			Dim _outputBuffer As Byte() = New Byte(_IV.Length + _inputByteArray.Length - 1) {}
			_IV.CopyTo(_outputBuffer, 0)
			_inputByteArray.CopyTo(_outputBuffer, _IV.Length)
			Return _outputBuffer
		End Function

		''' <summary>
		''' Parses a flat brace-wrapped list such as {"a":"x;y","b":1} into a="x,y" and b="1". Keys
		''' are lowercased and quotes trimmed.
		''' </summary>
		Private Function QueryStringDictionary(ByVal querystring As String) As Dictionary(Of String, String)
			Dim qDictionary As New Dictionary(Of String, String)()
			Dim strArr As String() = Nothing

			querystring = HttpUtility.UrlDecode(querystring)
			querystring = querystring.TrimStart("{"c).TrimEnd("}"c)

			' Commas always separate pairs, so a value cannot carry a literal comma; it is sent as
			' ';' and restored at the Replace below.
			strArr = querystring.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

			If strArr IsNot Nothing Then
				For Each dataStr As String In strArr
					Try
						Dim key As String = Nothing
						Dim value As String = Nothing

						Dim strSplit As String() = dataStr.Split(":".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
						If strSplit IsNot Nothing AndAlso strSplit.Length >= 2 Then
							key = strSplit(0).Trim().ToLower().TrimStart(""""c).TrimEnd(""""c).Trim()
							' The value is everything after the first colon, so later colons stay
							' in the value.
							value = dataStr.Substring(strSplit(0).Length + 1).Trim().TrimStart(""""c).TrimEnd(""""c).Trim()
							value = value.Replace(";"c, ","c)
							' A duplicate key makes Add throw; the catch skips it, so the first
							' value wins. Entries without a colon are dropped.
							qDictionary.Add(key, value)
						End If
					Catch ex As Exception
					End Try
				Next
			End If
			Return qDictionary
		End Function

		Private Sub btnCopyInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyInfo.Click
			Try
				' Rebuilt first so the clipboard matches the labels as they are now.
				DeviceInfoDetail()

				My.Computer.Clipboard.SetText(hVL36t79XM.ToString(), TextDataFormat.Text)

				hdM3pMBoRH.ShowMessage(Language.GetString("SummaryForm_btnCopyInfo_TextCopy1321"))
			Catch ex As Exception
			End Try
		End Sub

		Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs)
			Dim dialog As SaveFileDialog
			Dim writer As StreamWriter
			Try
				dialog = New SaveFileDialog()
				With dialog
					.Filter = String.Format("", Language.GetString(""), Language.GetString(""))
					.RestoreDirectory = True
					.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
					.OverwritePrompt = True
					.Title = Language.GetString("")
					If .ShowDialog() = DialogResult.OK Then
						' Built only after OK, so cancelling the dialog leaves the buffer
						' untouched.
						DeviceInfoDetail()
						' False overwrites any existing file. The writer is disposed before
						' Explorer opens, so the file is complete by then.
						writer = New StreamWriter(.FileName, False, Encoding.UTF8)
						Using writer
							writer.Write(hVL36t79XM)
						End Using
						CoreFoundation.Common.OpenExplorer(.FileName)
					End If
				End With
			Catch ex As Exception
				MessageBox.Show(String.Concat(Language.GetString(""), Language.GetString(""), "", ex.Message), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			End Try
		End Sub

		Private Sub AddDeviceInfo(ByVal deviceInfo As tbDeviceInfo)
			Try
				Dim datas As List(Of tbDeviceInfo)
				Dim dicache As tbDeviceInfoCache = tbDeviceInfoCache.GetInstanse()
				dicache.AddOrUpdateDeviceInfo(deviceInfo)
				datas = dicache.Datas
				' Save persists the whole cache. Any failure is swallowed, so a disconnect never
				' raises from here.
				dicache.Save()
				deviceInfo = Nothing
			Catch ex As Exception
			End Try
		End Sub

		Private Sub DisconnectDevice()
			Dim errnum As Integer
			Dim strErr As String
			Dim connHelper As IPluginLogin

			errnum = 23
			strErr = ""
			Try
				With w273u9fsL2
					.Key = Guid.NewGuid().ToString("")
					.startTime = Now
					.mac = CoreFoundation.Common.GetMacAddress()
					connHelper = CType(Me.GetService(GetType(IPluginLogin)), IPluginLogin)
					' Without a login service or Uid the record uses uid 0; a non-numeric Uid
					' throws and is swallowed.
					If connHelper Is Nothing OrElse String.IsNullOrEmpty(connHelper.Uid) Then
						.uid = 0
					Else
						.uid = CInt(connHelper.Uid)
					End If
				End With
			Catch ex As Exception
			End Try

			iPhoneDeviceCache.Remove(Krb397Z32L)
			iPhoneDeviceExtend.SetWhetherExitXP(Krb397Z32L, False)
			CoreFoundation.Common.Log("Summary SetWhetherExitXP False")

			' Device values are read here before StopSession and CloseDevice below, which end
			' access to the phone.
			ShowDeviceInfo(w273u9fsL2, strErr, errnum)
			CoreFoundation.Common.Log("")
			CoreFoundation.Common.Log("")
			IPhoneDeviceInfoParse(w273u9fsL2, strErr, errnum)
			CoreFoundation.Common.Log("Summary IPhoneDeviceInfoParse End")

			Krb397Z32L.StopSession()
			quameVik.iPhoneDeviceHelper.CloseDevice(Krb397Z32L)
			' The record is cached last, after both reads have filled it.
			AddDeviceInfo(w273u9fsL2)
		End Sub

		Private Sub DeviceInfoDetail()
			' Cleared so repeated copies or saves do not accumulate lines.
			hVL36t79XM.Length = 0
			hVL36t79XM.AppendLine(Sce3esGoEQ & lblNameValue.Text)
			hVL36t79XM.AppendLine(lblProductTypeValue.Text)
			hVL36t79XM.AppendLine(lblProductVersionValue.Text)
			hVL36t79XM.AppendLine(lblColorValue.Text)
			hVL36t79XM.AppendLine(lblJailbreakValue.Text)
			hVL36t79XM.AppendLine(lblPurchaseDate.Text)
			hVL36t79XM.AppendLine(lblActivationDate.Text)
			hVL36t79XM.AppendLine(lblOverProtectionDate.Text)
			hVL36t79XM.AppendLine(lblSerialValue.Text)
			hVL36t79XM.AppendLine(lblDiskValue.Text)
			hVL36t79XM.AppendLine(String.Concat("", Replace(txtDetail.Text, "", "").Replace("", "")))
		End Sub

		Private Sub ShowDeviceInfo(ByVal deviceInfo As tbDeviceInfo, ByVal strValue As String, ByVal errnum As Integer)
			Dim jailbreakText As String
			Dim productVersion As String

			lblDeviceName.Text = Krb397Z32L.DeviceName
			deviceInfo.DeviceName = lblDeviceName.Text

			deviceInfo.HardwareModel = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.HardwareModel))
			' strValue holds the product type here and is reused for the serial further down.
			strValue = Krb397Z32L.ProductType
			deviceInfo.ProductType = strValue
			auk = strValue

			pbDevice.Image = GetDeviceImage(strValue, CStr(CInt(Krb397Z32L.DeviceColor)))
			Dim buildVersion As String = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.BuildVersion))
			deviceInfo.BuildVersion = buildVersion
			lblProductTypeValue.Text = String.Concat(String.Format("{0}{1}", aRs3wpgeYS, GetProductTypeName(strValue)), GetRegionText(Krb397Z32L.RegionInfo))

			Dim activationDate As String = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.ActivationDate))
			deviceInfo.ActivationDate = activationDate
			lblActivationDate.Text = wpt3c8NuO6 & GetDateText(activationDate)

			strValue = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.SerialNumber))
			deviceInfo.SerialNumber = strValue
			productVersion = Krb397Z32L.ProductVersion
			deviceInfo.ProductVersion = productVersion
			lblProductVersionValue.Text = String.Format("{0}{1}{2}", aul, productVersion, tbDeviceInfoHelper.GetProductVersion(deviceInfo))

			g5F34wh0tl = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.ModelNumber))
			deviceInfo.ModelNumber = g5F34wh0tl

			aun = CStr(Krb397Z32L.GetDeviceValue(DeviceInfoKey.UniqueDeviceID))
			deviceInfo.Identifier = aun
			lblPurchaseDate.Text = wrF3tYhVIf & Language.GetString("")

			lblActivationDate.Text = ZLC3gOZRRq & Language.GetString("")
			lblSalesArea.Text = QvE35X1XG6 & Language.GetString("")

			' Relies on strValue still holding the serial number set earlier; keep that order.
			lblSerialValue.Text = aum & strValue

			deviceInfo.PhonoeColor = GetColorName(CStr(CInt(Krb397Z32L.DeviceEnclosureColor)))
			lblColorValue.Text = Znq3MpKIbu & deviceInfo.PhonoeColor
			LoadOnlineInfo()

			jailbreakText = String.Empty
			If Krb397Z32L.Jailbreaked Then
				If quameVik.iPhoneDeviceHelper.CheckAppSyncInstall(Krb397Z32L) Then
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				Else
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				End If
			Else
				If Krb397Z32L.IsAfc2Installed Then
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				Else
					jailbreakText = Language.GetString("")
				End If
			End If

			lblJailbreakValue.Text = xYS3GLtrrg & jailbreakText
		End Sub

		Private Sub ShowRepairState()
			Dim hasError As Boolean

			hasError = Krb397Z32L.HasApplicationCache OrElse HasDeviceError()

			lblRepairValue.Text = cin3OUEEb0 & IIf(hasError, Language.GetString(""), Language.GetString(""))
			btnRepair.Enabled = IIf(hasError, True, False)
		End Sub

		Private Function GetDeviceErrorEx() As String
			Dim errPath As String

			errPath = "/errors.ipcc"
			If Krb397Z32L.Exists(errPath) Then
				Return errPath
			End If

			errPath = "/var/mobile/errors.ipcc"
			If Krb397Z32L.Exists(errPath) Then
				Return errPath
			End If

			Return ""
		End Function

		Private Function HasDeviceError() As Boolean
			Dim errPath As String = GetDeviceErrorEx()
			' The file is only read when one of the two paths exists; an empty file counts as no
			' error.
			Return errPath.Length > 0 AndAlso Krb397Z32L.ReadFile(errPath, True).Length > 0
		End Function

	End Class
End Namespace
