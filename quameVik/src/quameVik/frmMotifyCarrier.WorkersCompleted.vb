' Reports on and guards two background jobs of the carrier-customisation form: one downloads files
' and the other replaces files. While a job runs, closing the form asks the user to confirm, and a
' confirmed close requests cancellation of that job. When a job finishes, its completion handler
' shows a success or failure message with matching colour and images. It then turns the path,
' option and step controls back on.
Imports Welmero.Components
Imports quameVik.Android

Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

#Region "解锁choose操作"
    ''' <summary>
    ''' The replace and download workers are separate, so each is checked and cancelled on its own
    ''' when the form closes.
    ''' </summary>
    Private bgwReplace As System.ComponentModel.BackgroundWorker
    Private bgwDownload As System.ComponentModel.BackgroundWorker

#End Region

    ''' <summary>
    ''' With a device attached, each busy worker prompts in turn, replace first. Answering anything
    ''' but Yes keeps the form open and returns at once, so the later check is skipped.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If mDevice IsNot Nothing Then
            If bgwReplace.IsBusy Then
                ' Button2 is the default, so pressing Enter answers No and keeps the form open.
                Dim result As DialogResult = tbMessageBox.Show(Me, "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If result <> DialogResult.Yes Then
                    pblnCancelClose = True
                    Return
                End If
                ' CancelAsync only requests a stop; the worker must poll CancellationPending for
                ' the request to take effect.
                bgwReplace.CancelAsync()
                MyBase.BeforeFormClose(pblnCancelClose)
            End If
            If bgwDownload.IsBusy Then
                Dim downloadResult As DialogResult = tbMessageBox.Show(Me, "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If downloadResult <> DialogResult.Yes Then
                    pblnCancelClose = True
                    Return
                End If
                bgwDownload.CancelAsync()
                MyBase.BeforeFormClose(pblnCancelClose)
            End If
        Else
            ' With no device attached, the close goes ahead without prompting, and any running
            ' worker is asked to cancel.
            pblnCancelClose = False
            If bgwReplace.IsBusy Then bgwReplace.CancelAsync()
            If bgwDownload.IsBusy Then bgwDownload.CancelAsync()
            MyBase.BeforeFormClose(pblnCancelClose)
        End If
    End Sub

#Region "文件下载choose操作"

    Private Sub bgwDownload_RunWorkerCompleted(ByVal c As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' The worker's returned result is compared with True; any other value takes the failure
        ' branch.
        If e.Result = True Then
            lblMessage.Text = "文件下载完成"
            lblMessage.ForeColor = Color.DarkGreen
            pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_success
            picResultTip.Image = My.Resources.tool_tip_success
        Else
            lblMessage.Text = "文件下载失败，请稍后重试"
            lblMessage.ForeColor = Color.Yellow
            pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_fail
            picResultTip.Image = My.Resources.tool_tip_fail
        End If
        ' Controls are re-enabled after either outcome, so the user can retry after a failure.
        picResultTip.Visible = True
        btnFirstStep.Enabled = True
        btnOK.Enabled = True
        btnToDefault.ChangeEnable(True)
        btnSelectPath.Enabled = True
        txtTSPath.Enabled = True
        txtFsoPath.Enabled = True
        rdoSetPicture.Enabled = True
        rdoSetText.Enabled = True
        pnlMessage.Visible = True
    End Sub
#End Region

#Region "文件替换choose操作"

    ''' <summary>
    ''' Works like the download handler, but the failure text is shown in red and points to the file
    ''' paths.
    ''' </summary>
    Private Sub bgwReplace_RunWorkerCompleted(ByVal c As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Result = True Then
            lblMessage.Text = "文件替换完成，请检查该机型是否定制正确"
            lblMessage.ForeColor = Color.DarkGreen
            pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_success
            picResultTip.Image = My.Resources.tool_tip_success
        Else
            lblMessage.Text = "文件替换失败，请检查文件路径是否正确"
            lblMessage.ForeColor = Color.Red
            pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_fail
            picResultTip.Image = My.Resources.tool_tip_fail
        End If
        picResultTip.Visible = True
        btnFirstStep.Enabled = True
        btnOK.ChangeEnable(True)
        btnToDefault.ChangeEnable(True)
        btnSelectPath.Enabled = True
        txtTSPath.Enabled = True
        txtFsoPath.Enabled = True
        rdoSetPicture.Enabled = True
        rdoSetText.Enabled = True
        pnlMessage.Visible = True
    End Sub
#End Region

End Class
End Namespace
