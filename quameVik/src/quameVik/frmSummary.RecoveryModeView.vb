' Switches the summary form between its normal device layout and a recovery-mode layout based on
' mIsRecoveryMode, then loads the matching information.
Namespace quameVik
Partial Class frmSummary
    Inherits quameVik.frmDeviceBase

    Private Sub SetRecoveryModeView()
        pnlScreenshot.Visible = Not mIsRecoveryMode
        ' This button is the only control here shown in recovery mode; each other listed control
        ' takes the opposite visibility.
        btn_EntryRecovery.Visible = mIsRecoveryMode
        tbCapacity.Visible = Not mIsRecoveryMode
        lblCapacity.Visible = Not mIsRecoveryMode
        btnDetail.Visible = Not mIsRecoveryMode
        btnContacts.Visible = Not mIsRecoveryMode
        btnApps.Visible = Not mIsRecoveryMode
        btnMusic.Visible = Not mIsRecoveryMode
        btnVideo.Visible = Not mIsRecoveryMode
        btnPhoto.Visible = Not mIsRecoveryMode
        btnBooks.Visible = Not mIsRecoveryMode
        btnRepair.Visible = Not mIsRecoveryMode
        If Not mIsRecoveryMode Then
            LoadDeviceInfo()
        Else
            LoadRecoveryInfo()
        End If
    End Sub
End Class
End Namespace
