' Drives the summary form's repair button around device authorization, and the UI for installing a
' helper app on the connected device. Start and completion events from the authorization helper
' pass through one routine that sets the repair button's text and enabled state, and failed
' authorizations open a device task dialog. A one-shot timer starts a background worker that
' decides which helper buttons to show. The worker's completion handler reads a two-Boolean array
' and rearranges the buttons and the progress label. Clicking the install button wires download
' and install events, then hands off to an installer chosen by product type.
Imports System.IO
Imports Welmero.Components
Imports quameVik.Core
Imports System.Threading
Imports quameVik.Core.IO
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports quameVik.Core.Setting
Imports Welmero.Device.Option
Imports quameVik.Forms
Imports System.ComponentModel
Imports System.Text
Imports quameVik.Forms.Installation
Imports Welmero.Device.Updater
Imports quameVik.Android

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

    ''' <summary>
    ''' Replaced with a fresh instance on every install-button click.
    ''' </summary>
    Private downloader As MultiThreadDownload
    Private mIlityHelper As iPhoneInstallHelper
    Private mAuthHelper As AuthorizeHelper

    ''' <summary>
    ''' With True it attaches to the device's shared authorization helper and mirrors its current
    ''' state on the button. With False it detaches, drops the helper and disables repair. The True
    ''' branch does nothing without a device.
    ''' </summary>
    Private Sub initIliteHelper(ByVal init As Boolean)
        If init Then
            If mDevice Is Nothing Then Return
            mAuthHelper = AuthorizeHelper.GetInstance(mDevice)
            mAuthHelper.AuthVersion = AuthIniSetting.GetAuthVersion()
            AddHandler mAuthHelper.AuthorizeStart, AddressOf AuthStart
            AddHandler mAuthHelper.AuthorizeCompleted, AddressOf AuthComplete

            If mAuthHelper.IsAuthorizing Then
                enableRepair(True, True)
            Else
                enableRepair(True, False)
            End If
        ElseIf mAuthHelper IsNot Nothing Then
            RemoveHandler mAuthHelper.AuthorizeStart, AddressOf AuthStart
            RemoveHandler mAuthHelper.AuthorizeCompleted, AddressOf AuthComplete
            mAuthHelper = Nothing
            enableRepair(False, False)
        End If
    End Sub

    ''' <summary>
    ''' While authorization runs, the button shows the authorizing text and is disabled.
    ''' </summary>
    Private Sub AuthStart(ByVal sender As Object, ByVal e As EventArgs)
        enableRepair(True, True)
    End Sub

    ''' <summary>
    ''' A success, or a sender that reports itself not authorized, only re-enables the button. Other
    ''' results build a prefixed message for the dialog.
    ''' </summary>
    Private Sub AuthComplete(ByVal sender As Object, ByVal e As AuthorizeEventArgs)
        Dim ret As Boolean
        Dim message As String

        Dim result As Object
        ' IsAuthorized is read late-bound from the untyped sender.
        If e.Result = AuthorizeResult.Success OrElse Not sender.IsAuthorized Then
            result = True
        Else
            result = False
        End If

        If CBool(result) Then
            enableRepair(True, False)
            Return
        End If

        message = ""
        ret = False

        ' ret picks the message prefix: 044 for server-side cases, 045 for the others. A server
        ' that gives no response adds no detail text, and cancel also adds none. Results not
        ' listed keep ret False.
        Select Case e.Result
            Case AuthorizeResult.Failure
                ret = False
                message = Language.GetString("device.repair.errorAuthorize")
            Case AuthorizeResult.NetworkError
                ret = False
                message = Language.GetString("device.repair.errorAuthorize")
            Case AuthorizeResult.AuthServerNotResponse
                ret = True
            Case AuthorizeResult.InvalidServerResponse
                ret = True
                message = Language.GetString("device.repair.errorServerResponse")
            Case AuthorizeResult.Cancel
                ret = False
        End Select

        If ret Then
            message = Language.GetString("device.authorize.message044") & message
        Else
            message = Language.GetString("device.authorize.message045") & message
        End If

        enableRepair(True, False)
        DeviceTaskDialog.ShowTaskDialog(mApplication, FunctionKey.Authorize, mDevice.DeviceName & ": " & message)
    End Sub

    ''' <summary>
    ''' installTui takes precedence: when it is True the button is disabled whatever enable says.
    ''' </summary>
    Private Sub enableRepair(ByVal enable As Boolean, ByVal installTui As Boolean)
        If installTui Then
            btnRepair.Text = Language.GetString("device.repair.authorizing")
            btnRepair.Enabled = False
        Else
            btnRepair.Text = Language.GetString("device.repair.repair")
            btnRepair.Enabled = CBool(IIf(enable, True, False))
        End If
        ' Pumps messages so the new text and state paint at once, even inside a longer handler.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns {havetui, needTui} as an Object array, the exact shape that
    ''' bgwTui_RunWorkerCompleted checks for.
    ''' </summary>
    Private Sub bgwTui_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTui.DoWork
        Dim authHelper As AuthorizeHelper

        Dim havetui As Boolean
        Dim needTui As Boolean

        havetui = True
        needTui = False

        Try

            authHelper = PkgInstaller.GetInstance(mDevice)

            ' Device versions below 430 get havetui False, which hides btnTuiMC.
            If mDevice.VersionNumber < 430 Then
                havetui = False
            End If

            ' A non-Android device that is not jailbroken leaves the Try early, so needTui stays
            ' False. Any exception also keeps the values set so far.
            If Not IsAndroidDevice(mDevice) Then
                If Not mDevice.Jailbreaked Then
                    Exit Try
                End If
            End If

            If Not mDevice.CheckTuiApp() Then
                needTui = True
            End If

        Catch ex As Exception
        End Try

        e.Result = New Object() {havetui, needTui}
    End Sub

    ''' <summary>
    ''' Checks only the first /Applications entry ending in TouchHelper.app. Its name after
    ''' "TouchHelper_" is parsed as yyyyMMdd. A parse failure or a short name is caught and returns
    ''' False.
    ''' </summary>
    Private Function Is_Tui_152() As Boolean

        Dim result As Boolean = False
        Try
            Dim directories() As String = mDevice.GetDirectories("/Applications")
            Dim filename As String
            For Each filename In directories
                If filename.EndsWith("TouchHelper.app") Then

                    Dim version As String = filename.Replace("TouchHelper_", "")
                    Dim dt As New DateTime(Val(version.Substring(0, 4)), Val(version.Substring(4, 2)), Val(version.Substring(6, 2)))
                    Dim currentDate As TimeSpan = New TimeSpan(DateTime.Now.Ticks)
                    Dim tuiDate As TimeSpan = New TimeSpan(dt.Ticks)
                    ' Duration makes the gap absolute, so a date up to six days in the future also
                    ' passes. Days truncates, so 6 days 23 hours counts as 6 and passes, while
                    ' exactly 7 days fails.
                    Dim timeDiff As TimeSpan = currentDate.Subtract(tuiDate).Duration()
                    Dim Diffdays As Integer = timeDiff.Days    '相差的天数
                    If Diffdays <= 6 Then
                        If Diffdays >= 0 Then
                            result = True
                        End If
                    End If
                    Exit For

                End If
            Next

        Catch ex As Exception
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Deletes the first /User/Media entry whose name starts with TuiFull, then creates a Tui_
    ''' folder stamped with today's date. Errors are swallowed.
    ''' </summary>
    Private Sub Delete_Bydate_Tui()
        Dim tuiPath As String
        Try
            tuiPath = ""

            Dim directories() As String = mDevice.GetDirectories("/User/Media")
            Dim tempPath As String
            For Each tempPath In directories
                If tempPath.StartsWith("TuiFull") Then
                    tuiPath = tempPath
                    Exit For
                End If
            Next

            If tuiPath.Length > 0 Then

                mDevice.Delete(String.Concat("/User/Media/", tuiPath))

            End If

            Dim list As String = String.Concat("/User/Media/Tui_", DateTime.Now.ToString("yyyyMMdd"))
            mDevice.CreateDirectory(list)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub bgwTui_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As Object()

        ' Ignores results that are missing or malformed, for example after a worker exception, and
        ' leaves the layout unchanged.
        If e.Result Is Nothing OrElse Not TypeOf e.Result Is Object() Then Return

        result = CType(e.Result, Object())
        If result.Length <> 2 Then Return
        If Not TypeOf result(0) Is Boolean OrElse Not TypeOf result(1) Is Boolean Then Return

        btnTuiMC.Visible = CBool(result(0))
        btnTui.Visible = CBool(result(1))

        ' With btnTuiMC hidden, btnTui takes its place and the label shifts left by the same gap.
        ' For example, if btnTui.Left is 200 and btnTuiMC.Left is 120, the label moves 80 pixels
        ' left.
        If Not btnTuiMC.Visible Then
            lblTuiProgress.Location = New Point(lblTuiProgress.Left - (btnTui.Left - btnTuiMC.Left), lblTuiProgress.Top)
            btnTui.Location = btnTuiMC.Location
        Else
            btnTui.Location = New Point(btnVideo.Left, btnTui.Top)
            ' Centres the label under btnTui. A 100-pixel label over a 60-pixel button starts 20
            ' pixels left of the button.
            lblTuiProgress.Location = New Point(CInt(btnTui.Left - (lblTuiProgress.Width - btnTui.Width) / 2), lblTuiProgress.Top)
        End If
    End Sub

    Private Sub tmrTui_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stopping first makes the timer one-shot, and the busy check prevents a second concurrent
        ' run.
        tmrTui.Stop()
        If bgwTui.IsBusy Then Return
        bgwTui.RunWorkerAsync()
    End Sub

    Private Sub btnJump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.iiapple.com")
    End Sub

    Private Sub lblVersion_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps btnJump 15 pixels right of the label and vertically centred with integer division.
        ' A label 20 high and a button 14 high give an offset of 3.
        btnJump.Location = New Point(lblVersion.Right + 15, lblVersion.Top + (lblVersion.Height - btnJump.Height) \ 2)
    End Sub

    Private Sub lblVersion_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.LocationChanged
        btnJump.Location = New Point(lblVersion.Right + 15, lblVersion.Top + (lblVersion.Height - btnJump.Height) \ 2)
    End Sub

    Private Sub btnTui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTui.Click
        lblTuiProgress.Visible = True
        lblTuiProgress.Text = ""
        ' Remove-then-add on the new downloader finds nothing to remove. On the shared install
        ' helper it keeps exactly one subscription across repeated clicks.
        downloader = New MultiThreadDownload

        mIlityHelper = iPhoneInstallHelper.GetInstance(mDevice)
        RemoveHandler downloader.DownloadItemCallBack, AddressOf downloader_DownloadItemCallBack
        AddHandler downloader.DownloadItemCallBack, AddressOf downloader_DownloadItemCallBack
        RemoveHandler downloader.DownloadItemCompleted, AddressOf downloader_DownloadItemCompleted
        AddHandler downloader.DownloadItemCompleted, AddressOf downloader_DownloadItemCompleted

        RemoveHandler mIlityHelper.InstallEventHandler, AddressOf mIlityHelper_InstallEventHandler
        AddHandler mIlityHelper.InstallEventHandler, AddressOf mIlityHelper_InstallEventHandler

        ' Product types ending in iPod1,1 go through PkgInstaller. Every other device goes through
        ' the download path of frmTuiInstall.
        If mDevice.ProductType.Trim().EndsWith("iPod1,1") Then
            PkgInstaller.InstallPO(mDevice.Identifier, mDevice.ProductType, GetTuiPath(mDevice))
        Else
            frmTuiInstall.DownloadTbTui(mDevice.Identifier, mDevice.ProductType, GetTuiPath(mDevice))
        End If
    End Sub

End Class

End Namespace
