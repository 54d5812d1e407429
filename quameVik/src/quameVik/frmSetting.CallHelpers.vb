' Gathers small shared wrappers that take loosely typed Object arguments, cast each one with
' DirectCast to a concrete type, and forward to a single member of a control, the form, a Process,
' a path helper or the IniSetting, Folder, MusicManage and FolderInfo types. None of the wrappers
' keeps state of its own; any state lives in the objects they forward to. Each method carries
' NoInlining, so the JIT keeps it as a distinct call. If an argument has the wrong runtime type,
' the cast raises InvalidCastException before the forwarded member runs.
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

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonText(ByVal button As Object, ByVal text As Object)
        ' DirectCast of Nothing to String yields Nothing, so a Nothing text reaches the Text
        ' setter unchanged, while a non-string text throws at the cast.
        DirectCast(button, tbButton).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlRight(ByVal ctrl As Object) As Integer
        ' Right is Left plus Width, so a control at Left 10 with Width 80 gives 90.
        Return DirectCast(ctrl, Control).Right
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormWidth(ByVal frm As Object) As Integer
        ' Calls the instance CalculateWidth, so the value is worked out on each call rather than
        ' read from the form's Width property.
        Return DirectCast(frm, frmSetting).CalculateWidth()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlTop(ByVal ctrl As Object) As Integer
        Return DirectCast(ctrl, Control).Top
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlLeft(ByVal ctrl As Object) As Integer
        Return DirectCast(ctrl, Control).Left
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlWidth(ByVal ctrl As Object, ByVal value As Integer)
        ' Changing Width keeps Left fixed and moves the right edge, so a control at Left 10 set to
        ' 120 ends with Right 130.
        DirectCast(ctrl, Control).Width = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLangDisplayName(ByVal langInfo As Object) As Object
        ' Returns the display name typed as Object, so callers cast it again before using it as
        ' text.
        Return DirectCast(langInfo, LangInfo).LangDisplayName
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboBoxText(ByVal comboBox As Object, ByVal text As Object)
        DirectCast(comboBox, ComboBox).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function MoveNextItem(ByVal enumerator As Object) As Boolean
        ' A False result means the enumerator has passed the last item, and Current must not be
        ' read after that.
        Return DirectCast(enumerator, IEnumerator).MoveNext()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetIniLanguage() As Object
        Return IniSetting.GetLanguage()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComboBoxText(ByVal comboBox As Object) As Object
        Return DirectCast(comboBox, ComboBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CompareText(ByVal str1 As Object, ByVal str2 As Object, ByVal ignoreCase As Boolean) As Integer
        ' Returns -1, 0 or 1. With ignoreCase True, "abc" and "ABC" compare as 0. With ignoreCase False, binary
        ' order gives 1 because "a" sorts after "A". A Nothing string counts as empty.
        Return StrComp(DirectCast(str1, String), DirectCast(str2, String), If(ignoreCase, CompareMethod.Text, CompareMethod.Binary))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CloseForm(ByVal frm As Object)
        ' Close raises FormClosing, and a handler may cancel it, so the form can still be open
        ' after this returns.
        DirectCast(frm, Form).Close()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStartInfo(ByVal proc As Object) As Object
        ' The returned StartInfo belongs to this Process, so FileName and arguments set on it take
        ' effect when StartProcess is called afterwards.
        Return DirectCast(proc, Process).StartInfo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAppFolder() As Object
        Return Folder.AppFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatText(ByVal str1 As Object, ByVal str2 As Object) As Object
        ' The & operator treats Nothing as an empty string, so "C:\App\" joined with Nothing gives
        ' "C:\App\" instead of throwing.
        Return DirectCast(str1, String) & DirectCast(str2, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcess(ByVal proc As Object) As Boolean
        ' Process.Start returns True when it starts a new process and False when an existing one
        ' is reused.
        Return DirectCast(proc, Process).Start()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPathRoot(ByVal filePath As Object) As Object
        ' "C:\Music\a.mp3" gives "C:\", and a relative path such as "Music\a.mp3" gives an empty
        ' string.
        Return Path.GetPathRoot(DirectCast(filePath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CheckFolder(ByVal folderPath As Object) As Boolean
        Return Folder.CheckFolder(DirectCast(folderPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetiTunesFolder(ByVal folderPath As Object)
        IniSetting.SetiTunesFolder(DirectCast(folderPath, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDownloadMusicFolder(ByVal folderPath As Object)
        IniSetting.SetDownloadMusicFolder(DirectCast(folderPath, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ApplyFolder(ByVal frm As Object, ByVal folder As Object)
        ' Goes through the form's own UpdateFolder, so any checks or side effects in that method
        ' apply here as well.
        DirectCast(frm, frmSetting).UpdateFolder(DirectCast(folder, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetWatcherPath(ByVal watcher As Object, ByVal folderPath As Object)
        ' The FileSystemWatcher Path setter throws ArgumentException when the directory does not
        ' exist, so the folder must exist before this call.
        DirectCast(watcher, FileSystemWatcher).Path = DirectCast(folderPath, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDownloadWallpaperFolder(ByVal folderPath As Object)
        IniSetting.SetDownloadWallpaperFolder(DirectCast(folderPath, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMusicManage() As Object
        Return MusicManage.Instance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateOtherFolderInfo(ByVal folderPath As Object) As Object
        Return FolderInfo.CreateOtherFolderInfo(DirectCast(folderPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxText(ByVal textBox As Object) As Object
        Return DirectCast(textBox, tbTextBox).Text
    End Function

    ''' <summary>
    ''' Unlike the other wrappers this one is Private, so only frmSetting can call it; the callback
    ''' is passed through untouched to SelectFolder.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Function CallSelectFolder(ByVal frm As Object, ByVal defaultPath As Object, ByVal description As Object, ByVal callback As frmSetting.FolderCallback) As Object
        Return DirectCast(frm, frmSetting).SelectFolder(DirectCast(defaultPath, String), DirectCast(description, String), callback)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRememberOnClose(ByVal rememberOnClose As Boolean)
        IniSetting.SetRememberOnClose(rememberOnClose)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcessWithArguments(ByVal fileName As Object, ByVal arguments As Object) As Object
        ' Returns the started Process, or Nothing when no new process was created, so callers must
        ' check for Nothing before using the result.
        Return Process.Start(DirectCast(fileName, String), DirectCast(arguments, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOpenPkgInstaller(ByVal blnOpenPkgInstaller As Boolean)
        IniSetting.SetOpenPkgInstaller(blnOpenPkgInstaller)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFolderText(ByVal frm As Object, ByVal folderPath As Object) As Object
        Return DirectCast(frm, frmSetting).GetFolderPath(DirectCast(folderPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimText(ByVal text As Object) As Object
        ' Trim removes leading and trailing white space, so "  D:\Music  " becomes "D:\Music"; a
        ' Nothing text throws here, unlike in ConcatText.
        Return DirectCast(text, String).Trim()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormOwner(ByVal frm As Object) As Object
        ' Owner is Nothing for a form that was shown without an owner.
        Return DirectCast(frm, Form).Owner
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FolderExists(ByVal folderPath As Object) As Boolean
        ' Directory.Exists returns False for Nothing, an empty string or an inaccessible path
        ' instead of throwing.
        Return Directory.Exists(DirectCast(folderPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedPath(ByVal dialog As Object) As Object
        ' SelectedPath holds the user's choice only after the dialog returned OK; otherwise it
        ' keeps the value it had before the dialog was shown.
        Return DirectCast(dialog, FolderBrowserDialog).SelectedPath
    End Function
End Class
End Namespace
