' Drives the repair button and status message around a device authorization run. The start handler
' puts the button into its repairing state. The completion handler restores the button, picks a
' success or failure message from the result, and shows it only when this form's node is checked
' in the application.
Imports Welmero.CoreFoundation
Imports quameVik.Android
Imports quameVik.Android.ADB

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    Private Sub OnAuthorizeStart(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetRepairButton(True, True)
    End Sub

    Private Sub OnAuthorizeCompleted(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        ' A Succeed result, or a false value read from the sender, restores the button and returns
        ' without any message.
        If e.Result = Welmero.Device.AuthorizeResult.Succeed OrElse Not CallByName(sender, "", CallType.Get) Then
            Me.SetRepairButton(True, False)
            Return
        End If

        Dim blnSucceed As Boolean = False
        Dim strMsg As String = ""
        ' Results not listed here leave blnSucceed False with no detail text, so they get the
        ' failure prefix.
        Select Case e.Result
            Case Welmero.Device.AuthorizeResult.Repaired
                blnSucceed = True

            Case Welmero.Device.AuthorizeResult.RepairedNeedReboot
                blnSucceed = True
                strMsg = Language.GetString("")

            Case Welmero.Device.AuthorizeResult.Failed
                blnSucceed = False

            Case Welmero.Device.AuthorizeResult.NotLogin
                blnSucceed = False
                strMsg = Language.GetString("")

            Case Welmero.Device.AuthorizeResult.NoAppleId
                blnSucceed = False
                strMsg = Language.GetString("")

        End Select

        If blnSucceed Then
            strMsg = Language.GetString("") & strMsg
        Else
            strMsg = Language.GetString("") & strMsg
        End If

        Me.SetRepairButton(True, False)
        If Me.mApplication.IsNodeChecked(Me.mNode) Then
            Me.ShowAuthorizeMessage(Me.mDevice.DeviceName & "" & strMsg)
        End If
    End Sub

    ''' <summary>
    ''' While repairing, the button is disabled whatever blnEnabled says; otherwise it follows
    ''' blnEnabled. The toolbar layout is refreshed after either text change.
    ''' </summary>
    Private Sub SetRepairButton(ByVal blnEnabled As Boolean, ByVal blnRepairing As Boolean)
        If blnRepairing Then
            Me.btnRepair.Text = Language.GetString("")
            Me.btnRepair.Enabled = False
        Else
            Me.btnRepair.Text = Language.GetString("")
            Me.btnRepair.Enabled = IIf(blnEnabled, True, False)
        End If
        Me.UpdateToolbarLayout()
    End Sub

    ''' <summary>
    ''' Shows the message as a state message, then clears it after the wait.
    ''' </summary>
    Private Sub ShowAuthorizeMessage(ByVal strMsg As String)
        Me.ShowStateMessage(True, strMsg)
        Utility.WaitSeconds(3)
        Me.ShowStateMessage(False, String.Empty)
    End Sub

End Class
End Namespace
