' Builds the device summary panel for a connected iPhone and keeps a cached record of it.
' DisconnectDevice stamps the shared summaryDeviceInfo, reads the device's properties into both
' the labels and that record through ShowDeviceInfo, and only then closes the session and saves
' the record to the device-info cache. DeviceInfoDetail flattens the labels into deviceInfoText,
' which the copy and save handlers then send to the clipboard or a UTF-8 file. The file also holds
' helpers for DES-wrapped encryption, parsing a brace-wrapped key:value string, and detecting
' error files on the device for the repair button.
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

		''' <summary>
		''' Product type, model number and unique ID are filled by ShowDeviceInfo; the caption
		''' fields are prefixes joined to the label values there and in DeviceInfoDetail.
		''' </summary>
		Private productTypeValue As String
		Private summaryDeviceInfo As tbDeviceInfo
		Private nameCaption As String
		Private productTypeCaption As String
		Private activationCaption As String
		Private jailbreakCaption As String
		Private versionCaption As String
		Private serialCaption As String
		Private colorCaption As String
		Private repairCaption As String
		Private purchaseCaption As String
		Private activationDateCaption As String
		Private protectionCaption As String
		Private modelNumberValue As String
		Private uniqueDeviceId As String

		''' <summary>
		''' Output is the random 8-byte key encrypted with DES under decryptKey, followed by the
		''' input XORed with that key, so a 10-byte input gives an 18-byte result.
		''' </summary>
		Private Function EncryptDES(ByVal decryptString As Byte(), ByVal decryptKey As Byte()) As Byte()
			Dim autoEncrypt As ICryptoTransform
			Dim _inputByteArray As Byte()
			Dim bKey As Byte()
			Dim i As Integer
			Dim _IV As Byte()
			Dim j As Integer

			' Eight chars give an 8-byte buffer, which the RNG then overwrites with the random
			' per-call key.
			bKey = Encoding.ASCII.GetBytes(New Char(7) {})
			Dim _rand As New RNGCryptoServiceProvider()
			_rand.GetBytes(bKey)

			_inputByteArray = New Byte(decryptString.Length - 1) {}
			i = 0
			' j restarts at 0 every 8 bytes, so byte i is XORed with key byte i mod 8; byte 9 uses
			' key byte 1.
			While i < decryptString.Length
				j = 0
				While j < 8 AndAlso i < decryptString.Length
					_inputByteArray(i) = decryptString(i) Xor bKey(j)
					j += 1
					i += 1
				End While
			End While

			Dim dESProvider As New DESCryptoServiceProvider()
			' The IV array takes its size from decryptKey; CreateEncryptor throws if the key is
			' not a valid DES key size.
			Dim _IVTemp As Byte() = New Byte(decryptKey.Length - 1) {}
			autoEncrypt = dESProvider.CreateEncryptor(decryptKey, _IVTemp)
			_IV = New Byte(7) {}

			' Only the 8-byte random key goes through DES, as one block written straight into _IV;
			' the payload itself is only XORed.
			autoEncrypt.TransformBlock(bKey, 0, bKey.Length, _IV, 0)

			Dim _outputBuffer As Byte() = New Byte(_IV.Length + _inputByteArray.Length - 1) {}
			_IV.CopyTo(_outputBuffer, 0)
			_inputByteArray.CopyTo(_outputBuffer, _IV.Length)
			Return _outputBuffer
		End Function

		''' <summary>
		''' Parses text such as {"Name":"a;b","t":"1:2"} into name -&gt; a,b and t -&gt; 1:2: keys
		''' are lowercased, and values keep everything after the first colon.
		''' </summary>
		Private Function QueryStringDictionary(ByVal querystring As String) As Dictionary(Of String, String)
			Dim qDictionary As New Dictionary(Of String, String)()
			Dim strArr As String() = Nothing

			querystring = HttpUtility.UrlDecode(querystring)
			querystring = querystring.TrimStart("{"c).TrimEnd("}"c)

			' Values cannot contain raw commas because commas separate entries; a semicolon inside
			' a value is turned back into a comma below.
			strArr = querystring.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

			If strArr IsNot Nothing Then
				For Each dataStr As String In strArr
					Try
						Dim key As String = Nothing
						Dim value As String = Nothing

						Dim strSplit As String() = dataStr.Split(":".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
						' Entries with no colon, or with nothing on one side of it, are skipped.
						If strSplit IsNot Nothing AndAlso strSplit.Length >= 2 Then
							key = strSplit(0).Trim().ToLower().TrimStart(""""c).TrimEnd(""""c).Trim()
							value = dataStr.Substring(strSplit(0).Length + 1).Trim().TrimStart(""""c).TrimEnd(""""c).Trim()
							value = value.Replace(";"c, ","c)
							' A repeated key makes Add throw; the catch drops that entry, so the
							' first occurrence wins.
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
				' The text is rebuilt from the current labels first, so the clipboard gets the
				' latest values.
				DeviceInfoDetail()

				My.Computer.Clipboard.SetText(deviceInfoText.ToString(), TextDataFormat.Text)

				mainApp.ShowMessage(Language.GetString("SummaryForm_btnCopyInfo_TextCopy1321"))
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' No Handles clause, so this runs only if wired up elsewhere; the text is rebuilt only
		''' after the user confirms a file name.
		''' </summary>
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
						DeviceInfoDetail()
						' Append is False, so an existing file is replaced; OverwritePrompt has
						' already asked the user.
						writer = New StreamWriter(.FileName, False, Encoding.UTF8)
						Using writer
							writer.Write(deviceInfoText)
						End Using
						CoreFoundation.Common.OpenExplorer(.FileName)
					End If
				End With
			Catch ex As Exception
				MessageBox.Show(String.Concat(Language.GetString(""), Language.GetString(""), "", ex.Message), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			End Try
		End Sub

		''' <summary>
		''' The cache is a shared instance: the record is merged by AddOrUpdateDeviceInfo and then
		''' persisted with Save, and any failure is swallowed.
		''' </summary>
		Private Sub AddDeviceInfo(ByVal deviceInfo As tbDeviceInfo)
			Try
				Dim datas As List(Of tbDeviceInfo)
				Dim dicache As tbDeviceInfoCache = tbDeviceInfoCache.GetInstanse()
				dicache.AddOrUpdateDeviceInfo(deviceInfo)
				datas = dicache.Datas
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
				With summaryDeviceInfo
					' Every run gets a fresh GUID key and start time, so each call records a new
					' session entry.
					.Key = Guid.NewGuid().ToString("")
					.startTime = Now
					.mac = CoreFoundation.Common.GetMacAddress()
					connHelper = CType(Me.GetService(GetType(IPluginLogin)), IPluginLogin)
					' A missing login service or an empty Uid gives uid 0; a non-numeric Uid
					' throws in CInt, and the catch leaves uid unchanged.
					If connHelper Is Nothing OrElse String.IsNullOrEmpty(connHelper.Uid) Then
						.uid = 0
					Else
						.uid = CInt(connHelper.Uid)
					End If
				End With
			Catch ex As Exception
			End Try

			iPhoneDeviceCache.Remove(physicalDevice)
			iPhoneDeviceExtend.SetWhetherExitXP(physicalDevice, False)
			CoreFoundation.Common.Log("Summary SetWhetherExitXP False")

			' strErr is passed ByVal, so whatever ShowDeviceInfo does with it does not come back
			' here.
			ShowDeviceInfo(summaryDeviceInfo, strErr, errnum)
			CoreFoundation.Common.Log("")
			CoreFoundation.Common.Log("")
			IPhoneDeviceInfoParse(summaryDeviceInfo, strErr, errnum)
			CoreFoundation.Common.Log("Summary IPhoneDeviceInfoParse End")

			' The device is stopped and closed only after both reads above, since they query the
			' live device.
			physicalDevice.StopSession()
			quameVik.iPhoneDeviceHelper.CloseDevice(physicalDevice)
			AddDeviceInfo(summaryDeviceInfo)
		End Sub

		Private Sub DeviceInfoDetail()
			' Setting Length to 0 clears the shared StringBuilder so repeated copies do not pile
			' up.
			deviceInfoText.Length = 0
			deviceInfoText.AppendLine(nameCaption & lblNameValue.Text)
			' These labels already carry their captions from ShowDeviceInfo; only the name line
			' adds its caption here.
			deviceInfoText.AppendLine(lblProductTypeValue.Text)
			deviceInfoText.AppendLine(lblProductVersionValue.Text)
			deviceInfoText.AppendLine(lblColorValue.Text)
			deviceInfoText.AppendLine(lblJailbreakValue.Text)
			deviceInfoText.AppendLine(lblPurchaseDate.Text)
			deviceInfoText.AppendLine(lblActivationDate.Text)
			deviceInfoText.AppendLine(lblOverProtectionDate.Text)
			deviceInfoText.AppendLine(lblSerialValue.Text)
			deviceInfoText.AppendLine(lblDiskValue.Text)
			deviceInfoText.AppendLine(String.Concat("", Replace(txtDetail.Text, "", "").Replace("", "")))
		End Sub

		Private Sub ShowDeviceInfo(ByVal deviceInfo As tbDeviceInfo, ByVal strValue As String, ByVal errnum As Integer)
			Dim jailbreakText As String
			Dim productVersion As String

			lblDeviceName.Text = physicalDevice.DeviceName
			deviceInfo.DeviceName = lblDeviceName.Text

			deviceInfo.HardwareModel = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.HardwareModel))
			' strValue holds the product type until it is reused for the serial number further
			' down.
			strValue = physicalDevice.ProductType
			deviceInfo.ProductType = strValue
			productTypeValue = strValue

			' The color enum is turned into its numeric string for the image lookup.
			pbDevice.Image = GetDeviceImage(strValue, CStr(CInt(physicalDevice.DeviceColor)))
			Dim buildVersion As String = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.BuildVersion))
			deviceInfo.BuildVersion = buildVersion
			lblProductTypeValue.Text = String.Concat(String.Format("{0}{1}", productTypeCaption, GetProductTypeName(strValue)), GetRegionText(physicalDevice.RegionInfo))

			Dim activationDate As String = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.ActivationDate))
			deviceInfo.ActivationDate = activationDate
			lblActivationDate.Text = activationCaption & GetDateText(activationDate)

			' From here strValue is the serial number, which the serial label uses below.
			strValue = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.SerialNumber))
			deviceInfo.SerialNumber = strValue
			productVersion = physicalDevice.ProductVersion
			deviceInfo.ProductVersion = productVersion
			lblProductVersionValue.Text = String.Format("{0}{1}{2}", versionCaption, productVersion, tbDeviceInfoHelper.GetProductVersion(deviceInfo))

			modelNumberValue = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.ModelNumber))
			deviceInfo.ModelNumber = modelNumberValue

			uniqueDeviceId = CStr(physicalDevice.GetDeviceValue(DeviceInfoKey.UniqueDeviceID))
			deviceInfo.Identifier = uniqueDeviceId
			lblPurchaseDate.Text = purchaseCaption & Language.GetString("")

			' This replaces the text set from the device's activation date above; the raw date is
			' still stored in deviceInfo.ActivationDate.
			lblActivationDate.Text = activationDateCaption & Language.GetString("")
			lblOverProtectionDate.Text = protectionCaption & Language.GetString("")

			lblSerialValue.Text = serialCaption & strValue

			deviceInfo.PhonoeColor = GetColorName(CStr(CInt(physicalDevice.DeviceEnclosureColor)))
			lblColorValue.Text = colorCaption & deviceInfo.PhonoeColor
			LoadOnlineInfo()

			' Four outcomes: jailbroken with or without AppSync, or not jailbroken with or without
			' AFC2.
			jailbreakText = String.Empty
			If physicalDevice.Jailbreaked Then
				If quameVik.iPhoneDeviceHelper.CheckAppSyncInstall(physicalDevice) Then
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				Else
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				End If
			Else
				If physicalDevice.IsAfc2Installed Then
					jailbreakText = Language.GetString("") & "" & Language.GetString("")
				Else
					jailbreakText = Language.GetString("")
				End If
			End If

			lblJailbreakValue.Text = jailbreakCaption & jailbreakText
		End Sub

		''' <summary>
		''' Repair is offered when the device has an application cache or a non-empty error file.
		''' </summary>
		Private Sub ShowRepairState()
			Dim hasError As Boolean

			hasError = physicalDevice.HasApplicationCache OrElse HasDeviceError()

			lblRepairValue.Text = repairCaption & IIf(hasError, Language.GetString(""), Language.GetString(""))
			btnRepair.Enabled = IIf(hasError, True, False)
		End Sub

		''' <summary>
		''' Checks the root path first, then the mobile user's folder, and returns an empty string
		''' when neither exists.
		''' </summary>
		Private Function GetDeviceErrorEx() As String
			Dim errPath As String

			errPath = "/errors.ipcc"
			If physicalDevice.Exists(errPath) Then
				Return errPath
			End If

			errPath = "/var/mobile/errors.ipcc"
			If physicalDevice.Exists(errPath) Then
				Return errPath
			End If

			Return ""
		End Function

		Private Function HasDeviceError() As Boolean
			Dim errPath As String = GetDeviceErrorEx()
			' The length check short-circuits, so ReadFile is never called with an empty path; an
			' existing but empty file counts as no error.
			Return errPath.Length > 0 AndAlso physicalDevice.ReadFile(errPath, True).Length > 0
		End Function

	End Class
End Namespace
