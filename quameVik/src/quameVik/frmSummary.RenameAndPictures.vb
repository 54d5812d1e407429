' Renames the connected device from the summary form, builds colour and model/date descriptions
' from code strings, and runs a live screen view. Clicking rename swaps the name label for an edit
' panel. Enter, OK, Cancel and leaving the text box all go through HandleRename, which writes the
' name to mDevice and restores the label. A screen button opens an image view window and starts a
' background thread that keeps fetching screenshots until the window's FormClosed handler sets
' hasClosed.
Imports System.ComponentModel
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Device.IMFileSystem
Imports Welmero.Components
Imports quameVik.Extensions.FileUnit

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

    ''' <summary>
    ''' Set as a side effect each time GetPHBColorDescription runs, so it holds the last colour code
    ''' looked up.
    ''' </summary>
    Private mPHBColor As Welmero.Device.PHBDeviceColorVariation
    Private mThreadImageView As Thread
    ''' <summary>
    ''' Gates HandleSwitchButtons: while False, the screen button only shows a message box.
    ''' </summary>
    Private bSliceImageView As Boolean
    Private mVirtualButtonControl As tbButton
    ''' <summary>
    ''' Shared between the UI thread and the screenshot loop. FormClosed sets it to True to end the
    ''' loop, and it is reset to False before each new loop starts.
    ''' </summary>
    Private hasClosed As Boolean

    Private Function GetPHBColorDescription(ByVal c As String) As String
        Dim s As String = ""
        ' The code is converted to an integer before the Select, so a non-numeric string throws
        ' here. Values other than 1 and 2 fall to the default text.
        mPHBColor = CType(CInt(c), Welmero.Device.PHBDeviceColorVariation)
        Select Case c
            Case 1
                s = Language.GetString("")
            Case 2
                s = Language.GetString("")
            Case Else
                s = Language.GetString("")
        End Select
        Return s
    End Function

    Private Function GetDeviceModel(ByVal c As String) As String
        Dim sYear As String = ""
        Dim fsf() As Char
        Dim iYear As Char
        Dim iWeek As String

        ' Returns an empty string unless the code is non-empty, a device is present, the code is
        ' longer than five characters and characters 2 to 4 are digits. For "AB123XY", the year
        ' character is '1' and the week is "23".
        If Not String.IsNullOrEmpty(c) AndAlso mDevice IsNot Nothing Then
            fsf = c.ToCharArray
            If fsf IsNot Nothing AndAlso fsf.Length > 5 Then
                If Not Char.IsDigit(fsf(2)) OrElse Not Char.IsDigit(fsf(3)) OrElse Not Char.IsDigit(fsf(4)) Then
                    Return ""
                End If

                iYear = fsf(2)
                iWeek = CStr(fsf(3)) & CStr(fsf(4))

                If CStr(iYear) > "C" Then
                    sYear = "" & CStr(iYear)
                Else
                    sYear = "" & CStr(iYear)
                End If

                sYear = String.Format(Language.GetString(""), sYear, iWeek, GetWeekOrderDateDescription(sYear, iWeek))
            End If
        End If

        ' Only a non-empty result is wrapped, so a rejected code still returns an empty string.
        If sYear.Length > 0 Then
            sYear = String.Format("", sYear)
        End If
        Return sYear
    End Function

    Private Function GetWeekOrderDateDescription(c As String, e As String) As String
        Dim s As String = ""
        Try
            ' The year comes from Val of the year text and the week offset from Val of the week
            ' text, so "23" adds 23 weeks. Any conversion failure leaves the result empty.
            Dim dt As DateTime = DateAdd(DateInterval.WeekOfYear, Val(e), CDate(CStr(Val(c)) & ""))
            s = dt.ToString("")

        Catch ex As Exception
        End Try
        Return s
    End Function


    Private Sub CacheDeviceInfo1(ByVal deviceInfo As tbDeviceInfo)
        Try
            ' Writes the device record into the cache and saves it. Any failure is swallowed.
            Dim db As tbDeviceInfoCache = GetDeviceInfoCache()
            db.SetDevice(deviceInfo)
            db.Save()

            ' Because the parameter is ByVal, this clears only the local reference; the caller's
            ' variable is unchanged.
            deviceInfo = Nothing

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.lblNameValue.Visible = False
        Me.btnRename.Visible = False
        Me.pnlChangeDeviceName.Visible = True
        Me.pnlDeviceName.Visible = False
        Me.txtNameValue.Enabled = True
        Me.txtNameValue.ReadOnly = False
        ' Seeds the editor with the label text passed through GetDeviceName, the same cleaning
        ' applied when the name is committed.
        Me.txtNameValue.Text = Me.lblNameValue.Text.GetDeviceName
        Me.txtNameValue.Focus()
    End Sub

    Private Sub txtNameValue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            HandleRename(False)
        End If
    End Sub

    Private Sub btnRenameOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        HandleRename(False)
    End Sub

    Private Sub btnRenameCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        HandleRename(True)
    End Sub

    Private Sub HandleRename(Optional ByVal cancel As Boolean = False)
        ' Makes the call do nothing while the text box is hidden, so a Validating event after the
        ' panel closes doesn't rename again.
        If Not txtNameValue.Visible Then
            Return
        End If

        If Not cancel Then
            Dim c As String = Me.txtNameValue.Text.GetDeviceName
            ' An empty cleaned name is ignored. The device is written only when the name differs
            ' from the label text.
            If c.Length > 0 Then
                If c <> Me.lblNameValue.Text Then
                    Me.mDevice.DeviceName = Me.txtNameValue.Text.GetDeviceName
                End If
            End If
        End If

        Me.lblNameValue.Visible = True
        Me.btnRename.Visible = True
        Me.pnlChangeDeviceName.Visible = False
        Me.pnlDeviceName.Visible = True

        ' The main window title is rebuilt from the device name on cancel as well as on commit.
        CType(mApplication, MainForm).Text = Language.GetString("") & String.Format("", Me.mDevice.DeviceName)
    End Sub

    Private Sub txtNameValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Leaving the text box commits the edit just as Enter or OK does.
        HandleRename(False)
    End Sub

    Public Sub frmImageView_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        If sender Is mImageViewForm Then
            hasClosed = True
        End If
    End Sub

    Public Sub frmImageView_WeiboClick(sender As Object, e As ImageEventArgs)
        ' Hands a clone to ShareImage, so sharing works on its own copy rather than the viewer's
        ' image.
        ShareImage(e.Image.Clone)
    End Sub

    Private Sub ShowSelectedPic()
        Dim image As Image

        Try
            Do While True
                ' The only normal exit; an exception also ends the loop silently.
                If Me.hasClosed Then Return

                image = GetScreenShot(Me.mDevice)
                ' A Nothing screenshot is skipped and the loop fetches again.
                If image IsNot Nothing Then
                    SetImage(image)
                End If
            Loop

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ScreenButton_Click(ByVal c As Object, ByVal e As System.EventArgs)
        ' Remembers the clicked button, disables the buttons while the view is switched, then
        ' refreshes them.
        mVirtualButtonControl = CType(c, tbButton)
        SetButtonsEnabled(False)
        HandleSwitchButtons()
        RefreshButtons(True)
    End Sub

    Private Sub HandleSwitchButtons()
        If Not bSliceImageView Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' When the screen can't be shown, EnsureFlags is called instead of opening a viewer.
        If CBool(CanShowScreen()) Then
            SetStatus("")
            mImageViewForm = New tbImageViewForm
            With mImageViewForm
                ' Removing each handler before adding it keeps it attached only once.
                RemoveHandler .FormClosed, New FormClosedEventHandler(AddressOf frmImageView_FormClosed)
                AddHandler .FormClosed, New FormClosedEventHandler(AddressOf frmImageView_FormClosed)

                RemoveHandler .WeiboClick, AddressOf frmImageView_WeiboClick
                AddHandler .WeiboClick, AddressOf frmImageView_WeiboClick
                .BuildBarButton(False)

                .ToolBarVisible = False
                .ViewType = ViewType.Fit
                .Text = Language.GetString("")
                .HideButton = ToolBarButtonType.All
                .Show()
            End With

            hasClosed = False
            ' A previous loop that hasn't stopped is aborted, so only one thread fetches
            ' screenshots at a time. Errors from the abort are ignored.
            If mThreadImageView IsNot Nothing Then
                If mThreadImageView.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Try
                        mThreadImageView.Abort()
                    Catch ex As Exception
                    End Try
                End If
            End If
            mThreadImageView = New Thread(AddressOf ShowSelectedPic)

            With mThreadImageView
                ' A background thread won't keep the process alive after the forms close.
                .IsBackground = True
                .Start()
            End With
        Else
            EnsureFlags()
        End If
    End Sub

    Private Sub SavePicture(ByVal c As Object)
        Dim image As Image = Nothing
        Try
            ' The image is read from the application path using only the file-name part, waiting
            ' up to 3000, then written as PNG to the full path.
            Dim file As String = GetPictureFileName(c)
            ' The image is disposed once the save attempt ends. A null result or any failure
            ' saves nothing.
            image = GetImage(ExApplicationPath() & IO.Path.GetFileName(file), 3000)
            If image IsNot Nothing Then
                image.Save(file, Imaging.ImageFormat.Png)
            End If

        Catch ex As Exception
        Finally
            If image IsNot Nothing Then
                image.Dispose()
            End If
        End Try
    End Sub

End Class
End Namespace
