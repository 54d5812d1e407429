' Lets the summary form show a device screenshot in a modal preview window, optionally drawn
' centred inside a device frame picture chosen by model and colour. A button click starts the flow
' in ShowReGetScreenshotWindow, which opens the preview dialog and hands it to a background thread
' running PreviewScreenshotAsync. That thread captures the image, frames it through croptoSize and
' GetScreenshot_NonThumbnail, and pushes the result into the preview form. The preview form's
' ReGetScreenshot event restarts the thread. mThreadReGetScreenshot is shared by both entry
' points, so any earlier worker is aborted before a new one starts.
Imports System.IO
Imports System.Data.SQLite
Imports System.Threading

Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports quameVik.DeviceInfomation

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

#Region "Private Member"

    ''' <summary>
    ''' Gate checked before any capture; when False the user only gets an information message.
    ''' </summary>
    Private mReGetScreenshot As Boolean
    Private btnTakeScreenshot As tbButton
    Private mPreviewForm As frmPreview
    ''' <summary>
    ''' The single current preview worker; replaced on each open or re-get request after aborting
    ''' the previous one.
    ''' </summary>
    Private mThreadReGetScreenshot As Thread

#End Region


    ''' <summary>
    ''' Resolves a cached frame image file from the fixed cache name plus a code chosen by model and
    ''' colour, downloading it on demand. Any exception is swallowed and Nothing is returned.
    ''' </summary>
    Private Function GetScreenshot_NonThumbnail(ByVal tempFolder As String) As Image
        Dim phonename As String = ""
        Dim localPath As String = ""
        Dim startTime As DateTime
        Dim downloadThread As Thread = Nothing
        Dim result As Image = Nothing
        Dim tBDInfo As tbDeviceInfo
        Try
            tBDInfo = tbDeviceCache.GetInstanse().GetLastDeviceInfo(mDevice.SerialNumber)
            localPath = Folder.CacheFolder & "D40Screen.png"
            Folder.CheckFolder(localPath)
            ' The branches are tested in order and the first match wins, so an unmatched device
            ' leaves the code empty and only the base cache name is used.
            phonename = ""
            If mDevice.ProductType.ToLower().StartsWith("iphone3g") Then
                phonename = "622"
            ElseIf tbDeviceInfo.GetDeviceName(mDevice).ToLower().StartsWith("ipad2") Then
                phonename = "627"
            ElseIf mDevice.ProductType.ToLower().StartsWith("ipad3") Then
                If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                    phonename = "628"
                Else
                    phonename = "626"
                End If
            ElseIf tbDeviceInfo.GetDeviceName(mDevice).ToLower().StartsWith("iphone 4s") Then
                If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                    phonename = "623"
                Else
                    phonename = "624"
                End If
            ElseIf mDevice.ProductType.ToLower().StartsWith("ipod4") Then
                If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                    phonename = "625"
                Else
                    phonename = "629"
                End If
            ElseIf mDevice.ProductType.ToLower().StartsWith("ipad4,") OrElse mDevice.ProductType.ToLower().StartsWith("ipad5,") OrElse mDevice.ProductType.ToLower().StartsWith("ipad6,") Then
                phonename = "630"
            ElseIf mDevice.ProductType.ToLower().StartsWith("ipod5") Then
                phonename = "631"
            ElseIf tbDeviceInfo.GetDeviceName(mDevice).ToLower().StartsWith("ipad air") Then
                If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                    phonename = "616"
                ElseIf tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "gold" Then
                    phonename = "655"
                ElseIf tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "spacegray" Then
                    phonename = "656"
                ElseIf tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "silver" Then
                    phonename = "613"
                ElseIf tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "black" Then
                    phonename = "615"
                Else
                    phonename = "614"
                End If
            ElseIf mDevice.ProductType.ToLower().StartsWith("ipod6") Then
                phonename = "iPod touch 6"
            ElseIf mDevice.ProductType.ToLower().StartsWith("iphone5,") Then
                ' Within the "iphone5," family, 5,1, 5,2 or a display name beginning "iphone 5 "
                ' use one code pair; every other 5,x model uses the other pair.
                If mDevice.ProductType.ToLower().StartsWith("iphone5,1") OrElse mDevice.ProductType.ToLower().StartsWith("iphone5,2") OrElse tbDeviceInfo.GetDeviceName(mDevice).ToLower().StartsWith("iphone 5 ") Then
                    If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                        phonename = "617"
                    Else
                        phonename = "618"
                    End If
                Else
                    If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "white" Then
                        phonename = "632"
                    Else
                        phonename = "633"
                    End If
                End If
            ElseIf tbDeviceInfo.GetDeviceName(mDevice).ToLower().StartsWith("iphone 6") Then
                If tBDInfo IsNot Nothing AndAlso tBDInfo.DeviceColor.ToLower() = "gold" Then
                    phonename = "634"
                Else
                    phonename = "635"
                End If
            End If

            ' The code is appended after the ".png" base name, giving one cache file per frame
            ' variant.
            localPath &= phonename

            ' The download runs on a background thread polled every 0.2 seconds for about 3
            ' seconds; the loop ends early once the thread finishes. After the timeout the thread
            ' is left running and the file check below may still fail, returning Nothing.
            If Not File.Exists(localPath) AndAlso Common.NetworkIsAvailable() Then
                downloadThread = New Thread(AddressOf GetMGetScreenPath)
                downloadThread.IsBackground = True
                downloadThread.Start(localPath)
                startTime = Now
                Do
                    Utility.WaitSeconds(0.2)
                    If Not downloadThread.IsAlive Then
                        Exit Do
                    End If
                Loop While Now.Subtract(startTime).TotalSeconds < 3
            End If

            If File.Exists(localPath) Then
                result = Common.ImageFromFile(localPath)
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Returns the screenshot unchanged unless the shell setting is on and a frame image exists;
    ''' otherwise it returns a new frame-sized bitmap with the screenshot centred on it.
    ''' </summary>
    Private Function croptoSize(ByVal image As Image) As Image
        Dim target As Image
        Dim g As Graphics
        Dim bmp As Bitmap

        target = image
        If Not IniSetting.GetScreenshotShell() Then
            Return target
        End If

        target = GetScreenshot_NonThumbnail(mDevice.ProductType)
        If target Is Nothing Then
            Return image
        End If

        ' A landscape screenshot turns the portrait frame 270 degrees so both share an
        ' orientation.
        If image.Width > image.Height Then
            target.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End If

        bmp = New Bitmap(target.Width, target.Height)
        g = Graphics.FromImage(bmp)
        g.Clear(Color.Transparent)

        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        g.DrawImage(target, New Rectangle(0, 0, target.Width, target.Height), New Rectangle(0, 0, target.Width, target.Height), GraphicsUnit.Pixel)
        ' Centring uses integer halves of the size difference, e.g. an 800x1600 frame and a
        ' 640x1136 shot put the shot at (80, 232).
        g.DrawImage(image, New Rectangle((target.Width - image.Width) \ 2, (target.Height - image.Height) \ 2, image.Width, image.Height), New Rectangle(0, 0, image.Width, image.Height), GraphicsUnit.Pixel)
        g.Dispose()
        ' Only the loaded frame is disposed; the caller's original image is not.
        target.Dispose()
        target = bmp
        Return target
    End Function

    ''' <summary>
    ''' Blocks on ShowDialog until the preview closes, so the worker thread is started before the
    ''' dialog is shown.
    ''' </summary>
    Private Sub ShowReGetScreenshotWindow()

        Dim tmpThread As Thread
        If Not mReGetScreenshot Then
            MessageBox.Show(Language.GetValue("450"), Language.GetValue("367"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not CBool(ScreentShot()) Then
            Me.ShowScreenshotFailed()
            Exit Sub
        End If

        Me.HideAPopupWindow("")

        mPreviewForm = New frmPreview(mApplication)
        ' Removing before adding keeps the handler attached exactly once to this form.
        RemoveHandler mPreviewForm.ReGetScreenshot, AddressOf ReGetScreenshot
        AddHandler mPreviewForm.ReGetScreenshot, AddressOf ReGetScreenshot

        If mThreadReGetScreenshot IsNot Nothing AndAlso mThreadReGetScreenshot.ThreadState <> System.Threading.ThreadState.Stopped Then
            Try
                mThreadReGetScreenshot.Abort()
            Catch ex As Exception
            End Try
        End If
        mThreadReGetScreenshot = New Thread(AddressOf PreviewScreenshotAsync)
        tmpThread = mThreadReGetScreenshot

        tmpThread.IsBackground = True
        tmpThread.Start(mPreviewForm)
        tmpThread = Nothing

        mPreviewForm.ShowDialog(mApplication)
        mPreviewForm = Nothing
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and takes the preview form as its argument, returning early for
    ''' anything else.
    ''' </summary>
    Private Sub PreviewScreenshotAsync(ByVal obj As Object)
        Dim previewFrm As frmPreview
        Dim image As Image
        Dim displayTip As Boolean

        If obj Is Nothing Then
            Exit Sub
        End If
        If Not TypeOf obj Is frmPreview Then Exit Sub

        previewFrm = CType(obj, frmPreview)
        image = Nothing
        ' Hides the message label and shows the loading panel while the capture is in progress.
        previewFrm.SetLabelMessageStatus(False, False)
        previewFrm.SetPanelLoading(True)

        image = Me.GetScreenshotImg()
        previewFrm.SetPanelLoading(False)

        If image IsNot Nothing Then
            ' The size check runs on the raw capture because framing changes its dimensions.
            Dim isD40 As Boolean = CheckScreenshotSize(image)
            image = croptoSize(image)
            SetImageByPreview(previewFrm, image)
            If isD40 Then
                ' The tip is hidden only when the product type is exactly "iphone6,1".
                displayTip = Not String.Equals(mDevice.ProductType.ToLower(), "iphone6,1")
                previewFrm.SetLabelMessageStatus(True, displayTip)
            End If
        Else
            previewFrm.SetPictureBoxImage(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Handles a re-get request from the preview form and restarts the worker with that same form,
    ''' aborting any worker still running.
    ''' </summary>
    Private Sub ReGetScreenshot(ByVal sender As Object, ByVal e As EventArgs)
        If sender IsNot Nothing AndAlso TypeOf sender Is frmPreview Then
            If mThreadReGetScreenshot IsNot Nothing AndAlso mThreadReGetScreenshot.ThreadState <> System.Threading.ThreadState.Stopped Then
                Try
                    mThreadReGetScreenshot.Abort()
                Catch ex As Exception
                End Try
            End If
            mThreadReGetScreenshot = New Thread(AddressOf PreviewScreenshotAsync)
            Dim tmpThread As Thread = mThreadReGetScreenshot

            tmpThread.IsBackground = True
            tmpThread.Start(sender)
            tmpThread = Nothing

        End If
    End Sub

    ''' <summary>
    ''' The sender must be a tbButton. It is disabled for the whole modal flow and enabled again
    ''' only once the preview dialog has closed.
    ''' </summary>
    Private Sub ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnTakeScreenshot = CType(sender, tbButton)
        Me.SetScreenshotButtonEnabled(False)
        Me.ShowReGetScreenshotWindow()
        Me.SetScreenshotButtonEnabled(True)
    End Sub

End Class
End Namespace
