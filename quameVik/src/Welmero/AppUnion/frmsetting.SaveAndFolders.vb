' Backs the settings form's panel switching, folder pickers and save step. The side buttons call
' ShowPanel, which shows one panel and hides the rest; each handler then adjusts its own extra
' controls. The folder buttons only fill text boxes. SaveSetting later reads those boxes and the
' other controls, writes them to IniSetting and IniSettingCommon, creates any missing folders
' through vaild, and tells the music manager and lyrics plugin to pick up the new values.
' LoadLanguage fills the language list on its own.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' The handler runs on every CheckedChanged, including when the button becomes unchecked. It
    ''' hides btnDefault and btnApply after ShowPanel, so these lines override whatever ShowPanel
    ''' set.
    ''' </summary>
    Private Sub ShowAppPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApp.CheckedChanged
        ShowPanel(PanelShow.App)
        btnDefault.Visible = False
        btnApply.Visible = False
    End Sub

    Private Sub ShowNetDiskPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNetDisk.CheckedChanged
        ShowPanel(PanelShow.NetDisk)
        btnDefault.Visible = False
        btnApply.Visible = False
    End Sub

    ''' <summary>
    ''' Besides hiding Apply, this panel hides the tip label and disables the tip panel; nothing in
    ''' this handler turns them back on.
    ''' </summary>
    Private Sub ShowSoftRemovePanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSoftRemove.CheckedChanged
        ShowPanel(PanelShow.SoftRemove)
        lblTip.Visible = False
        btnApply.Visible = False
        pnlTip.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies every control's current value into the settings stores in a fixed order. Folder paths
    ''' that are written are also created on disk, and dependent components are refreshed only after
    ''' their values have been stored.
    ''' </summary>
    Private Sub SaveSetting()
        Dim plu As PluginLyrics
        Dim musicFolder As String
        Dim installerPath As String
        Dim value As String
        Dim musicManager As IPluginMusicManager
        Dim opacity As Integer

        IniSetting.SetMinizedOnClose(rdbMini.Checked)
        IniSetting.SetRememberOnClose(chkRemember.Checked)
        value = txtiTunes.Text
        IniSetting.SetiTunesFolder(value)
        ' An empty iTunes path is still saved, but no folder is created for it.
        If value.Length > 0 Then
            vaild(value)
        End If
        value = txtOther.Text
        ' The comparison ignores case and trailing backslashes, so "D:\Music\" against a stored
        ' "d:\music" counts as unchanged and nothing is written.
        If value.ToLower().TrimEnd("\"c) <> IniSetting.GetOtherFolder().ToLower().TrimEnd("\"c) Then
            IniSetting.SetOtherFolder(value)
            If value.Length > 0 Then
                vaild(value)
            End If
        End If
        value = txtDownloadSoftFolder.Text
        ' Unlike the iTunes folder, an empty download folder leaves the stored value untouched.
        If value.Length > 0 Then
            IniSettingCommon.SetDownloadSoftFolder(value)
            vaild(value)
        End If
        musicFolder = txtDownloadMusicFolder.Text
        If musicFolder.Length > 0 Then
            IniSetting.SetDownloadMusicFolder(musicFolder)
            vaild(musicFolder)
            ' The music manager comes from the application's service provider. If none is
            ' registered, only the stored setting changes.
            musicManager = CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginMusicManager)), IPluginMusicManager)
            If musicManager IsNot Nothing Then
                musicManager.UpdateMusicDownloadFolder(musicFolder)
            End If
        End If

        value = cboFontFamily.Text
        IniSetting.SetLyricsFont(value)
        value = cboFontSize.Text
        IniSetting.SetLyricsFontSize(value)
        value = cboFontColor.Text
        IniSetting.SetLyricsFontColor(GetColorName(value).ToString())
        value = chkBolderColor.Checked.ToString().ToLower()
        IniSetting.SetLyricsShowBolder(value)
        ' Only RGB is kept. A back color of (255, 0, 0) is stored as "Color255,0,0", and alpha is
        ' dropped.
        value = "Color" & cboBolderColor.BackColor.R.ToString() & "," & cboBolderColor.BackColor.G.ToString() & "," & cboBolderColor.BackColor.B.ToString()
        IniSetting.SetLyricsBolderColor(value)
        value = chkBackgroundColor.Checked.ToString().ToLower()
        IniSetting.SetLyricsShowBackground(value)
        value = "Color" & cboBackgroundColor.BackColor.R.ToString() & "," & cboBackgroundColor.BackColor.G.ToString() & "," & cboBackgroundColor.BackColor.B.ToString()
        IniSetting.SetLyricsBackgroundColor(value)
        opacity = tkbOpacityFont.Value
        value = opacity.ToString()
        IniSetting.SetLyricsFontOpacity(value)
        opacity = tkbOpacityBg.Value
        value = opacity.ToString()
        IniSetting.SetLyricsBackgroundOpacity(value)
        ' This runs after all the lyrics Set calls, so the plugin's UpdateLrcSetting is called
        ' once every lyrics value has been written.
        plu = CType(CType(mApplication, IServiceProvider).GetService(GetType(PluginLyrics)), PluginLyrics)
        plu.UpdateLrcSetting()

        installerPath = Folder.AppFolder & "OuteronlinePkgInstaller.exe"
        ' The installer runs only when the registered state differs from the checkbox and the
        ' executable exists. A checked box passes an extra leading "2" argument, and any failure
        ' to start the process is ignored.
        If CType(mApplication, MainForm).CheckPkgInstallerRegisterExist() <> cbxLinkIPAPackage.Checked AndAlso IO.File.Exists(installerPath) Then
            Try
                If cbxLinkIPAPackage.Checked Then
                    Process.Start(installerPath, "2 ""http://www.download-center.example""")
                Else
                    Process.Start(installerPath, "http://www.download-center.example")
                End If
            Catch ex As Exception
            End Try
        End If

        ' The checkbox value is stored whether or not the installer was launched.
        IniSetting.SetOpenPkgInstaller(cbxLinkIPAPackage.Checked)
        IniSetting.SetCheckLocalAppUpdate(chkCheckLocalAppUpdate.Checked)
        ' The exclusion flag is true only when both local checking and the except-iTunes option
        ' are selected. Any other combination resets it to false.
        If chkCheckLocalAppUpdate.Checked AndAlso rdbExceptiTunes.Checked Then
            IniSetting.SetCheckLocalAppUpdateNoIncludeiTunesFolder(True)
        Else
            IniSetting.SetCheckLocalAppUpdateNoIncludeiTunesFolder(False)
        End If
        IniSetting.SetCheckDeviceAppUpdate(chkCheckDeviceAppUpdate.Checked)
        IniSetting.SetLoadAppIcon(chkLoadAppIcon.Checked)
        ' Runs after the load-icon flag has been written.
        ReloadAppIconImage()
        IniSetting.SetHoldiTunesNewSoft(cbHoldiTunesSoft.Checked)
        ' The account name is trimmed, but the password is stored exactly as typed.
        Dim user = New System.Collections.Generic.KeyValuePair(Of String, String)(txt115Account.Text.Trim(), txt115Pwd.Text)
        IniSettingCommon.SetUser115Account(user)
    End Sub

    ''' <summary>
    ''' Maps a display string back to a style by comparing it with each localized string in order;
    ''' the first match wins.
    ''' </summary>
    Private Function GetFontSizeByString(ByVal e As String) As LyricsFontStyle
        Select Case e
            Case Language.GetString("IDS_LYRICS_NOMAL")
                Return LyricsFontStyle.Regular
            Case Language.GetString("")
                Return LyricsFontStyle.BoldItalic
            Case Language.GetString("IDS_LYRICS_STYLE_BOLD")
                Return LyricsFontStyle.Bold
            Case Language.GetString("IDS_LYRICS_STYLE_ITALIC")
                Return LyricsFontStyle.Italic
            Case Language.GetString("IDS_LYRICS_STYLE_U")
                Return LyricsFontStyle.Underline
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Creates the folder only when it is missing. Any exception, such as one from an invalid path,
    ''' is swallowed, so the method can return with no folder created.
    ''' </summary>
    Private Sub vaild(ByVal path As String)
        Try
            If Not My.Computer.FileSystem.DirectoryExists(path) Then
                My.Computer.FileSystem.CreateDirectory(path)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadLanguage()
        Try
            Dim langName As String = IniSetting.GetLanguage()
            ' When no language is stored, the current one is written back so the next load finds a
            ' value.
            If String.IsNullOrEmpty(langName) Then
                langName = Language.CurrentLanguage.LangName
                IniSetting.SetLanguage(langName)
            End If
            cbxLanguage.Items.Clear()
            For Each info As LangInfo In Language.Languages
                cbxLanguage.Items.Add(info.LangDisplayName)
                ' Selects the entry whose internal name matches. If none matches, the combo box
                ' text is left as it was.
                If langName = info.LangName Then
                    cbxLanguage.Text = info.LangDisplayName
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The dialog starts at the desktop. On Cancel the text box keeps its old value, and the dialog
    ''' is disposed on either path.
    ''' </summary>
    Private Sub btnFolderOther_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFolderOther.Click
        Dim fd As FolderBrowserDialog
        fd = New FolderBrowserDialog
        fd.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOther.Text = fd.SelectedPath
        End If
        fd.Dispose()
    End Sub
    ''' <summary>
    ''' Starts at the user's Music folder; on Cancel the text box is left unchanged.
    ''' </summary>
    Private Sub btnDownloadMusic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadMusic.Click

        Dim fd As FolderBrowserDialog
        fd = New FolderBrowserDialog
        fd.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyMusic
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDownloadMusicFolder.Text = fd.SelectedPath
        End If
        fd.Dispose()

    End Sub
    Private Sub btnFolderiTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFolderiTunes.Click
        Dim fd As FolderBrowserDialog
        fd = New FolderBrowserDialog
        fd.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyMusic
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtiTunes.Text = fd.SelectedPath
        End If
        fd.Dispose()
    End Sub
    ''' <summary>
    ''' This dialog also starts at the Music folder, not a software-specific location.
    ''' </summary>
    Private Sub btnDownloadSoft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadSoft.Click

        Dim fd As FolderBrowserDialog
        fd = New FolderBrowserDialog
        fd.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyMusic
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDownloadSoftFolder.Text = fd.SelectedPath
        End If
        fd.Dispose()
    End Sub
    ''' <summary>
    ''' At most one panel is visible, and btnDefault (the lyrics defaults) only with the lyrics
    ''' panel.
    ''' </summary>
    Private Sub ShowPanel(ByVal e As PanelShow)
        ' IIf returns an Object, which is converted to Boolean here. For PanelShow.App, only
        ' pnlApp gets True and every other line gets False.
        pnlCommon.Visible = IIf(e = PanelShow.Common, True, False)
        pnlMusic.Visible = IIf(e = PanelShow.Music, True, False)
        pnlLyrics.Visible = IIf(e = PanelShow.Lyrics, True, False)
        pnlApp.Visible = IIf(e = PanelShow.App, True, False)
        pnlSoftRemove.Visible = IIf(e = PanelShow.SoftRemove, True, False)
        btnDefault.Visible = IIf(e = PanelShow.Lyrics, True, False)
        pnlNetDisk.Visible = IIf(e = PanelShow.NetDisk, True, False)
    End Sub
End Class
End Namespace
