Namespace quameVik
Public Class frmTuiInstall
    Inherits frmDeviceBase

#Region "  尺寸  "
    ''' <summary>
    ''' Drives which buttons Visible_btn_Install shows: 1 is the install step (install button only),
    ''' 2 is the finished step (previous and finish buttons). It stays 0 until a click or an
    ''' authorization result sets it, and Visible_btn_Install changes nothing while it is 0.
    ''' </summary>
    Private bClose As Integer = 0
#End Region

#Region "   变量"

    ''' <summary>
    ''' Created on the first install click (btnOK_Click) and reused on later clicks, so
    ''' AuthForTui_Completed and InstallTui work against the same helper.
    ''' </summary>
    Private mAuthorizeHelper As Welmero.Device.AuthorizeHelper
    Private mIsSactched As Boolean
    ''' <summary>
    ''' Shared across all instances, so only one DownloadTbTui worker can run at a time in the whole
    ''' process.
    ''' </summary>
    Private Shared t As Threading.Thread
    ''' <summary>
    ''' Plays the same role as t, but for DownloadTbTuiHD, so the two download variants can run at
    ''' the same time.
    ''' </summary>
    Private Shared tHD As Threading.Thread

    Private Delegate Sub ShowLoadingHandler(ByVal p0 As Boolean)
#End Region

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = "台湾正体"
        Me.btnPrev.Text = "上一步"
        Me.btnFinish.Text = "完成"
    End Sub

    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        Me.tbGuiBackground = My.Resources.frm_bg_blank
        Me.BackColor = Color.White
        Me.tbShowTitleOnForm = True

        ' When the owner is missing or maximized the form is centered on screen. Otherwise it is
        ' centered horizontally on the owner, 30 px below its top, e.g. owner Left 100, Width 800
        ' and form Width 400 give X = 100 + 400 \ 2 = 300.
        If Me.Owner Is Nothing OrElse Me.Owner.WindowState = FormWindowState.Maximized Then
            Me.StartPosition = FormStartPosition.CenterScreen
        Else
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(Me.Owner.Left + (Me.Owner.Width - Me.Width) \ 2, Me.Owner.Top + 30)
            Me.btn_minimize.Visible = False
            Me.btn_normal.Visible = False
        End If

        ' This local thread is separate from the shared download field t. The check runs in the
        ' background so that the wait in AsyncTuiCheck does not freeze the form while it loads.
        Dim t As Threading.Thread = Nothing
        t = New Threading.Thread(AddressOf AsyncTuiCheck)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>
    ''' Decides whether the install button is needed. It is needed only when the device version is
    ''' 430 or higher and CheckTuiMC fails twice, 2 s apart. Version 420, or a check that passes,
    ''' leads to the "done" state instead.
    ''' </summary>
    Private Sub AsyncTuiCheck()
        Dim value As Boolean = False
        Dim helper As Welmero.Device.AuthorizeHelper = Welmero.Device.AuthorizeHelper.GetInstance(Me.mDevice)

        If Me.mDevice.VersionNumber >= 430 Then
            If Not helper.CheckTuiMC() Then
                '休眠2s
                Welmero.CoreFoundation.Utility.WaitSeconds(2)
                If Not helper.CheckTuiMC() Then
                    value = True
                End If
            End If
        End If

        ' Called from the worker thread; ShowLoading marshals itself onto the UI thread.
        Me.ShowLoading(value)
    End Sub

#Region "方法"
    ''' <summary>
    ''' 等待窗体
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowLoading(ByVal c As Boolean)
        ' Re-enters itself through Invoke so that controls are touched only on the thread that
        ' owns the form.
        If (Me.InvokeRequired) Then
            Me.Invoke(New ShowLoadingHandler(AddressOf ShowLoading), New Object() {c})
        Else
            ' True (the item is missing) hides the loading panel and shows the install button.
            ' False shows the OK icon and text in place of the spinner.
            If c Then
                Me.pnlLoading.Visible = False
                Me.btnInstall.Visible = True
            Else
                Me.picProgress.Image = My.Resources.icon_ok
                Me.lblMessage.Text = "检测完成"
                '
                Dim x As Integer = CInt((Me.pnlLoading.Width - Me.picProgress.Width - Me.lblMessage.Width) / 2)
                Me.picProgress.Location = New Point(x, Me.picProgress.Top)
                Me.lblMessage.Location = New Point(Me.picProgress.Right, Me.lblMessage.Top)
            End If
        End If
    End Sub
#End Region

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        ' The form works only with the connected device, so a disconnect ends the dialog.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Expects mAuthorizeHelper to be set already. It is called only after btnOK_Click has created
    ''' it, either directly or through AuthForTui_Completed.
    ''' </summary>
    Private Sub InstallTui()
        picTui.Image = My.Resources.webclip_step2
        btnInstall.Visible = False
        picLoading.Visible = False
        lblInfo.Visible = False

        mAuthorizeHelper.InstallTuiMC()
        ' Moves the UI to the finished step.
        bClose = 2
        Me.Visible_btn_Install()
    End Sub

    Private Sub Visible_btn_Install()
        If (bClose = 1) Then
            Me.picTui.Image = My.Resources.webclip_step1
            btnPrev.Visible = False
            btnFinish.Visible = False
            btnInstall.Visible = True
            btnInstall.Enabled = True
            btnInstall.Text = "一键安装"
        End If

        If (bClose = 2) Then
            Me.picTui.Image = My.Resources.webclip_step2
            btnPrev.Visible = True
            btnFinish.Visible = True
            Me.btnInstall.Visible = False
        End If

    End Sub

    Private Sub AuthForTui_Completed(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        If Me.mAuthorizeHelper IsNot Nothing Then
            ' Unsubscribes first, so this handler fires once per Authorize call even though each
            ' click adds it again.
            RemoveHandler Me.mAuthorizeHelper.AuthorizeCompleted, AddressOf AuthForTui_Completed
        End If

        ' Any result other than Complete is treated as failure and returns the UI to the install
        ' step, with the red message that lblInfo_Click reacts to.
        If e.Result = Welmero.Device.AuthorizeResult.Complete Then
            Me.InstallTui()
        Else
            Me.lblInfo.ForeColor = Color.Red
            Me.lblInfo.Text = "安装失败，请重启设备并输入密码后重试。"
            Me.picLoading.Visible = False
            Me.bClose = 1
            Me.Visible_btn_Install()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Try
            Me.picLoading.Visible = True
            ' Disabled to block repeated clicks while work is pending. Visible_btn_Install
            ' re-enables it only when bClose is 1.
            Me.btnInstall.Enabled = False
            If Me.mAuthorizeHelper Is Nothing Then
                mAuthorizeHelper = Welmero.Device.AuthorizeHelper.GetInstance(Me.mDevice)
                Me.mIsSactched = Me.mDevice.CheckTuiApp()
            End If

            ' With an existing authorization tag the install runs at once and no completion event
            ' is awaited.
            If Me.mAuthorizeHelper.CheckHasAuthorizeTag(False) Then
                Me.InstallTui()
                Return
            End If

            Me.btnInstall.Text = "下一步"
            Me.lblInfo.ForeColor = Color.DarkGray
            Me.lblInfo.Text = "正在自动安装，请在设备上按提示操作。"
            Me.lblInfo.Visible = True

            ' Subscribes before starting Authorize, so a completion raised during the call is not
            ' missed.
            AddHandler mAuthorizeHelper.AuthorizeCompleted, AddressOf AuthForTui_Completed
            Me.mAuthorizeHelper.Authorize(False)
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("btnOK_Click:  " & ex.ToString)
            Me.lblInfo.ForeColor = Color.Red
            Me.lblInfo.Text = "安装失败，请重启设备并输入密码后重试。"
            Me.lblInfo.Visible = True
            Me.picLoading.Visible = False
            Me.bClose = 1
            Me.Visible_btn_Install()
        End Try
    End Sub

    Private Sub btnprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        '返回
        Me.bClose = 1

        Me.Visible_btn_Install()


    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Me.Close()
    End Sub

#Region "  下载"
    ''' <summary>
    ''' Returns False without starting anything while a previous run of this variant is still alive.
    ''' Otherwise it starts DoDownloadTui with the tag "DownloadTbTui", which later becomes the task
    ''' identifier.
    ''' </summary>
    Public Shared Function DownloadTbTui(ByVal strPhoneSerial As String, _
                                        ByVal strProductType As String, _
                                        ByVal strProductVersion As String) As Boolean

        If (t Is Nothing) OrElse (Not t.IsAlive) Then
            t = New Threading.Thread(AddressOf DoDownloadTui)
        Else
            Return False
        End If

        t.IsBackground = True
        t.Start(New Object() {strPhoneSerial, strProductType, strProductVersion, "DownloadTbTui"})
        Return True
    End Function

    Public Shared Function DownloadTbTuiHD(ByVal strPhoneSerial As String, _
                                        ByVal strProductType As String, _
                                        ByVal strProductVersion As String) As Boolean
        ' Same guard as DownloadTbTui, written with the condition inverted, and it uses the
        ' separate tHD field.
        If (tHD IsNot Nothing) AndAlso (tHD.IsAlive) Then
            Return False
        End If

        tHD = New Threading.Thread(AddressOf DoDownloadTui)
        tHD.IsBackground = True

        tHD.Start(New Object() {strPhoneSerial, strProductType, strProductVersion, "DownloadTbTuiHD"})
        Return True

    End Function

    ''' <summary>
    ''' Returns the first connected device whose Identifier equals the serial, or Nothing if none
    ''' matches.
    ''' </summary>
    Private Shared Function GetPhoneDevice(ByVal webapp As Welmero.Components.IApplication, _
                                           ByVal strPhoneSerial As String) As Welmero.Device.iPhoneDevice

        Dim mDevices As Welmero.Device.MobileDeviceManager = Welmero.Device.MobileDeviceManager.Instance()
        If mDevices.ConnectedDevices.Count > 0 Then
            Dim d As Welmero.Device.iPhoneDevice
            For Each d In mDevices.ConnectedDevices
                If d.Identifier = strPhoneSerial Then
                    Return d
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' args is the four-item array built by DownloadTbTui or DownloadTbTuiHD: serial, product type,
    ''' product version and tag. Indexing an Object depends on late binding.
    ''' </summary>
    Private Shared Sub DoDownloadTui(ByVal args As Object)
        Try
            Dim strPhoneSerial As String = CStr(args(0))
            Dim strProductType As String = CStr(args(1))
            Dim strProductVersion As String = CStr(args(2))
            Dim productType As String = CStr(args(3))

            Dim strExpressUrl As String = "http://api.download.example/Component/GetDL.html?sIdentify={0}&ma={1}"
            ' The query uses only the product type and version. The serial is passed on below as
            ' the task's device id.
            strExpressUrl = String.Format(strExpressUrl, strProductType, strProductVersion)
            Dim strContent As String = Welmero.CoreFoundation.Utility.GetContentStringFromUrl(strExpressUrl, System.Text.Encoding.UTF8, 20000).Trim

            ' An empty reply ends the work quietly, and so does a failed request that raises an
            ' exception, which the Catch logs.
            If strContent.Length = 0 Then
                Exit Sub
            Else
                ' Expects "id|url". For example, "A1|B2" gives download id "A1" and URL "B2".
                ' Empty pieces are dropped and any pieces after the second are ignored.
                Dim strLoadId() As String = strContent.Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                If Not (strLoadId Is Nothing) Then
                    ' Fewer than two non-empty pieces means there is nothing to download.
                    If (strLoadId.Length < 2) Then
                        Exit Sub
                    End If
                    Dim strDownId As String = strLoadId(0).Trim
                    Dim strUrlSubID As String = strLoadId(1).Trim
                    ' The tag from args(3) becomes the software identifier, and the name and
                    ' version are left empty.
                    AutoInstallFromWeb(strUrlSubID, strPhoneSerial, productType, "", "", strDownId)
                End If
            End If
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("DoDownloadTui:  " & ex.ToString)
        End Try
    End Sub

    Public Shared Sub AutoInstallFromWeb(ByVal strUrl As String, _
                                         ByVal strSerial As String, _
                                         ByVal softIdentifier As String, _
                                         Optional ByVal softName As String = "", _
                                         Optional ByVal softVersion As String = "", Optional ByVal strLoadId As String = "")
        Dim downloadInfo As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        downloadInfo = GetNewDownloadInfo(strSerial, strUrl, softIdentifier, softVersion, softName, False, strLoadId)
        ' Set after GetNewDownloadInfo returns, so Firmware replaces the Utils class that it
        ' assigns.
        downloadInfo.IsUpdate = True
        downloadInfo.Class = Welmero.CoreFoundation.ResourceClass.Firmware
        Dim downHelper As Welmero.CoreFoundation.MultiThreadDownload = Welmero.CoreFoundation.MultiThreadDownload.Instance()
        downHelper.NewTask(downloadInfo)
    End Sub

    ''' <summary>
    ''' 获取一个下载的对象
    ''' </summary>
    Public Shared Function GetNewDownloadInfo(ByVal strSerial As String, _
                                          ByVal url As String, _
                                          ByVal softSKU As String, _
                                          ByVal softVersion As String, _
                                          ByVal softName As String, _
                                          ByVal isNeedToBackInfo As Boolean, _
                                          ByVal strLoadId As String) As Welmero.CoreFoundation.MultiThreadDownloadItemInfo

        ' Stays Nothing only if constructing the item throws. Any later exception is swallowed and
        ' the item is returned partly filled.
        Dim downInfo As Welmero.CoreFoundation.MultiThreadDownloadItemInfo = Nothing
        Dim strName As String

        Try
            downInfo = New Welmero.CoreFoundation.MultiThreadDownloadItemInfo
            With downInfo
                .DeviceId = strSerial
                .Url = url
                .Identifier = softSKU
                .Version = softVersion
                .LoadId = strLoadId
                ' UrlId is copied from the load id only on request. AutoInstallFromWeb passes
                ' False.
                If (isNeedToBackInfo) Then
                    .UrlId = strLoadId
                End If
                .IsSingleThread = False
                .SaveFolder = Welmero.AppUnion.IniSetting.GetDownloadSoftFolder()
                .Type = Welmero.CoreFoundation.ResourceType.Tui
                .Class = Welmero.CoreFoundation.ResourceClass.Utils
                .Source = Welmero.CoreFoundation.TaskSource.HandTask
            End With

            ' The display name falls back to the SKU. For example, SKU "DownloadTbTui" and version
            ' "1.2" give "DownloadTbTui V1.2.ipsw", and with no version "DownloadTbTui.ipsw". The
            ' ".ipsw" check ignores case.
            strName = IIf(softName.Length = 0, softSKU, softName)
            If (strName.Length > 0) Then
                If (softVersion.Length > 0) Then
                    strName = String.Concat(strName, String.Format(" V{0}", softVersion))
                End If
                If Not strName.ToLower.EndsWith(".ipsw") Then
                    strName = String.Concat(strName, ".ipsw")
                End If
            End If

            ' With both name and SKU empty, the last segment of the URL path is used, for example
            ' ".../files/a%20b.ipsw" gives "a%20b.ipsw".
            If strName.Length = 0 Then
                strName = IO.Path.GetFileName(New System.Uri(downInfo.Url).AbsolutePath)
            End If
            ' Decodes percent-escapes in whichever name was chosen, so "a%20b.ipsw" becomes "a
            ' b.ipsw".
            downInfo.Name = System.Web.HttpUtility.UrlDecode(strName)
        Catch ex As Exception
        End Try

        Return downInfo
    End Function
#End Region

    Private Sub lblInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.Click
        ' Red text marks an error state, so the help page opens only after a failed install and
        ' not while progress text is shown.
        If Me.lblInfo.ForeColor = Color.Red Then
            Welmero.CoreFoundation.Common.OpenExplorer("http://www.lchost.com/ios/tips/1049/")
        End If
    End Sub
End Class
End Namespace
