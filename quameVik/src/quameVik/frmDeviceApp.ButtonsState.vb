Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ' Needs the queue flags of frmDeviceApp.Uninstall (bIsHandle, bInstalling) and frmDeviceApp.Backup (_IsWorking).

    ''' <summary>The toolbar is off while rows are backed up, installed or removed.</summary>
    Private Sub DisableOrEnableButtons()
        SetButtonsEnabled(Not (_IsWorking OrElse bIsHandle OrElse bInstalling))
    End Sub

    Private Sub UpdateHandleState()
        uninstalling = bIsHandle
        installing = bInstalling
        DisableOrEnableButtons()
        UpdateRefreshButton()
    End Sub

    ''' <summary>Tells the app screen once that the removals are over, so its node leaves the busy state.</summary>
    Private Sub RaiseCancelInstallEventOnce()
        UpdateHandleState()
        SetFunctionsCoreValue(m_Grid, FunctionKey.DeviceApp, installing)
    End Sub

End Class
End Namespace
