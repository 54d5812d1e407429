' Handles the settings form's folder and startup choices. OK saves each folder text box with its
' FolderType through SaveSettingFromTxt. It then stores the remember, minimize-on-close and
' auto-startup options, calls ApplySettings and closes the form. Each browse button passes its
' trimmed text box path to ChooseFolder and writes the result back. On close, an owner that is a
' MainForm is brought to the front.
Imports System.IO
Imports Welmero.Components
Imports quameVik.Android.Models
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSetting
    Inherits Welmero.Components.tbBaseGuiForm

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' All six folders are saved from their text boxes before ApplySettings runs at the end of
        ' this handler.
        SaveSettingFromTxt(folderiTunes, txtiTunesFolder.Text, FolderType.iTunes)
        SaveSettingFromTxt(myOtherFolder, txtOtherFolder.Text, FolderType.Other)
        SaveSettingFromTxt(folderDownload, txtDownloadFolder.Text, FolderType.Download)
        SaveSettingFromTxt(folderMusic, txtMusicFolder.Text, FolderType.Music)

        SaveSettingFromTxt(folderRingtone, txtRingtoneFolder.Text, FolderType.Ringtone)
        SaveSettingFromTxt(folderWallpaper, txtWallpaperFolder.Text, FolderType.Wallpaper)

        SetRemember(chkRemember.Checked)

        'set Minized
        If rdbExist.Checked <> mIsExist Then
            ' Written only when the exit choice differs from mIsExist, and the value stored is
            ' whether rdbMini is checked.
            IniSetting.SetMinizedOnClose(rdbMini.Checked)
        End If

        'set autoStartup
        Dim strPkgInstaller As String = Folder.AppFolder & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(259952)

        ' The installer is started only when the registered state differs from the checkbox, with
        ' one argument for enabling and another for disabling. A missing installer file or a
        ' failed start is skipped without notice.
        If ProcForm.Instance().CheckPkgInstallerRegisterExist() <> ckbAutoStartup.Checked Then
            If System.IO.File.Exists(strPkgInstaller) Then
                Try
                    If ckbAutoStartup.Checked Then
                        Process.Start(strPkgInstaller, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(259988))
                    Else
                        Process.Start(strPkgInstaller, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(259996))
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        ' Saved even when the installer was missing or failed to start, so the stored value can
        ' differ from the registered state.
        IniSetting.SetAutoStartUp(ckbAutoStartup.Checked)

        ApplySettings()

        Me.BringToFront()
        ' Closing runs OnClosed, which brings a MainForm owner back to the front.
        Me.Close()
    End Sub

    Private Sub btniTunesFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btniTunesFolder.Click
        ' The trimmed text seeds the dialog, and on cancel the text box keeps this trimmed value.
        Dim path As String = txtiTunesFolder.Text.Trim
        txtiTunesFolder.Text = ChooseFolder(path)
    End Sub

    Private Sub btnDownloadFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFolder.Click
        Dim path As String = txtDownloadFolder.Text.Trim
        txtDownloadFolder.Text = ChooseFolder(path)
    End Sub

    Private Sub btnMusicFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMusicFolder.Click
        Dim path As String = txtMusicFolder.Text.Trim
        txtMusicFolder.Text = ChooseFolder(path)
    End Sub

    Private Sub btnRingtoneFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim path As String = Trim(txtRingtoneFolder.Text)
        txtRingtoneFolder.Text = ChooseFolder(path)
    End Sub

    Private Sub btnWallpaperFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim path As String = txtWallpaperFolder.Text.Trim
        txtWallpaperFolder.Text = ChooseFolder(path)
    End Sub

    Private Sub btnOtherFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim path As String = txtOtherFolder.Text.Trim
        txtOtherFolder.Text = ChooseFolder(path)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)
        If Me.Owner Is Nothing Then Return
        If TypeOf Me.Owner Is MainForm Then
            Me.Owner.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' On cancel, defaultPath comes back unchanged. The dialog preselects it only when that
    ''' directory exists, so a typed path to a missing folder opens the dialog without a
    ''' preselection but is still returned on cancel.
    ''' </summary>
    Private Function ChooseFolder(ByVal defaultPath As String) As String
        Dim path As String = defaultPath
        Dim fbdlg As New Windows.Forms.FolderBrowserDialog
        If Directory.Exists(defaultPath) Then
            fbdlg.SelectedPath = defaultPath
        End If
        If fbdlg.ShowDialog = DialogResult.OK Then
            path = fbdlg.SelectedPath
        End If
        fbdlg.Dispose()
        Return path
    End Function
End Class
End Namespace
