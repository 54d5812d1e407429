Imports System.IO

Namespace quameVik

''' <summary>
''' Which build of the program runs and how it behaves (the other version's build flags, read by
''' its settings window): the package-installer build is the program started as the package
''' installer.
''' </summary>
Public Class ApplicationHelper

    ''' <summary>Whether the running program is the package installer (pkginstaller.exe): it keeps no language of its own.</summary>
    Public Shared ReadOnly Property IsSuportPkgInstaller() As Boolean
        Get
            Return String.Equals(Path.GetFileNameWithoutExtension(Application.ExecutablePath), "pkginstaller", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    ''' <summary>
    ''' Whether the program goes on in the tray when its window is closed (the settings window
    ''' presets its close choice from it): the user's stored choice.
    ''' </summary>
    Public Shared ReadOnly Property IsSuportCharles() As Boolean
        Get
            Return Welmero.AppUnion.IniSetting.GetMinizedOnClose()
        End Get
    End Property

End Class
End Namespace
