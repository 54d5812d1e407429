Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    ''' <summary>The folder downloaded software goes to (the library's setting).</summary>
    Public Shared Function GetDownloadSoftFolder() As String
        Return IniSettingCommon.GetDownloadSoftFolder()
    End Function

    ''' <summary>Whether screenshots are taken inside the phone's shell picture (the library's setting).</summary>
    Public Shared Function GetScreenshotShell() As Boolean
        Return IniSettingCommon.GetScreenshotShell()
    End Function

    Public Shared Sub SetScreenshotShell(ByVal value As Boolean)
        IniSettingCommon.SetScreenshotShell(value)
    End Sub

End Class
End Namespace
