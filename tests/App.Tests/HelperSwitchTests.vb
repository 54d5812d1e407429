Imports Microsoft.Win32

' Helper.exe is run under Mono with a switch, on a copy in a folder of the test's own.
Public Class HelperSwitchTests
    Private Shared Function RunHelper(ByVal folder As String, ByVal args As String) As Integer
        Dim source As String = AppDomain.CurrentDomain.BaseDirectory
        For Each f In New String() {"Helper.exe", "Welmero.dll"}
            File.Copy(Path.Combine(source, f), Path.Combine(folder, f), True)
        Next
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, "Helper.exe") & """ " & args)
        psi.UseShellExecute = False
        Using p = Process.Start(psi)
            p.WaitForExit(60000)
            Return p.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub RegisterThenUnregisterTheTbtuiProtocol()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "helper-r-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        RunHelper(folder, "/r")
        Using key = Registry.ClassesRoot.OpenSubKey("tbtui\shell\open\command")
            Assert.Equal(Path.Combine(folder, "welmero.exe") & " ""%1""", CStr(key.GetValue("")))
        End Using
        RunHelper(folder, "/u")
        Assert.Null(Registry.ClassesRoot.OpenSubKey("tbtui"))
    End Sub
End Class
