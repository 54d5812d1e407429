Imports System.IO
Imports System.Runtime.CompilerServices

Imports Welmero.Components
Imports quameVik.Android
Imports quameVik.Core
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSetting
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' NoInlining keeps each helper as its own method in stack traces. Every helper uses
    ''' DirectCast, which throws InvalidCastException when an argument is not of the stated type.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonText(ByVal c As Object, ByVal e As Object)
        DirectCast(c, tbButton).Text = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlRight(ByVal c As Object) As Integer
        ' Right is Left plus Width, so Left 12 and Width 80 give 92.
        Return DirectCast(c, Control).Right
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormWidth(ByVal c As Object) As Integer
        Return DirectCast(c, frmSetting).CalculateWidth()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlTop(ByVal c As Object) As Integer
        Return DirectCast(c, Control).Top
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlLeft(ByVal c As Object) As Integer
        Return DirectCast(c, Control).Left
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlWidth(ByVal c As Object, ByVal e As Integer)
        DirectCast(c, Control).Width = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLangDisplayName(ByVal c As Object) As Object
        Return DirectCast(c, LangInfo).LangDisplayName
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboBoxText(ByVal c As Object, ByVal e As Object)
        DirectCast(c, ComboBox).Text = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function MoveNextItem(ByVal c As Object) As Boolean
        ' Returns False once the enumerator has passed its last item. Current may only be read
        ' after a call that returned True.
        Return DirectCast(c, IEnumerator).MoveNext()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetIniLanguage() As Object
        Return IniSetting.GetLanguage()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComboBoxText(ByVal c As Object) As Object
        Return DirectCast(c, ComboBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CompareText(ByVal c As Object, ByVal e As Object, ByVal g As Boolean) As Integer
        ' Returns -1, 0 or 1. With g True, "abc" and "ABC" compare as 0. With g False, binary
        ' order gives 1 because "a" sorts after "A". A Nothing string counts as empty.
        Return StrComp(DirectCast(c, String), DirectCast(e, String), If(g, CompareMethod.Text, CompareMethod.Binary))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CloseForm(ByVal c As Object)
        DirectCast(c, Form).Close()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStartInfo(ByVal c As Object) As Object
        Return DirectCast(c, Process).StartInfo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAppFolder() As Object
        Return Folder.AppFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatText(ByVal c As Object, ByVal e As Object) As Object
        ' The & operator treats Nothing as an empty string, so a Nothing part does not throw here.
        Return DirectCast(c, String) & DirectCast(e, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcess(ByVal c As Object) As Boolean
        ' Returns False when an existing process is reused rather than a new one started. Throws
        ' when StartInfo has no FileName.
        Return DirectCast(c, Process).Start()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPathRoot(ByVal c As Object) As Object
        ' Returns Nothing for a Nothing path, and an empty string for a relative path such as
        ' "a\b".
        Return Path.GetPathRoot(DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CheckFolder(ByVal c As Object) As Boolean
        Return Folder.CheckFolder(DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetiTunesFolder(ByVal c As Object)
        IniSetting.SetiTunesFolder(DirectCast(c, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDownloadMusicFolder(ByVal c As Object)
        IniSetting.SetDownloadMusicFolder(DirectCast(c, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ApplyFolder(ByVal c As Object, ByVal e As Object)
        DirectCast(c, frmSetting).UpdateFolder(DirectCast(e, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetWatcherPath(ByVal c As Object, ByVal e As Object)
        ' The folder must already exist; FileSystemWatcher rejects a missing one with
        ' ArgumentException.
        DirectCast(c, FileSystemWatcher).Path = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDownloadWallpaperFolder(ByVal c As Object)
        IniSetting.SetDownloadWallpaperFolder(DirectCast(c, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMusicManage() As Object
        Return MusicManage.Instance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateOtherFolderInfo(ByVal c As Object) As Object
        Return FolderInfo.CreateOtherFolderInfo(DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxText(ByVal c As Object) As Object
        Return DirectCast(c, tbTextBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Function CallSelectFolder(ByVal c As Object, ByVal e As Object, ByVal g As Object, ByVal m As frmSetting.FolderCallback) As Object
        Return DirectCast(c, frmSetting).SelectFolder(DirectCast(e, String), DirectCast(g, String), m)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRememberOnClose(ByVal rememberOnClose As Boolean)
        IniSetting.SetRememberOnClose(rememberOnClose)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcessWithArguments(ByVal c As Object, ByVal e As Object) As Object
        ' Returns Nothing when no new process is started, as when the file opens in a program that
        ' is already running.
        Return Process.Start(DirectCast(c, String), DirectCast(e, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOpenPkgInstaller(ByVal blnOpenPkgInstaller As Boolean)
        IniSetting.SetOpenPkgInstaller(blnOpenPkgInstaller)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFolderText(ByVal c As Object, ByVal e As Object) As Object
        Return DirectCast(c, frmSetting).GetFolderPath(DirectCast(e, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimText(ByVal c As Object) As Object
        ' Throws NullReferenceException on Nothing, unlike ConcatText.
        Return DirectCast(c, String).Trim()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormOwner(ByVal c As Object) As Object
        ' Nothing unless the form was given an owner or shown with one.
        Return DirectCast(c, Form).Owner
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FolderExists(ByVal c As Object) As Boolean
        ' Returns False rather than throwing for Nothing, empty or malformed paths, and for
        ' folders the caller cannot access.
        Return Directory.Exists(DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedPath(ByVal c As Object) As Object
        ' Cancelling the dialog does not clear this, so it still holds the last path set. Read it
        ' only after an OK result.
        Return DirectCast(c, FolderBrowserDialog).SelectedPath
    End Function
End Class
End Namespace
