' Shows a dialog for backing up one or more device apps, showing the app's icon, name and version
' and letting the user pick a backup folder. LoadData fills the dialog from the package info and
' stored settings, so call it before showing the form. The folder text box is shared by the browse
' and OK handlers. OK saves a changed folder back to the settings.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Public Class frmDeviceAppBackup

    Inherits tbBaseGuiForm

    Private mApplication As IApplication

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("dlg_appmgr_title")
        Me.ckbBackAllRecord.Text = Language.GetString("dlg_backallrecord")
        Me.btnOK.Text = Language.GetString("dlg_ok")
        Me.btnCancel.Text = Language.GetString("dlg_backop_close")
        Me.lblBackupFolder.Text = Language.GetString("dlg_backup_folder_ex")
        Me.btnBackupFolder.Text = Language.GetString("set_backup")
        ' Sizes the form to fit the checkbox and both buttons, plus 100 pixels of spare room.
        Me.Width = Me.ckbBackAllRecord.Width + Me.btnOK.Width + Me.btnCancel.Width + 100

    End Sub


    Private Sub btnOpen_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnBackupFolder.Click

        Dim backupFolder As FolderBrowserDialog = New FolderBrowserDialog

        ' Runs only once; it preselects the typed folder only if that folder exists.
        Do
            If System.IO.Directory.Exists(Me.txtBackupFolder.Text.Trim) Then
                backupFolder.SelectedPath = Me.txtBackupFolder.Text.Trim
                Exit Do
            End If
        Loop While False

        If backupFolder.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        Me.txtBackupFolder.Text = backupFolder.SelectedPath


    End Sub
    Private Sub btnOk_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnOK.Click

        Dim path As String = Nothing

        path = Me.txtBackupFolder.Text.Trim

        ' An empty box leaves the stored folder as it is, and an unchanged path is not saved
        ' again.
        If path.Length > 0 Then
            If path <> IniSetting.GetBackupFolder() Then
                IniSetting.SetBackupFolder(path)
                Folder.CheckFolder(path)
            End If
        End If

        ' Closes the form when it was opened with ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
    Private Sub btnCancel_Click(ByVal c As Object, ByVal e As EventArgs) Handles btn_close.Click, btnCancel.Click
        Me.Close()
    End Sub
    Public Sub LoadData(ByVal pkgInfo As FileSharingPackageInfo, ByVal count As Integer, ByVal isBatch As Boolean, ByVal device As iPhoneDevice)
        If Me.txtBackupFolder.Text.Trim <> IniSetting.GetBackupFolder() Then
            Me.txtBackupFolder.Text = IniSetting.GetBackupFolder()
        End If

        ' A badge appears only for a batch: a count of 3 shows 3, and a count of 1 shows none.
        If count > 1 Then
            btnIcon.tbBadgeNumber = count
        Else
            btnIcon.tbBadgeNumber = 0
        End If

        Me.ckbBackAllRecord.Checked = Not isBatch

        Dim icon As Image = Nothing
        Try
            ' Tries the device's image first, then the package icon, then the built-in default.
            ' Any exception leaves the icon as it was.
            icon = iPhoneDeviceHelper.GetDevicePNGData(device, pkgInfo.Identifier, pkgInfo.Version)

            If IsNothing(icon) Then
                If pkgInfo.AppIcon IsNot Nothing Then
                    icon = pkgInfo.AppIcon
                Else
                    icon = My.Resources.app_icon_default
                End If
            End If
            Me.btnIcon.tbIconImage = Utility.GetThumbnail(icon, New Size(60, 60))
        Catch ex As Exception
        End Try

        ' IIf evaluates both branches, so the summary text is always formatted. Only a count of
        ' exactly 1 shows the plain name.
        Me.lblName.Text = CStr(IIf(count = 1, pkgInfo.Name, String.Format(Language.GetString("dlg_backstep_summary"), pkgInfo.Name, count)))
        Me.lblVersion.Text = pkgInfo.Version

    End Sub

End Class
End Namespace
