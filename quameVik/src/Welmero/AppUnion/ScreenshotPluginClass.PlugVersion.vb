Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class ScreenshotPluginClass

    ''' <summary>The screenshot plugin's file for a system version (empty when none is known).</summary>
    Public Function GetPlugVersion(ByVal strVersion As String) As String
        Return Me.GetFileNameForVersion(strVersion)
    End Function

    ''' <summary>The archive of the developer disk image for a system version, kept in the unimportant-files folder.</summary>
    Public Function UnimportantFileName(ByVal strVersion As String) As String
        Dim strResult As String = IniClass.GetIniSectionKey(strVersion, "unimportant", Me.IniFilePath)
        If strResult.Trim.Length = 0 Then
            strResult = strVersion & ".zip"
        End If
        Return strResult
    End Function

End Class
End Namespace
