Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IniSetting

    ''' <summary>Whether the carrier screen (quameVik.frmMotifyCarrier) last used text (True) or pictures (False).</summary>
    Public Shared Function GetCarrierSetText() As Boolean
        Return IniClass.GetIniSectionKey("Carrier", "SetText", Folder.ConfigIniFile) <> "False"
    End Function

    Public Shared Sub SetIsSetCarrierText(ByVal setText As Boolean)
        IniClass.SetIniSectionKey("Carrier", "SetText", setText.ToString(), Folder.ConfigIniFile)
    End Sub

    ''' <summary>The carrier version the user entered for a phone and carrier (key: the phone and carrier names joined); empty when none is saved.</summary>
    Public Shared Function CarrierVersion(ByVal key As String) As String
        Return IniClass.GetIniSectionKey("CarrierVersion", key, Folder.ConfigIniFile)
    End Function

    Public Shared Sub SetCarrierVersion(ByVal key As String, ByVal version As String)
        IniClass.SetIniSectionKey("CarrierVersion", key, version, Folder.ConfigIniFile)
    End Sub

End Class
End Namespace
