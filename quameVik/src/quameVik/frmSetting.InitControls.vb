' This partial class loads the stored folder paths and window options into the settings form,
' applies localized captions and lays out the folder rows. It also fills the language list and
' writes language and folder changes back to IniSetting. InitControls runs SetupLanguageControl
' and then copies each stored value into its control. SetInterface sets the captions first and
' then calls SetDownloadFolderPosition. SaveFolderSetting and _SaveLang persist changes, and
' SaveFolderSetting hands music folders to AddMusicFolder.
Imports System.IO
Imports Welmero.CoreFoundation
Namespace quameVik
Partial Public Class frmSetting
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' The iTunes and other folders are kept with trailing backslashes trimmed. The download,
    ''' music, ringtone and wallpaper folders are kept as read, and only their textbox copies are
    ''' trimmed.
    ''' </summary>
    Private myItunesFolder As String
    Private myOtherFolder As String
    Private DownloadSoftFolder As String
    Private myoutputFolder As String
    Private outputFolder As String
    Private myDownloadWallpaperFolder As String
    ''' <summary>
    ''' Cached from ApplicationHelper.IsSuportCharles and used only to choose which close-behaviour
    ''' radio button starts checked.
    ''' </summary>
    Private isSupportCharles As Boolean

    ''' <summary>
    ''' The language list is filled before any folder is loaded. Each folder is shown without
    ''' trailing backslashes, so "D:\Music\" appears as "D:\Music".
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.SetupLanguageControl()
        Me.myItunesFolder = IniSetting.GetiTunesFolder().TrimEnd("\"c)
        Me.txtiTunesFolder.Text = Me.myItunesFolder
        Me.myOtherFolder = IniSetting.GetOtherFolder().TrimEnd("\"c)
        Me.txtOtherFolder.Text = Me.myOtherFolder
        Me.DownloadSoftFolder = IniSetting.GetDownloadSoftFolder()
        Me.txtDownloadFolder.Text = Me.DownloadSoftFolder.TrimEnd("\"c)
        Me.myoutputFolder = IniSetting.GetDownloadMusicFolder()
        Me.txtMusicFolder.Text = Me.myoutputFolder.TrimEnd("\"c)
        Me.outputFolder = IniSetting.GetDownloadRingtoneFolder()
        Me.txtRingtoneFolder.Text = Me.outputFolder.TrimEnd("\"c)
        Me.myDownloadWallpaperFolder = IniSetting.GetDownloadWallpaperFolder()
        Me.txtWallpaperFolder.Text = Me.myDownloadWallpaperFolder.TrimEnd("\"c)
        Me.chkRemember.Checked = IniSetting.GetRememberOnClose()
        Me.isSupportCharles = ApplicationHelper.IsSuportCharles
        If Me.isSupportCharles Then
            Me.rdbMini.Checked = True
        Else
            Me.rdbExist.Checked = True
        End If
        ' ToolForm must be a ProcForm, or DirectCast throws InvalidCastException. The checkbox
        ' shows whether the package installer registration currently exists.
        Me.chkLinkIPAPackage.Checked = DirectCast(ToolForm, ProcForm).CheckPkgInstallerRegisterExist()
    End Sub

    ''' <summary>
    ''' The folder layout is computed only after every caption has been assigned, so it reads the
    ''' labels' final bounds.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lbliTunesFolder.Text = Language.GetString("LBL_ITUNES_FOLDER")
        Me.Label8.Text = LANG.ID.LAB_DESC_OF_ITUNES_FOLDER
        Me.lblDownloadFolder.Text = Language.GetString("")
        Me.btnOK.Text = Language.GetString("")
        Me.btniTunesFolder.Text = Language.GetString("BTN_GMF")
        Me.Label_MusicLibraryFolder.Text = Language.GetString("LBL_MUSIC_FOLDER")
        Me.rdbMini.Text = Language.GetString("LBL_SMALL_WND")
        Me.rdbExist.Text = Language.GetString("LBL_CLOSE_WND")
        Me.Text = Language.GetString("LBL_SETTINGS")
        Me.Label_LaunguageTip.Text = LANG.ID.LAB_LANGUAGE_TIP
        Me.chkRemember.Text = LANG.ID.LAB_REMEMBER_WHEN_CLICK_CLOSE_BUTTON_TO_CLOSE_SUBD_WINDOW

        Me.lblApp.Text = Language.GetString("LBL_APP")
        Me.Label1.Text = Language.GetString("LBL_APP_DESC")
        Me.lblRingtoneFolder.Text = Language.GetString("LBL_RINGTONE")
        Me.lblWallpaperFolder.Text = Language.GetString("LBL_WALLPAPER")
        Me.lblLanguage.Text = Language.GetString("")
        Me.btnCancel.Text = Language.GetString("BTN_CANCEL")
        Me.Label9.Text = Language.GetString("LBL_OTHER")
        Me.lblOtherTip.Text = ""
        Me.btnOtherFolder.Text = Language.GetString("BTN_GMF")
        Me.lblTip.Text = ""
        Me.SetDownloadFolderPosition()
    End Sub

    ''' <summary>
    ''' Returns the largest Right edge among four controls plus a 10-pixel gap. For example, rights
    ''' of 300, 320, 310 and 290 give 330.
    ''' </summary>
    Private Function GetActualControlRight() As Integer
        Dim maxRight As Integer = Label7.Right
        If maxRight < Label1.Right Then
            maxRight = Label1.Right
        End If
        If maxRight < lblRingtoneFolder.Right Then
            maxRight = lblRingtoneFolder.Right
        End If
        If maxRight < Button_OpenItunesLocationDirectory.Right Then
            maxRight = Button_OpenItunesLocationDirectory.Right
        End If
        Return maxRight + 10
    End Function

    ''' <summary>
    ''' Moves every folder button to the shared column while keeping its row. The download and
    ''' ringtone buttons align with their textboxes, and the music and wallpaper buttons keep their
    ''' own Top. The width is measured from btnPickFolder's new Left, so that button must be moved
    ''' first.
    ''' </summary>
    Private Sub SetDownloadFolderPosition()
        btnPickFolder.Location = New Point(GetActualControlRight(), txtDownloadFolder.Top)
        btnOutputFolder.Location = New Point(GetActualControlRight(), btnOutputFolder.Top)
        btnRingtoneFolder.Location = New Point(GetActualControlRight(), txtRingtoneFolder.Top)
        btnWallpaperFolder.Location = New Point(GetActualControlRight(), btnWallpaperFolder.Top)
        Dim defaulWidth As Integer = txtOtherFolder.Right - btnPickFolder.Left

        txtDownloadFolder.Width = defaulWidth
        txtMusicFolder.Width = defaulWidth
        txtRingtoneFolder.Width = defaulWidth
        txtWallpaperFolder.Width = defaulWidth
    End Sub

    ''' <summary>
    ''' Does nothing in package installer mode. If no language is stored, the current UI language is
    ''' saved first, so that _SaveLang later has a value to compare against. Any exception leaves
    ''' the combo box holding the entries added so far.
    ''' </summary>
    Private Sub SetupLanguageControl()
        If ApplicationHelper.IsSuportPkgInstaller = True Then
            Return
        End If

        Try

            Dim currentLanguage As String = IniSetting.GetLanguage()
            If String.IsNullOrEmpty(currentLanguage) Then
                currentLanguage = Language.CurrentLanguage.LangName
                IniSetting.SetLanguage(currentLanguage)
            End If

            Me.cbxLanguage.Items.Clear()
            For Each it As LangInfo In Language.Languages
                cbxLanguage.Items.Add(it.LangDisplayName)
                If currentLanguage = it.LangName Then
                    Me.cbxLanguage.Text = it.LangDisplayName
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Finds the LangName for the chosen display name, stopping at the first match, and compares it
    ''' with the stored language. Only a difference causes the value to be written and the user to
    ''' be asked about restarting.
    ''' </summary>
    Private Sub _SaveLang()
        If ApplicationHelper.IsSuportPkgInstaller = True Then
            Return
        End If

        Try
            Dim oldSelected As String = IniSetting.GetLanguage()
            Dim newselected As String = ""
            For Each it As LangInfo In Language.Languages
                If it.LangDisplayName = Me.cbxLanguage.Text Then
                    newselected = it.LangName
                    Exit For
                End If
            Next
            If Not oldSelected = newselected Then
                IniSetting.SetLanguage(newselected)
                ' Button2 (No) is the default, so pressing Enter keeps the new setting saved but
                ' not yet applied.
                Dim result As DialogResult = tbMessageBox.Show(Me, Language.GetString("LAB_RESTART_APPLY_USER_MODIFY_LANGUELULU"), Language.GetString("LBL_WARNING_TITLE"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' On Yes the form is hidden, the application exits through ProcForm, and a new
                ' process is started from the startup folder.
                If (result = DialogResult.Yes) Then
                    Me.Hide()
                    Me.DoRestartApp()
                    DirectCast(ToolForm, ProcForm).EixtApp()
                    Dim p As New Process()
                    p.StartInfo.FileName = Application.StartupPath + "\WindowsPackageInstaller.exe"
                    p.StartInfo.Arguments = ""

                    p.Start()


                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DoRestartApp()
    End Sub

    ''' <summary>
    ''' Always returns the new path with trailing backslashes removed, whether or not it is saved. A
    ''' value is saved only if it is non-blank and not just a drive root: "D:\" trims to "D:", which
    ''' equals its own root, so it is skipped. For OtherFolder, any difference from the trimmed old
    ''' value is saved.
    ''' </summary>
    Private Function SaveFolderSetting(ByVal oldFolder As String, ByVal newFolder As String, ByVal folderType As myRegistryType) As String
        Dim folder As String = newFolder.TrimEnd("\"c)
        If (folder.Trim().Length > 0 AndAlso Path.GetPathRoot(folder) <> folder) OrElse (folderType = myRegistryType.OtherFolder AndAlso oldFolder.TrimEnd("\"c) <> folder) Then
            ' For the other types, oldFolder is compared untrimmed, so an old "D:\Music\" against
            ' a new "D:\Music" counts as a change and is written again.
            If (folder.Length > 0 AndAlso oldFolder <> folder) OrElse (folderType = myRegistryType.OtherFolder AndAlso oldFolder.TrimEnd("\"c) <> folder) Then
                ' Every saved folder becomes the last selected folder before its type-specific
                ' setter runs.
                IniSetting.SetLastSelectedFolder(folder)
                Select Case folderType
                    Case myRegistryType.OutPut
                        IniSetting.SetOutputFolder(folder)
                    Case myRegistryType.OtherFolder
                        IniSetting.SetOtherFolder(folder)
                    Case myRegistryType.DownloadSoft
                        IniSetting.SetDownloadSoftFolder(folder)
                    Case myRegistryType.MusicFolder
                        IniSetting.SetMusicFolder(folder)
                        Me.AddMusicFolder(folder)
                    Case myRegistryType.Ringtone
                        IniSetting.SetDownloadRingtoneFolder(folder)
                        ' The ringtone and wallpaper watchers are pointed at the new folder so
                        ' their local lists follow it.
                        frmRingtoneLocal.FileWatcher.Path = folder
                    Case myRegistryType.Wallpaper
                        IniSetting.SetDownloadWallpaperFolder(folder)
                        frmWallpaperLocal.FileWatcher.Path = folder
                End Select
                ' Runs for every saved type, after the type-specific update.
                Welmero.CoreFoundation.Folder.CheckFolder(folder)
            End If
        End If
        Return folder
    End Function

    ''' <summary>
    ''' Does nothing if the directory is missing. Otherwise it reuses MusicDB's monitored-folder
    ''' record when one exists, or creates a new one, and marks it Monitoring.
    ''' </summary>
    Private Sub AddMusicFolder(ByVal folder As String)
        If Not Directory.Exists(folder) Then
            Return
        End If
        Dim manage As MusicManage = MusicManage.Instance()
        Dim info As FolderInfo = manage.MusicDB.Get_MonitoredFolder(folder)
        If info Is Nothing Then
            info = New FolderInfo(folder)
        End If
        info.MonitorState = MonitorState.Monitoring
        Dim songs As New List(Of String)
        ' Collects every file in the folder and all its subfolders, with no extension filter.
        Dim files As String() = Directory.GetFiles(folder, "", SearchOption.AllDirectories)
        For Each file As String In files
            songs.Add(file)
            ' Pumps pending window messages for each file so the form keeps painting while the
            ' list is built, which lets other event handlers run in the middle of this loop.
            Application.DoEvents()
        Next
        ' Paths are appended rather than replaced, so a reused record keeps its earlier SongList
        ' entries.
        info.SongList.AddRange(songs)
        manage.AddMusicFolder(info)
    End Sub


End Class
End Namespace
