' Shares device screenshots and checks that a helper app is on the device, all from a device
' summary form. A screenshot button click stores the clicked button in cScreenshotControl and
' calls LoadImageControl. If no image comes back, a background thread starts the screenshot
' service or mounts a disk image from a local archive, and CheckScreenshotControlStatus then
' replays the stored button's action on the UI thread. A captured image goes to the weibo plugin,
' whose callback weibo_send saves it as a PNG and prepares the message. Separately, a timer starts
' a background worker that checks for the helper app and asks the device form to create it when
' the check fails.
Imports Welmero.MobileDevice
Imports System.Threading
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm


#Region "Private Fields"

    ''' <summary>
    ''' The weibo plugin is fetched from MyApp as a service the first time it is needed.
    ''' </summary>
    Private MyApp As Welmero.Components.IApplication

    ''' <summary>
    ''' While False, LoadImageControl only shows a notice and returns without capturing anything.
    ''' </summary>
    Private IsLoadScreenshotImage As Boolean
    ''' <summary>
    ''' Button whose action waits for the screenshot service: a click sets it, and
    ''' CheckScreenshotControlStatus reads and clears it, so Nothing means no action is pending.
    ''' </summary>
    Private cScreenshotControl As Welmero.Components.tbButton
    ''' <summary>
    ''' Only one mount thread is kept; starting a new one aborts the previous one if it has not
    ''' stopped.
    ''' </summary>
    Private DoInitialThread As Thread
    Private weiboPlugin As PluginSinaWeiBo
    Private Screenshot_Image As Image
    ''' <summary>
    ''' Created on first use and reused afterwards by both CheckTuiMcStatus and the background
    ''' check.
    ''' </summary>
    Private GetTuiMCHelper As Welmero.Device.AuthorizeHelper

#End Region


#Region "Software Process Method"

    ''' <summary>
    ''' These delegates let worker-thread callers re-enter the matching method on the UI thread
    ''' through Invoke.
    ''' </summary>
    Private Delegate Sub DelegateDownloadNotice(ByVal Notice As String)
    Private Delegate Sub DelegateCheckScreenshotControlStatus()
    Private Delegate Sub DelegateWeiboSend()

    ''' <summary>
    ''' Can be called from any thread; it shows the label for a non-empty notice and hides it for
    ''' Nothing or an empty string.
    ''' </summary>
    Private Sub DownloadNotice(ByVal Notice As String)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateDownloadNotice(AddressOf DownloadNotice), Notice)
        Else
            If String.IsNullOrEmpty(Notice) Then
                Me.lblDownloadProgress.Visible = False
            Else
                Me.lblDownloadProgress.Visible = True
            End If
            Me.lblDownloadProgress.Text = Notice
        End If

    End Sub

    Private Sub StartDownloadUnimportantFiles()
        If DoInitialThread IsNot Nothing Then
            If DoInitialThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                Try
                    ' Any exception from Abort is swallowed, so a new thread is started
                    ' regardless.
                    DoInitialThread.Abort()
                Catch ex As Exception
                End Try
            End If
        End If

        DoInitialThread = New Thread(AddressOf DownloadUnimportantFiles)
        With DoInitialThread
            ' A background thread does not keep the process running after the application's
            ' foreground threads end.
            .IsBackground = True
            .Start()
        End With
    End Sub

    Private Sub DownloadUnimportantFiles()
        ' If the screenshot service already starts, no disk image is needed and nothing is
        ' mounted. Otherwise the image is mounted from the local archive; when that archive is
        ' absent nothing is mounted. Either way the pending button action is replayed.
        If StartScreenshot() Then
            CheckScreenshotControlStatus()
            Exit Sub
        End If

        ' The archive name comes from the device's product version, so the version selects which
        ' file is looked up under the unimportant-file folder.
        Dim FileName As String = ScreenshotPluginClass.GetInstance.UnimportantFileName(Device.ProductVersion)

        Dim LocalFile As String = String.Concat(Folder.UnimportantFileFolder, FileName)
        If Not System.IO.File.Exists(LocalFile) Then
            CheckScreenshotControlStatus()
            Exit Sub
        End If

        DownloadNotice(Language.GetString("s_Is_Down_Unimportant_File_Progress"))

        ' Extraction goes into a temporary folder named after the device identifier, keeping
        ' devices apart.
        Dim ImageFolder As String = String.Concat(Folder.TempFolder, Device.Identifier.ToString, "/")
        Utility.unzip(LocalFile, ImageFolder, New String() {"ImageMounter", "applications"}, False, False)

        Dim ImageFile As String = String.Concat(ImageFolder, "")
        ' For VersionNumber 600 and above the extracted image is moved to a new path first; if the
        ' delete or move throws, the original path is kept.
        If Device.VersionNumber >= 600 Then
            Try
                Dim NewImageFile As String = String.Concat(ImageFolder, "")
                If System.IO.File.Exists(NewImageFile) Then
                    ' File.Move throws when the target exists, so an existing target is deleted
                    ' first.
                    System.IO.File.Delete(NewImageFile)
                End If
                System.IO.File.Move(ImageFile, NewImageFile)
                ImageFile = NewImageFile
            Catch ex As Exception
            End Try
        End If

        Device.SendMobileImageMounter(ImageFile, String.Concat(ImageFolder, ""))

        ' After mounting, a notice stays up for two seconds and is then cleared before the pending
        ' action runs.
        DownloadNotice(Language.GetString(""))
        Utility.WaitSeconds(2)
        DownloadNotice("")
        CheckScreenshotControlStatus()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread and dispatches on the stored button's Name: the screenshot button
    ''' saves, the weibo button reloads the image, and the play button browses. The form is disabled
    ''' while the action runs, and the button is cleared afterwards so each click is replayed once.
    ''' </summary>
    Private Sub CheckScreenshotControlStatus()
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateCheckScreenshotControlStatus(AddressOf CheckScreenshotControlStatus))
            Exit Sub
        End If
        DownloadNotice("")

        If Me.cScreenshotControl Is Nothing Then Exit Sub

        Me.Enabled = False
        If Me.cScreenshotControl.Name = Me.btnScreenshot.Name Then
            SaveScreenshot()
        ElseIf Me.cScreenshotControl.Name = Me.btnScreenshotWeiBo.Name Then
            LoadImageControl(Nothing)
        ElseIf Me.cScreenshotControl.Name = Me.btnScreenshotPlay.Name Then
            BrowseScreenshot()
        End If
        Me.Enabled = True

        Me.cScreenshotControl = Nothing
    End Sub

    ''' <summary>
    ''' DoEvents lets the new enabled state repaint before the caller continues.
    ''' </summary>
    Private Sub EnableOtherButton(ByVal Enable As Boolean)

        Me.btnScreenshot.Enabled = Enable
        Me.btnQuick_Pwd.Enabled = Enable
        Me.btnScreenshotPlay.Enabled = Enable
        Me.Btn_Notice.Enabled = Enable

        Application.DoEvents()

    End Sub

#End Region

    ''' <summary>
    ''' Makes two attempts at most, half a second apart, and returns whether either succeeded.
    ''' </summary>
    Private Function StartScreenshot()
        Dim Sucess As Boolean = Device.StartScreenshot()
        If Not Sucess Then
            Utility.WaitSeconds(0.5)
            Sucess = Device.StartScreenshot()
        End If

        Return Sucess

    End Function

    Private Sub btnScreenshotWeiBo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked button is remembered so its action can be replayed once the screenshot
        ' service is ready.
        cScreenshotControl = CType(sender, tbButton)
        EnableOtherButton(False)
        LoadImageControl(Nothing)
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' A passed image is used as is; otherwise the device is asked up to twice, half a second
    ''' apart.
    ''' </summary>
    Private Sub LoadImageControl(Optional ByVal img As Image = Nothing)
        If IsLoadScreenshotImage = False Then
            MessageBox.Show(Language.GetString("s_got_screenshot_note"), Language.GetString("s_got_screenshot_title"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Not img Is Nothing Then
            Me.Screenshot_Image = img
        Else
            Screenshot_Image = Device.GetScreenshotImage

            If Screenshot_Image Is Nothing Then
                Utility.WaitSeconds(0.5)
                Screenshot_Image = Device.GetScreenshotImage()
            End If

        End If

        ' With no image, the service is started or an image is mounted in the background, and the
        ' pending button replays the action afterwards.
        If Screenshot_Image Is Nothing Then
            StartDownloadUnimportantFiles()
            Exit Sub
        End If

        If weiboPlugin Is Nothing Then
            weiboPlugin = MyApp.GetService(GetType(Welmero.AppUnion.PluginSinaWeiBo))
        End If
        ' weibo_send is passed to the plugin as its handler before LoginSinaWeiBo is called.
        weiboPlugin.SetTextImgHander(New Welmero.Components.SinaWeiBoHandler(AddressOf weibo_send))
        weiboPlugin.LoginSinaWeiBo()

    End Sub

    ''' <summary>
    ''' Each share saves the screenshot under a new GUID name in the temp folder, so earlier files
    ''' are never overwritten.
    ''' </summary>
    Private Sub weibo_send()

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateWeiboSend(AddressOf weibo_send))
            Exit Sub
        End If

        Dim productType As String = Device.ProductType
        Dim deviceName As String = ""
        If productType.ToLower.StartsWith("") Then
            deviceName = ""
        ElseIf productType.ToLower.StartsWith("") Then
            deviceName = ""
        Else
            deviceName = ""
        End If

        Dim Tip As String = Language.GetString("s_share_assistant_for_devices_tip")

        Dim ScreenShotFile As String = String.Concat(Folder.TempFolder, Common.GenerateGuid(), ".png")

        Dim frm As FrmTUpdate = weiboPlugin.weiboUpFrm
        ' Removing before adding keeps a single ReGetScreenshot subscription even when weibo_send
        ' runs again on the same plugin form.
        RemoveHandler frm.ReGetScreenshot, AddressOf ReGetScreenshots
        AddHandler frm.ReGetScreenshot, AddressOf ReGetScreenshots

        ' Validity is judged on the unformatted image and only sets the message panel's status.
        If Not IsScreenshotImageValid(Me.Screenshot_Image) Then
            frm.SetMsgPnlStatus = False
        Else
            frm.SetMsgPnlStatus = True
        End If

        frm.SetScreenshotContralStatus(True, Device.ProductType)

        ' The field is replaced by the formatted image, and that is what gets saved and sent.
        Me.Screenshot_Image = FormatScreenshotImage(Me.Screenshot_Image)
        Me.Screenshot_Image.Save(ScreenShotFile, System.Drawing.Imaging.ImageFormat.Png)

        weiboPlugin.ReadySendMessage(Tip, ScreenShotFile, ScoreAction.GetScrenshot, "")

    End Sub


    Private Sub btnJailbreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJailbreak.Click
        Dim infourl As String = String.Format("device.aspx?model={0}&version={1}", Device.ProductType, Device.ProductVersion)
        Welmero.CoreFoundation.Common.OpenExplorer(infourl)
    End Sub

    ''' <summary>
    ''' The handler detaches itself so one completion is handled once, and the install runs only on
    ''' AuthorizeOK.
    ''' </summary>
    Private Sub DeveloperAuthorizeCompleted(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        If GetTuiMCHelper IsNot Nothing Then
            RemoveHandler GetTuiMCHelper.AuthorizeCompleted, AddressOf DeveloperAuthorizeCompleted
        End If

        If e.Result = Welmero.Device.AuthorizeResult.AuthorizeOK Then
            GetTuiMCHelper.InstallTuiMC()
        End If

    End Sub


    ''' <summary>
    ''' The device ID is recorded even for devices that are then skipped; for VersionNumber 400 and
    ''' above a failed check makes the device form create the helper app.
    ''' </summary>
    Private Sub CheckTuiMcStatus(ByVal o_Device As Welmero.Device.iPhoneDevice)

        If o_Device Is Nothing Then Exit Sub

        Welmero.CoreFoundation.SoftManageDB.GetInstance.Insert_DeviceID(o_Device.Identifier)
        If o_Device.VersionNumber < 400 Then Exit Sub

        If GetTuiMCHelper Is Nothing Then
            GetTuiMCHelper = o_Device.GetAuthorizeHelper()
        End If

        If Not GetTuiMCHelper.CheckTuiMC() Then
            DeviceForm.CreateTuiMC()
        End If

    End Sub

    Private Sub checktbTui_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles checktbTui_Timer.Tick
        ' Stopping the timer first means each tick starts the worker only once, since
        ' RunWorkerAsync throws while the worker is busy.
        Me.checktbTui_Timer.Stop()
        bgwCheckTuiMC.RunWorkerAsync()
    End Sub

    Private Sub bgwCheckTuiMC_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try

            ' Result starts as True, so an exception or early exit counts as present and creates
            ' nothing.
            e.Result = True
            Welmero.CoreFoundation.SoftManageDB.GetInstance.Insert_DeviceID(Me.Device.Identifier)
            If Me.Device Is Nothing Then Exit Sub
            If Me.Device.VersionNumber < 400 Then Exit Sub
            If GetTuiMCHelper Is Nothing Then
                GetTuiMCHelper = Welmero.Device.AuthorizeHelper.GetInstance(Me.Device) '而不是 Device.GetAuthorizeHelper，此处需要强制更新，不想用静态属性
            End If
            e.Result = Me.GetTuiMCHelper.CheckTuiMC
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bgwCheckTuiMC_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCheckTuiMC.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the UI thread in Windows Forms, so the device form can
        ' be touched directly here.
        If e.Result = False Then
            Me.DeviceForm.CreateTuiMC()
        End If
    End Sub
End Class
End Namespace
