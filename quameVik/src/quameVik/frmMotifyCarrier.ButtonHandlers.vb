' Handles the buttons, text boxes and background work of a two-step form that puts a custom or
' default carrier bundle onto a connected device. Step one takes a carrier version number, stores
' it per device and iOS version, and derives the bin name. Step two lets the user choose either a
' carrier text or PNG pictures, which are mirrored into two preview controls. The text is limited
' by its measured width in the chosen font. Two DoWork handlers write an embedded resource to a
' temp file, rework it using the stored bin name, install it on the device, and return a Boolean
' result.
Imports System.ComponentModel
Imports System.IO
Imports System.Web.Services.Protocols
Imports PkgInstaller
Imports Welmero.CoreFoundation
Imports Welmero.Device


Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase
#Region "变量定义"
    ''' <summary>
    ''' Only used if the file exists and has a .png extension when picture mode is chosen.
    ''' </summary>
    Dim carrierImagePath As String '选择的运营商界面的图片路径
    Dim carrierTextImagePath As String '选择的运营商文字图片的路径
    Dim carrierStringDefault As String '默认的运营商
    ''' <summary>
    ''' Built by btnNextStep_Click as the whole-number version plus ".bin". Both DoWork handlers
    ''' read it, so they depend on step one having run first.
    ''' </summary>
    Dim binName As String
    ''' <summary>
    ''' Font used to measure the carrier text against the width limit. It is set by
    ''' cboTextFont_SelectedIndexChanged, so a font must be chosen before the text is measured.
    ''' </summary>
    Private m_FontComboCarrir As Font
#End Region

    ''' <summary>
    ''' 自定义文字按钮事件
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    Private Sub btnSetCarrierText_Click(ByVal c As Object, ByVal e As System.EventArgs)
        pnlSelectText.Visible = True
        pnSelectPicture.Visible = False
        ' Text mode and picture mode are exclusive: both previews drop their images and show the
        ' typed text instead.
        cprFSO.ContextImage = Nothing
        cprTS.ContextImage = Nothing
        cprFSO.CarrierText = txtCarrierString.Text
        cprTS.CarrierText = txtCarrierString.Text
        pnlMessage.Visible = False
        Me.ActiveControl = txtCarrierString
        txtCarrierString.Focus()
        ' Saves the chosen mode so that text mode (True) or picture mode (False) is remembered.
        IniSetting.SetIsSetCarrierText(True)
    End Sub

    ''' <summary>
    ''' 自定义图片按钮事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSetCarrierPicture_Click(sender As Object, e As EventArgs)
        pnlSelectText.Visible = False
        pnSelectPicture.Visible = True
        cprFSO.CarrierText = ""
        cprTS.CarrierText = ""
        ' The extension check ignores case, so a path ending in "T1.PNG" is loaded. A missing or
        ' non-PNG file leaves that preview without an image.
        If File.Exists(carrierImagePath) AndAlso String.Compare(Path.GetExtension(carrierImagePath), ".png", True) = 0 Then
            cprFSO.ContextImage = New Bitmap(carrierImagePath)
        End If
        If File.Exists(carrierTextImagePath) AndAlso String.Compare(Path.GetExtension(carrierTextImagePath), ".png", True) = 0 Then
            cprTS.ContextImage = New Bitmap(carrierTextImagePath)
        End If
        IniSetting.SetIsSetCarrierText(False)
        pnlMessage.Visible = False
        Me.ActiveControl = txtFsoPath
        txtFsoPath.Focus()
    End Sub

#Region "运营商签名"

    Private Sub txtCarrierString_TextChanged(ByVal c As Object, ByVal e As System.EventArgs)
        Dim sf As SizeF
        cprFSO.CarrierText = txtCarrierString.Text
        cprTS.CarrierText = txtCarrierString.Text
        Using g As Graphics = Me.CreateGraphics()
            sf = g.MeasureString(txtCarrierString.Text, m_FontComboCarrir)
        End Using
        ' If the text is wider than 97 units in the chosen font, the last character is removed,
        ' not the one at the caret. Setting Text raises this handler again, so trimming repeats
        ' until the text fits. The caret position is saved first so that typing does not jump.
        If sf.Width > 97.0! Then
            Dim selstart As Integer = txtCarrierString.SelectionStart
            txtCarrierString.Text = txtCarrierString.Text.Substring(0, txtCarrierString.Text.Length - 1) '删除最后一个字符
            txtCarrierString.SelectionStart = selstart
        End If
    End Sub

#End Region

#Region "版本号"

    Private Sub btnNextStep_Click(ByVal c As Object, ByVal e As System.EventArgs)
        Dim versionValue As Single
        Dim iosver As String
        Dim version As Integer
        If btnNextStep.Text = "下一步" Then
            Me.Close()
        End If
        If String.IsNullOrEmpty(txtCarrierVersion.Text) Then
            Me.lblErrorMessage.Text = "请重新输入版本号！"
            Exit Sub
        End If
        ' Only a text that parses as a Single gets past this point. The KeyPress filter already
        ' allows only digits and a single dot.
        If Not Single.TryParse(txtCarrierVersion.Text, versionValue) Then
            Me.lblErrorMessage.Text = "您输入的版本号有误！"
            Exit Sub
        End If
        ' Zero is rejected without changing the error message.
        If Not (versionValue > 0.0!) Then
            Exit Sub
        End If
        iosver = CStr(mDevice.GetDeviceValue(DeviceInfoKey.ProductVersion))
        ' CInt rounds to the nearest integer, with halves going to the even number. For example,
        ' "8.3" gives 8 and "8.bin", and "8.5" also gives 8.
        version = CInt(versionValue)
        binName = version.ToString() & ".bin"
        Me.btnToDefault.Visible = True
        Me.pnlStep1.Visible = False
        Me.pnlStep2.Visible = True
        Me.pnlMessage.Visible = False
        ' The version is stored under a key made of the device name followed by the iOS version
        ' string, so each device and iOS pair keeps its own value.
        IniSetting.SetCarrierVersion(CStr(tbDeviceInfo.GetDeviceName(Me.Device)) & iosver, txtCarrierVersion.Text)
        ' An empty carrier text is prefilled with the default before focus moves to the text box.
        If txtCarrierString.Text = "" Then
            Me.txtCarrierString.Text = carrierStringDefault
        End If
        Me.ActiveControl = txtCarrierString
        txtCarrierString.Focus()
    End Sub

#End Region

#Region "恢复默认"

    Private Sub btnPutDown_Click(ByVal c As Object, ByVal e As System.EventArgs)
        ' Returns to step one and hides the restore-default button that step one had shown.
        Me.btnToDefault.Visible = False
        Me.pnlStep2.Visible = False
        Me.pnlStep1.Visible = True
    End Sub

#End Region

#Region "点击关闭窗体"

    Private Sub btnCancel_Click(ByVal c As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#End Region

    Private Sub lblDownloadPicture_LinkClicked(ByVal c As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDownloadPicture.LinkClicked
        Common.OpenExplorer("explorer")
    End Sub

    Private Sub lblDownloadTextBackground_LinkClicked(ByVal c As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Common.OpenExplorer("explorer")
    End Sub

    Private Sub btnReadTutorials_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnReadTutorials.Click
        Common.OpenExplorer("explorer")
    End Sub

    Private Sub txtCarrierVersion_KeyPress(ByVal c As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Backspace always passes. A dot passes only if the text has none yet, so "8." followed by
        ' a dot is refused. Any other character passes only if it is a digit.
        Select Case CStr(e.KeyChar)
            Case ControlChars.Back
            Case "."
                If txtCarrierVersion.Text.Contains(".") Then
                    e.Handled = True
                End If
            Case Else
                If Char.IsDigit(e.KeyChar) Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        MyBase.OnDisconnect(device)
        ' The device reference is cleared and the form is closed, so nothing more is sent to a
        ' device that has gone.
        mDevice = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' 调节运营商logo字体
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    Private Sub cboTextFont_SelectedIndexChanged(ByVal c As Object, ByVal e As EventArgs)
        cprFSO.TextFont = cboTextFont.Text
        cprTS.TextFont = cboTextFont.Text

        ' If building the chosen font throws, measuring falls back to a fixed family at the same
        ' size of 10.
        Try
            m_FontComboCarrir = New Font(cboTextFont.Text, 10)
        Catch ex As Exception
            m_FontComboCarrir = New Font("宋体", 10)
        End Try
    End Sub

#Region "推送文件函数"

    ''' <summary>
    ''' 推送默认运营商文件到设备
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub backgroundWorker_Payload_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim stream As FileStream
        Dim carrierType, localFile As String
        Try
            Dim temppath As String = Path.Combine(Folder.TempFolder, "carrierbundle")
            localFile = Path.Combine(temppath, "carrier.bundle")
            ' "CMCC" writes the CMCC default bundle and "Default" writes the Unicom default. Any
            ' other value leaves an empty file.
            carrierType = CStr(e.Argument)
            If Not Directory.Exists(temppath) Then
                Directory.CreateDirectory(temppath)
            End If
            ' FileMode.Create truncates any earlier carrier.bundle, so no bytes from an older
            ' bundle remain.
            stream = New FileStream(localFile, FileMode.Create, FileAccess.Write)
            If carrierType = "CMCC" Then
                stream.Write(My.Resources.ipcc_iPhone_CMCC_Default, 0, My.Resources.ipcc_iPhone_CMCC_Default.Length)
            End If
            If carrierType = "Default" Then
                stream.Write(My.Resources.ipcc_iPhone_Unicom_Default, 0, My.Resources.ipcc_iPhone_Unicom_Default.Length)
            End If
            stream.Flush()
            stream.Close()
            ReplaceCarrierFile(localFile, binName)
            ' The Boolean put in e.Result goes to the worker's completion handler. Any exception
            ' is logged and reported as False.
            If mDevice.InstallApplication(localFile, Nothing, Nothing) Then
                e.Result = True
                Return
            End If
            e.Result = False
        Catch ex As Exception
            Common.LogException(ex.ToString)
            e.Result = False
        End Try
    End Sub

    ''' <summary>
    ''' 推送自定义运营商文件到设备
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub backgroundWorker_doWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim param As String()
        Dim stream As FileStream
        Dim carrier, productType, deviceVersion, localFile, deviceVariant As String
        Try
            Dim temppath As String = Path.Combine(Folder.TempFolder, "carrierbundle")
            localFile = Path.Combine(temppath, "carrier.bundle")
            ' The argument must be a String array with at least four items: btnOK_Click passes the
            ' three carrier pictures (text.bmp, textbackground.bmp, t1.png) and the carrier.
            param = CType(e.Argument, String())
            ' The argument array is read by position: version, variant, product type, then carrier
            ' name at index 3.
            deviceVersion = param(0)
            deviceVariant = param(1)
            productType = param(2)
            carrier = param(3)
            If Not Directory.Exists(temppath) Then
                Directory.CreateDirectory(temppath)
            End If
            ' OpenOrCreate does not truncate, so the old file is deleted first. Without this, a
            ' shorter payload would keep the tail of the previous bundle.
            If File.Exists(localFile) Then
                File.Delete(localFile)
            End If
            stream = New FileStream(localFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' Only "CMCC" and "Unicom" write a payload. Any other carrier name leaves the file
            ' empty before BuildCarrier runs.
            If carrier = "CMCC" Then
                stream.Write(My.Resources.ipcc_iPhone_CMCC_Payload, 0, My.Resources.ipcc_iPhone_CMCC_Payload.Length)
            ElseIf carrier = "Unicom" Then
                stream.Write(My.Resources.ipcc_iPhone_Unicom_Payload, 0, My.Resources.ipcc_iPhone_Unicom_Payload.Length)
            End If
            stream.Flush()
            stream.Close()
            ' BuildCarrier changes the written bundle in place, using the bin name from step one
            ' and the device details, before it is installed.
            BuildCarrier(localFile, binName, deviceVersion, deviceVariant, productType)
            If mDevice.InstallApplication(localFile, Nothing, Nothing) Then
                e.Result = True
                Return
            End If
            e.Result = False
        Catch ex As Exception
            Common.LogException(ex.ToString)
            e.Result = False
        End Try
    End Sub

#End Region

End Class

End Namespace
