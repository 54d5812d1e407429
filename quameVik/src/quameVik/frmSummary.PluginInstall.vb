' Shows package-install progress for two package identifiers in a status label, with updates made
' on the form's UI thread. Each install event is matched against those identifiers, its install
' state is turned into a localized message, and the message goes through UpdateStatus. When all
' installs complete, a background thread waits and then clears the label.
Imports System.Threading
Imports PkgInstaller
Namespace quameVik
Partial Public Class frmSummary
    Inherits quameVik.frmDeviceBase

#Region "插件安装"
    Private Sub Mplugin_InstallProgress(ByVal sender As Object, ByVal e As InstallArgs)
        Try
            If e.PackageInfo.Identifier = "ch.xxtou.hud.mc" OrElse e.PackageInfo.Identifier = "org.xxtou.launchmcpe-setup" Then
                Select Case e.InstallState
                    Case InstallState.AlreadyInstall
                        UpdateStatus(Language.GetString("frmLaunchMcpe.already-install"))
                    Case InstallState.AllInstallCompleted
                        ' The 20-second wait runs on its own background thread, so the event
                        ' caller is not held up, and the process can exit without waiting for it.
                        Dim installThread As New Thread(New ThreadStart(AddressOf InstallAllTui))
                        installThread.IsBackground = True
                        installThread.Start()
                        installThread = Nothing
                    Case InstallState.Waiting
                        UpdateStatus(Language.GetString(""))
                    Case InstallState.AuthBegin
                        UpdateStatus(Language.GetString(""))
                    Case InstallState.Transfering
                        ' The progress value is added as a percentage, so 42 shows as the download
                        ' text followed by "    42%".
                        UpdateStatus(String.Format(Language.GetString("frmLaunchMcpe.download") & "    {0}%", e.TransferProgress))
                    Case InstallState.Installing
                        UpdateStatus(Language.GetString("frmScreenshot-setup.installing"))
                    Case InstallState.Succeed
                        UpdateStatus(Language.GetString("frmLaunchMcpe.installed"))
                    Case InstallState.HaveNotInstall
                        UpdateStatus(e.ErrorMsg)
                    Case InstallState.UnSucceed
                        UpdateStatus(GetInstallMsg(e))
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InstallAllTui()
        Welmero.CoreFoundation.Utility.WaitSeconds(20)
        ' Clears the label once the wait returns.
        UpdateStatus("")
    End Sub

    Private Sub UpdateStatus(ByVal s As String)
        If Me.InvokeRequired Then
            ' Invoke blocks until the UI thread runs this method again, where InvokeRequired is
            ' false and the label is set.
            Me.Invoke(New Action(Of String)(AddressOf UpdateStatus), New Object() {s})
        Else
            lblTuiProgress.Text = s
        End If
    End Sub
#End Region

End Class

End Namespace
