Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSummary

    ''' <summary>
    ''' Enter DFU (the recovery page's advance button). A phone goes from recovery mode into DFU
    ''' mode only by its buttons: the device library has no call for it, so the page tells the user
    ''' how; the phone then leaves recovery mode and the manager reports the recovery device gone.
    ''' </summary>
    Private Sub btnAdvance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvance.Click
        If mDeviceRecovery Is Nothing Then Return
        tbMessageBox.Show(mApplication, Language.GetString("同时按住电源键和Home键10秒，松开电源键，继续按住Home键10秒，设备即进入DFU模式"), _
                          Language.GetString("进入DFU"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
End Namespace
