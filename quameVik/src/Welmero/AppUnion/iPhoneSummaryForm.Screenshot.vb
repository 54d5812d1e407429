' Captures a screenshot from the connected device and shows it in a modal preview window,
' optionally framed in a device shell image, and picks a cached wallpaper image by device model
' and color. A button click runs GetScreenshot on the UI thread, which opens the preview dialog
' while a background thread fetches the screenshot through ShowScreenshot. The worker hands its
' results back through setters that use Invoke. GotScreenshot repeats the fetch when the preview
' or an update form raises its re-get request. The screenshotForm field is shared by both threads
' and is set to Nothing once the dialog closes.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Forms
Imports System.IO
Imports System.Threading
Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits tbBaseGuiForm

#Region "屏幕快照"
    Private iPhone As iPhoneDevice
    Private iphoneApplication As IApplication
    ''' <summary>
    ''' Must be True before GetScreenshot does anything; otherwise it shows an info message and
    ''' returns.
    ''' </summary>
    Private bWorking As Boolean
    Private screenshotButton As tbButton
    ''' <summary>
    ''' Set only while the preview dialog is open; SetScreenShotShow skips its work when this is
    ''' Nothing.
    ''' </summary>
    Private screenshotForm As ScreenshotPreviewForm
    ''' <summary>
    ''' Kept so that a fetch which is still running can be aborted before a new one starts.
    ''' </summary>
    Private screenshotThread As Thread

    ''' <summary>
    ''' 获取图片
    ''' </summary>
    Private Function GetWallPaper(ByVal mDeviceType As String) As Image
        ' Returns Nothing on any failure, because every exception below is caught and dropped.
        Dim img As Image = Nothing
        Try
            Dim info As tbDeviceInfo = tbDeviceCache.GetInstance().GetLastDeviceInfo(iPhone.SerialNumber)

            ' The cache file path is this base name plus a suffix chosen by model and color, e.g.
            ' a product type starting with product_03 in WhiteAndSilver gives CacheFolder &
            ' "wallpaper_wallpaper_03_w".
            Dim sPath As String = Folder.CacheFolder & "wallpaper"
            Folder.CheckFolder(sPath)

            Dim resStr As String = ""
            ' The product type is compared lower-cased by prefix and the first match wins; an
            ' unmatched type leaves the suffix empty, so the path is just the base name.
            If iPhone.ProductType.ToLower.StartsWith("product_01") Then
                resStr = "_wallpaper_01"
            ElseIf iPhone.ProductType.ToLower.StartsWith("iphone3") Then
                '取iphone3的图片
                resStr = "_iphone_3g"
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_02") Then
                If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                    resStr = "_iphone_w"
                Else
                    resStr = "_iphone_b"
                End If
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_03") Then
                If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                    resStr = "_wallpaper_03_w"
                Else
                    resStr = "_wallpaper_03_b"
                End If
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_04") Then
                If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                    resStr = "_wallpaper_04_w"
                Else
                    resStr = "_wallpaper_04_b"
                End If
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_05") OrElse iPhone.ProductType.ToLower.StartsWith("product_06") OrElse iPhone.ProductType.ToLower.StartsWith("product_07") Then
                resStr = "_wallpaper_05"
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_08") Then
                resStr = "_wallpaper_08"
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_09") Then
                resStr = "_wallpaper_09"
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_10") Then
                ' The color picks one of six images, and any color not listed falls to the _b
                ' variant.
                If iPhone.DeviceColor = PHBDeviceColorVariation.Red Then
                    resStr = "_wallpaper_10_7"
                ElseIf iPhone.DeviceColor = PHBDeviceColorVariation.Gold Then
                    resStr = "_wallpaper_10_3"
                ElseIf iPhone.DeviceColor = PHBDeviceColorVariation.RoseGold Then
                    resStr = "_wallpaper_10_4"
                ElseIf iPhone.DeviceColor = PHBDeviceColorVariation.SpaceGray Then
                    resStr = "_wallpaper_10_5"
                ElseIf iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                    resStr = "_wallpaper_10_w"
                Else
                    resStr = "_wallpaper_10_b"
                End If
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_11") OrElse iPhone.ProductType.ToLower.StartsWith("product_12") OrElse iPhone.ProductType.ToLower.StartsWith("product_13") OrElse iPhone.ProductType.ToLower.StartsWith("product_14") Then
                ' product_12 to product_14 share one image set, while product_11 has its own.
                If iPhone.ProductType.ToLower.StartsWith("product_12") OrElse iPhone.ProductType.ToLower.StartsWith("product_13") OrElse iPhone.ProductType.ToLower.StartsWith("product_14") Then
                    If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                        resStr = "_wallpaper_12_w"
                    Else
                        resStr = "_wallpaper_12_b"
                    End If
                Else
                    If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                        resStr = "_wallpaper_11_w"
                    Else
                        resStr = "_wallpaper_11_b"
                    End If
                End If
            ElseIf iPhone.ProductType.ToLower.StartsWith("product_15") Then
                If iPhone.DeviceColor = PHBDeviceColorVariation.WhiteAndSilver Then
                    resStr = "_wallpaper_15_w"
                Else
                    resStr = "_wallpaper_15_b"
                End If
            End If

            sPath &= resStr
            ' Downloads only when the file is missing and the network is available, so a cached
            ' file is never fetched again.
            If Not (File.Exists(sPath) OrElse Not Common.NetworkIsAvailable()) Then
                Dim thd As New Thread(New ParameterizedThreadStart(AddressOf DownloadWallPaper))
                thd.IsBackground = True
                thd.Start(sPath)

                ' Polls every 0.2 seconds and gives up after about 3 seconds; a download still
                ' running then continues in the background, and the file check below may not see
                ' its result.
                Dim dtStart As DateTime = Now
                Do
                    Common.WaitSeconds(0.2)
                    If Not thd.IsAlive Then
                        Exit Do
                    End If
                Loop While New TimeSpan(Now.Ticks - dtStart.Ticks).TotalSeconds < 3
            End If

            If File.Exists(sPath) Then
                img = Common.ImageFromFile(sPath)
            End If
        Catch ex As Exception
        End Try

        Return img
    End Function

    ''' <summary>
    ''' With the shell setting on, draws the screenshot centered on a shell image; otherwise, or
    ''' when no shell image is found, returns the input unchanged.
    ''' </summary>
    Private Function GetImg(ByVal imgs As Image) As Image
        Dim img As Image = imgs
        If IniSettingCommon.GetScreenshotShell() Then
            img = GetScreenshotShellImage(iPhone.ProductType)
            If img Is Nothing Then
                Return imgs
            End If

            ' A landscape screenshot rotates the shell by 270 degrees so the frame matches the
            ' screenshot's orientation.
            If imgs.Width > imgs.Height Then
                img.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End If

            ' The shell's own size sets the output size, with white showing under any transparent
            ' parts.
            Dim bmp As New Bitmap(img.Width, img.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), New Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel)
            ' The centering offsets are half the size difference, so a 500x1000 shell and a
            ' 400x800 screenshot place the screenshot at (50, 100).
            g.DrawImage(imgs, New Rectangle((img.Width - imgs.Width) \ 2, (img.Height - imgs.Height) \ 2, imgs.Width, imgs.Height), New Rectangle(0, 0, imgs.Width, imgs.Height), GraphicsUnit.Pixel)
            g.Dispose()
            img = bmp
        End If
        Return img
    End Function

    ''' <summary>
    ''' Runs on the UI thread and blocks in ShowDialog until the preview closes, while the fetch
    ''' runs on a separate thread.
    ''' </summary>
    Private Sub GetScreenshot()
        If Not bWorking Then
            MessageBox.Show(Language.GetString("screenshot_message"), Language.GetString("common_info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If Not CheckScreenshotSupport(Me.CurrentDevice) Then
            ShowScreenshotUnavailable()
            Return
        End If

        screenshotForm = New ScreenshotPreviewForm(iphoneApplication)
        ' Removing the handler before adding it keeps GotScreenshot from being attached twice.
        RemoveHandler screenshotForm.ReGetScreenshot, AddressOf GotScreenshot
        AddHandler screenshotForm.ReGetScreenshot, AddressOf GotScreenshot

        ' A previous fetch that has not stopped is aborted, and any error from the abort is
        ' ignored.
        If screenshotThread IsNot Nothing AndAlso screenshotThread.ThreadState <> Threading.ThreadState.Stopped Then
            Try
                screenshotThread.Abort()
            Catch ex As Exception
            End Try
        End If

        screenshotThread = New Thread(New ParameterizedThreadStart(AddressOf ShowScreenshot))
        With screenshotThread
            .IsBackground = True
            ' The form is passed in so the worker can fill it, and the thread starts before
            ' ShowDialog so the fetch overlaps the window opening.
            .Start(screenshotForm)
        End With

        screenshotForm.ShowDialog(CType(iphoneApplication, IWin32Window))
        screenshotForm.Dispose()
        ' Clearing the field after disposal tells SetScreenShotShow that no preview is open.
        screenshotForm = Nothing
    End Sub

    ''' <summary>
    ''' Worker-thread body that fetches one screenshot, sets the message label by whether the image
    ''' is black, then frames it and hands it to the UI thread.
    ''' </summary>
    Private Sub ShowScreenshot(ByVal previewFormArg As Object)
        If previewFormArg Is Nothing Then
            Return
        End If

        Dim frm As ScreenshotPreviewForm = CType(previewFormArg, ScreenshotPreviewForm)
        Dim img As Image = GetScreenshotImage()
        If img Is Nothing Then
            frm.pbScreenshot.Image = Nothing
            Return
        End If

        If IsBlackScreenshot(img) Then
            SetScreenShotShow(True)
        Else
            SetScreenShotShow(False)
        End If

        img = GetImg(img)
        SetPreviewImage(frm, img)
    End Sub

    Private Sub SetPreviewImage(ByVal frm As ScreenshotPreviewForm, ByVal img As Image)
        ' Calls itself again through Invoke when it is on another thread, so the picture box is
        ' always set on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of ScreenshotPreviewForm, Image)(AddressOf SetPreviewImage), New Object() {frm, img})
        Else
            frm.pbScreenshot.SizeMode = PictureBoxSizeMode.Zoom
            frm.pbScreenshot.Image = img
        End If
    End Sub

    Private Sub SetScreenShotShow(ByVal screenshotVisible As Boolean)
        ' Moves to the UI thread the same way as SetPreviewImage, then shows or hides the label
        ' and centers it horizontally.
        If Me.InvokeRequired Then
            Me.Invoke(New SetScreenShotShowHandler(AddressOf SetScreenShotShow), New Object() {screenshotVisible})
        ElseIf screenshotForm IsNot Nothing Then
            screenshotForm.lblMessage.Visible = screenshotVisible
            ' The narrower width applies only to product types starting with product_16 or
            ' containing product_17, and only when the shell setting is on.
            If (iPhone.ProductType.ToLower.StartsWith("product_16") OrElse iPhone.ProductType.ToLower.Contains("product_17")) AndAlso IniSettingCommon.GetScreenshotShell() Then
                screenshotForm.lblMessage.Width = 114
            Else
                screenshotForm.lblMessage.Width = 154
            End If
            ' For example, a 400-wide form and a 154-wide label put the label at x = 123.
            screenshotForm.lblMessage.Location = New Point(CInt((screenshotForm.Width - screenshotForm.lblMessage.Width) / 2), screenshotForm.lblMessage.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Handles re-get requests; the sender's type decides whether a preview form or an update form
    ''' receives the new image, and any other sender gets nothing.
    ''' </summary>
    Private Sub GotScreenshot(ByVal sender As Object, ByVal e As EventArgs)
        Dim img As Image = GetScreenshotImage()
        If img Is Nothing Then
            Return
        End If

        If sender IsNot Nothing AndAlso TypeOf sender Is ScreenshotPreviewForm Then
            Dim frm As ScreenshotPreviewForm = CType(sender, ScreenshotPreviewForm)
            If Not IsBlackScreenshot(img) Then
                SetScreenShotShow(False)
            Else
                SetScreenShotShow(True)
            End If
            img = GetImg(img)
            frm.pbScreenshot.SizeMode = PictureBoxSizeMode.Zoom
            frm.pbScreenshot.Image = img

        ElseIf sender IsNot Nothing AndAlso TypeOf sender Is FrmTUpdate Then
            Dim frmUpdate As FrmTUpdate = CType(sender, FrmTUpdate)
            If Not IsBlackScreenshot(img) Then
                frmUpdate.SetMsgPnlStatus = False
            Else
                frmUpdate.SetMsgPnlStatus = True
            End If
            img = GetImg(img)
            frmUpdate.SetScreenshotContralStatus(True, iPhone.ProductType)

            ' Saves to a temp JPEG with a GUID name so each re-get writes a distinct file, then
            ' passes that path to the update form.
            Dim strPath As String = Folder.TempFolder & Guid.NewGuid.ToString & ".jpg"
            img.Save(strPath, Imaging.ImageFormat.Jpeg)
            frmUpdate.ReSetWeiBoImage(strPath)
        End If
    End Sub

    ''' <summary>
    ''' Disables the button before GetScreenshot, which blocks until the preview closes; only after
    ''' that is the button refreshed.
    ''' </summary>
    Private Sub ScreenshotStripButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        screenshotButton = CType(sender, tbButton)
        SetScreenshotButtonEnable(False)
        GetScreenshot()
        RefreshScreenshotButton(True)
    End Sub
#End Region
End Class
End Namespace
