Namespace Welmero.AppUnion
Partial Public Class IniSetting
    Private Shared mInstance As IniSetting

    ''' <summary>The settings as an object, for the callers that ask for one.</summary>
    Public Shared Function Instance() As IniSetting
        If mInstance Is Nothing Then mInstance = New IniSetting()
        Return mInstance
    End Function

    ''' <summary>The folder last chosen for a kind of file, per phone.</summary>
    Public Sub SetLastPath(ByVal deviceId As String, ByVal kind As String, ByVal path As String)
        Welmero.CoreFoundation.IniClass.SetIniSectionKey("LastPath_" & deviceId, kind, path, Welmero.CoreFoundation.Folder.ConfigIniFile)
    End Sub
End Class
End Namespace
