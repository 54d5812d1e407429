Imports Microsoft.Win32

Namespace quameVik
''' <summary>Windows' User Account Control, as the system's policy key tells it.</summary>
Public NotInheritable Class UAC

    ''' <summary>True when the policy turns UAC on (EnableLUA is 1); a system without the key has none.</summary>
    Public Shared ReadOnly Property IsEnable() As Boolean
        Get
            Try
                Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\System", False)
                    If key Is Nothing Then Return False
                    Dim value As Object = key.GetValue("EnableLUA")
                    Return value IsNot Nothing AndAlso CInt(value) = 1
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

End Class
End Namespace
