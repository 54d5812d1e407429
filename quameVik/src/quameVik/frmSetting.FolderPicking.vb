Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSetting

    ''' <summary>The folders SaveFolderSetting keeps (frmSetting.InitControls).</summary>
    Private Enum myRegistryType
        OutPut
        OtherFolder
        DownloadSoft
        MusicFolder
        Ringtone
        Wallpaper
    End Enum

    ''' <summary>Told the folder the user chose in SelectFolder.</summary>
    Friend Delegate Sub FolderCallback(ByVal folder As String)

    ''' <summary>The other version's tray host (ProcForm), which owns the program's run and its file links.</summary>
    Private ReadOnly Property ToolForm() As Object
        Get
            Return ProcForm.Instance()
        End Get
    End Property

    ''' <summary>Leaves the settings window (cancel; before the program restarts in a new language): the owner window comes forward (OnClosed).</summary>
    Private Sub DoRestartApp()
        Me.Close()
    End Sub

    ''' <summary>Where the folder buttons stand: right of the widest text (frmSetting.InitControls GetActualControlRight).</summary>
    Private Function CalculateWidth() As Integer
        Return Me.GetActualControlRight()
    End Function

    ''' <summary>Puts the music of a newly chosen music folder into the library (frmSetting.InitControls AddMusicFolder).</summary>
    Private Sub UpdateFolder(ByVal folder As String)
        Me.AddMusicFolder(folder)
    End Sub

    ''' <summary>Lets the user choose a folder (opening at defaultPath, with that description); the callback hears of the folder chosen. Returns the folder (defaultPath when cancelled).</summary>
    Private Function SelectFolder(ByVal defaultPath As String, ByVal description As String, ByVal callback As FolderCallback) As String
        Dim path As String = defaultPath
        Using fbdlg As New FolderBrowserDialog()
            fbdlg.Description = description
            If Directory.Exists(defaultPath) Then
                fbdlg.SelectedPath = defaultPath
            End If
            If fbdlg.ShowDialog(Me) = DialogResult.OK Then
                path = fbdlg.SelectedPath
                If callback IsNot Nothing Then callback(path)
            End If
        End Using
        Return path
    End Function

    ''' <summary>The folder the user chooses, starting at that path (the path itself when cancelled; frmSetting.FolderButtons ChooseFolder).</summary>
    Private Function GetFolderPath(ByVal path As String) As String
        Return Me.ChooseFolder(path)
    End Function

End Class
End Namespace
