Imports Welmero.CoreFoundation

Namespace quameVik

''' <summary>
''' The micro-blog account the share windows remember (section "Sina" of the settings file): the
''' user name, and the password when the user asked to keep it.
''' </summary>
Friend Class SinaConfig

    Private Const Section As String = "Sina"

    Public Shared Function GetUser() As String
        Return IniClass.GetIniSectionKey(Section, "User", Folder.ConfigIniFile)
    End Function

    Public Shared Function GetPwd() As String
        Return IniClass.GetIniSectionKey(Section, "Password", Folder.ConfigIniFile)
    End Function

    Public Shared Sub SetValue(ByVal user As String, ByVal password As String)
        IniClass.SetIniSectionKey(Section, "User", If(user, String.Empty), Folder.ConfigIniFile)
        IniClass.SetIniSectionKey(Section, "Password", If(password, String.Empty), Folder.ConfigIniFile)
    End Sub

    ''' <summary>Forgets the account (logout).</summary>
    Public Shared Sub ClearUser()
        IniClass.DeleteSectionKey(Section, "User", Folder.ConfigIniFile)
        IniClass.DeleteSectionKey(Section, "Password", Folder.ConfigIniFile)
    End Sub

End Class

End Namespace
