' Initializes the carrier-modification form from the device's carrier flag and saved settings. The
' flag's prefix picks the vn value and the carrier text in both preview controls, or disables the
' carrier-string box. The product type sets the preview layout, and the font list is filled with
' installed fonts.
Imports System.Drawing.Text
Imports Welmero.Device
Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set only when the carrier flag starts with NOR or ATT.
    ''' </summary>
    Dim vn As String

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Dim strCarrier As String = mDevice.GetDeviceValue(DeviceInfoKey.CarrierFlag)
        Me.Icon = My.Resources.quameVik
        Me.lblTitle.ForeColor = Color.White
        btnToDefault.Visible = False
        ' The form opens on the first step.
        pnlStep1.Visible = True
        pnlStep2.Visible = False
        If IniSetting.GetCarrierSetText() Then
            rdoSetText.Checked = True
            rdoSetPicture.Checked = False
        Else
            rdoSetText.Checked = False
            rdoSetPicture.Checked = True
        End If

        ' The settings key is the serial number followed by the carrier flag. With no saved
        ' version the user types one; otherwise the device value is filled in.
        If String.IsNullOrEmpty(IniSetting.CarrierVersion(Me.Device.SerialNumber & strCarrier)) Then
            Me.ActiveControl = txtCarrierVersion
            txtCarrierVersion.Focus()
        Else
            Me.txtCarrierVersion.Text = Me.Device.Carrier(strCarrier)
            Me.ActiveControl = btnNextStep
            btnNextStep.Focus()
        End If

        If Not mDevice.ProductType.Contains("") Then
            txtCarrierString.Enabled = False
            lblErrorMessage.Text = ""
            lblErrorMessage.ForeColor = Color.Red
            btnNextStep.Text = "需要刷机才能生效"
        End If

        If strCarrier.StartsWith("NOR") Then
            vn = "54"
            cprFSO.CarrierText = "云原生"
            cprTS.CarrierText = "云原生"
        ElseIf strCarrier.StartsWith("ATT") Then
            vn = "54"
            cprFSO.CarrierText = "ATT"
            cprTS.CarrierText = "云原生AT&T"
        ElseIf strCarrier.StartsWith("ROP") Then
            txtCarrierString.Enabled = False
            lblErrorMessage.Text = ""
            lblErrorMessage.ForeColor = Color.Red
            btnNextStep.Text = ""
        Else
            txtCarrierString.Enabled = False
            lblErrorMessage.Text = ""
            lblErrorMessage.ForeColor = Color.Red
            btnNextStep.Text = ""
        End If

        If mDevice.ProductType.Split("".ToCharArray())(0) >= "" Then
            cprTS.IsX2 = True
            cprFSO.IsX2 = True
        Else
            cprTS.IsX2 = False
            cprFSO.IsX2 = False
        End If

        btn_minimize.Visible = False
        btn_normal.Visible = False
        Me.MaximizeBox = False
        ' Every installed font family name becomes a choice.
        Dim fonts As New InstalledFontCollection()
        For Each family As FontFamily In fonts.Families
            cboTextFont.Items.Add(family.Name)
        Next
        cboTextFont.Text = ""
    End Sub
End Class
End Namespace
