Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSetting

    ''' <summary>The folders a setting is kept for.</summary>
    Private Enum FolderType
        iTunes
        Other
        Download
        Music
        Ringtone
        Wallpaper
    End Enum

    Friend WithEvents ckbAutoStartup As Welmero.Components.tbCheckBox

    ' The folders and the close choice as they stood when the window opened.
    Private folderiTunes As String = String.Empty
    Private folderDownload As String = String.Empty
    Private folderMusic As String = String.Empty
    Private folderRingtone As String = String.Empty
    Private folderWallpaper As String = String.Empty
    Private mIsExist As Boolean

    Private Sub InitializeAutoStartControl()
        Me.ckbAutoStartup = New Welmero.Components.tbCheckBox()
        Me.ckbAutoStartup.Name = "ckbAutoStartup"
        Me.ckbAutoStartup.BackColor = System.Drawing.Color.Transparent
        Me.ckbAutoStartup.Location = New System.Drawing.Point(Me.chkRemember.Left, Me.chkRemember.Bottom + 8)
        Me.ckbAutoStartup.Size = New System.Drawing.Size(158, 18)
        Me.Controls.Add(Me.ckbAutoStartup)
    End Sub

    ''' <summary>
    ''' Keeps the folders and the close choice as they stood when the window opened (btnOK_Click
    ''' saves what changed); InitControls (frmSetting.InitControls) fills the window.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.folderiTunes = IniSetting.GetiTunesFolder().TrimEnd("\"c)
        Me.folderDownload = IniSetting.GetDownloadSoftFolder().TrimEnd("\"c)
        Me.folderMusic = IniSetting.GetDownloadMusicFolder().TrimEnd("\"c)
        Me.folderRingtone = IniSetting.GetDownloadRingtoneFolder().TrimEnd("\"c)
        Me.folderWallpaper = IniSetting.GetDownloadWallpaperFolder().TrimEnd("\"c)
        Me.mIsExist = Not IniSetting.GetMinizedOnClose()
        Me.ckbAutoStartup.Checked = IniSetting.GetAutoStartUp()
    End Sub

    ''' <summary>Saves a folder typed in the window when it differs from the one it opened with (and creates it).</summary>
    Private Sub SaveSettingFromTxt(ByVal oldFolder As String, ByVal newFolder As String, ByVal type As FolderType)
        Dim folderPath As String = If(newFolder, String.Empty).Trim().TrimEnd("\"c)
        If folderPath.Length = 0 OrElse String.Compare(folderPath, If(oldFolder, String.Empty).TrimEnd("\"c), True) = 0 Then
            Return
        End If
        Select Case type
            Case FolderType.iTunes
                IniSetting.SetiTunesFolder(folderPath)
            Case FolderType.Other
                IniSetting.SetOtherFolder(folderPath)
            Case FolderType.Download
                IniSetting.SetDownloadSoftFolder(folderPath)
            Case FolderType.Music
                IniSetting.SetDownloadMusicFolder(folderPath)
            Case FolderType.Ringtone
                IniSetting.SetDownloadRingtoneFolder(folderPath)
            Case FolderType.Wallpaper
                IniSetting.SetDownloadWallpaperFolder(folderPath)
        End Select
        Folder.CheckFolder(folderPath)
    End Sub

    Private Sub SetRemember(ByVal remember As Boolean)
        IniSetting.SetRememberOnClose(remember)
    End Sub

    ''' <summary>Hands the saved music folder to the running program's music manager (when the owner window holds one).</summary>
    Private Sub ApplySettings()
        Dim provider As IServiceProvider = TryCast(Me.Owner, IServiceProvider)
        If provider Is Nothing Then Return
        Dim musicManager As IPluginMusicManager = TryCast(provider.GetService(GetType(IPluginMusicManager)), IPluginMusicManager)
        If musicManager IsNot Nothing Then
            musicManager.UpdateMusicDownloadFolder(IniSetting.GetDownloadMusicFolder())
        End If
    End Sub

End Class
End Namespace
