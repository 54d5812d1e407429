Imports Microsoft.Win32

' Helper.exe is run under Mono with a switch, on a copy in a folder of the test's own.
Public Class HelperSwitchTests
    Private Const LayersKey As String = "Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers"
    Private Const PluginKey As String = "SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1"

    Private Shared Function NewFolder(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "helper-" & name & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' The folder goes first on the PATH (for a regsvr32 of the test's own); home, when given, is the
    ' run's HOME: its Documents folder and its own per-user registry.
    Private Shared Function RunHelper(ByVal folder As String, ByVal args As String, Optional ByVal home As String = Nothing) As Integer
        Dim source As String = AppDomain.CurrentDomain.BaseDirectory
        For Each f In New String() {"Helper.exe", "Welmero.dll"}
            File.Copy(Path.Combine(source, f), Path.Combine(folder, f), True)
        Next
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, "Helper.exe") & """ " & args)
        psi.UseShellExecute = False
        psi.EnvironmentVariables("PATH") = folder & Path.PathSeparator & psi.EnvironmentVariables("PATH")
        If home IsNot Nothing Then psi.EnvironmentVariables("HOME") = home
        Using p = Process.Start(psi)
            p.WaitForExit(60000)
            Return p.ExitCode
        End Using
    End Function

    ' A shell script under a Windows program's name: each run adds a line of its arguments to log.
    Private Shared Sub WriteScript(ByVal file As String, ByVal log As String)
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" >> '" & log & "'" & vbLf)
        Process.Start("chmod", "+x '" & file & "'").WaitForExit()
    End Sub

    ' The scripts are started and not waited on: wait up to 10 seconds for count lines.
    Private Shared Function WaitForLines(ByVal log As String, ByVal count As Integer) As String()
        For i = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length >= count Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    Private Shared Function CommandOf(ByVal protocol As String) As String
        Using key = Registry.ClassesRoot.OpenSubKey(protocol & "\shell\open\command")
            Return CStr(key.GetValue(""))
        End Using
    End Function

    <Fact>
    Public Sub NoSwitchFlagsWelmeroAsRunAsAdminAndClearTakesTheFlagOff()
        Dim folder As String = NewFolder("flag")
        Try
            For Each f In New String() {"Welmero.exe", "iClover.exe", "Agent.dll"}
                File.WriteAllText(Path.Combine(folder, f), "")
            Next
            RunHelper(folder, "")
            Using key = Registry.CurrentUser.OpenSubKey(LayersKey)
                Assert.Equal("RUNASADMIN", key.GetValue(Path.Combine(folder, "Welmero.exe")))
                Assert.Null(key.GetValue(Path.Combine(folder, "iClover.exe")))
            End Using
            Assert.Equal(0, RunHelper(folder, "/clear"))
            Assert.Equal(0, RunHelper(folder, "/clear"))
            Using key = Registry.CurrentUser.OpenSubKey(LayersKey)
                Assert.Null(key.GetValue(Path.Combine(folder, "Welmero.exe")))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub RegisterThenUnregisterTheProtocolsAddinAndPluginKey()
        Dim folder As String = NewFolder("r")
        Try
            Directory.CreateDirectory(Path.Combine(folder, "Addin"))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Welmero.dll"), Path.Combine(folder, "Addin", "npWelmeroAddin.dll"))
            File.WriteAllText(Path.Combine(folder, "Addin", "tbIEAddin.dll"), "")
            Dim log As String = Path.Combine(folder, "regsvr32.log")
            WriteScript(Path.Combine(folder, "regsvr32"), log)

            RunHelper(folder, "/r")
            Assert.Equal(Path.Combine(folder, "welmero.exe") & " ""%1""", CommandOf("welmero"))
            Assert.Equal(Path.Combine(folder, "welmero.exe") & " ""%1""", CommandOf("tbtui"))
            Using key = Registry.LocalMachine.OpenSubKey(PluginKey)
                Assert.Equal(Path.Combine(folder, "Addin\npWelmeroAddin.dll"), key.GetValue("Path"))
            End Using
            Assert.Equal("-s " & folder & "\Addin\tbIEAddin.dll", WaitForLines(log, 1)(0))

            RunHelper(folder, "/u")
            Assert.Null(Registry.ClassesRoot.OpenSubKey("welmero"))
            Assert.Null(Registry.ClassesRoot.OpenSubKey("tbtui"))
            Assert.Null(Registry.LocalMachine.OpenSubKey(PluginKey))
            Assert.Equal("-u -s " & folder & "\Addin\tbIEAddin.dll", WaitForLines(log, 2)(1))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub BuildDatabaseDeletesWelmeroExeWhenTheTencentFoldersAreFound()
        Dim folder As String = NewFolder("db")
        Try
            ' Documents is HOME under Mono, and Linux matches *tencent* case-sensitively.
            Directory.CreateDirectory(Path.Combine(folder, "home", "tencent", "123456", "10000001"))
            File.WriteAllText(Path.Combine(folder, "welmero.exe"), "")
            RunHelper(folder, "/buliddatabase", Path.Combine(folder, "home"))
            Assert.False(File.Exists(Path.Combine(folder, "welmero.exe")))
            ' Without them it reads the Shell Folders key, which Mono's registry lacks, and goes on.
            Assert.Equal(0, RunHelper(folder, "/buliddatabase", folder))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' The processes whose command line names the file.
    Private Shared Function Running(ByVal exe As String) As Process()
        Return Process.GetProcesses().Where(Function(q) File.Exists("/proc/" & q.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & q.Id & "/cmdline").Contains(exe)).ToArray()
    End Function

    <Fact>
    Public Sub RestartEndsTheRunningWelmeroExeAndStartsItAgain()
        Dim folder As String = NewFolder("s")
        Dim exe As String = Path.Combine(folder, "Welmero.exe")
        Try
            ' Agent.dll picks Welmero.exe: here a copy of Helper.exe, which stays open on the
            ' History.rtf of its own folder.
            File.WriteAllText(Path.Combine(folder, "Agent.dll"), "")
            File.WriteAllText(Path.Combine(folder, "History.rtf"), "{\rtf1 History\par}")
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Helper.exe"), exe)
            Dim first As Process = Process.Start("mono", """" & exe & """")
            Threading.Thread.Sleep(3000)
            RunHelper(folder, "/s", folder)
            Assert.True(first.WaitForExit(5000))
            Threading.Thread.Sleep(3000)
            Assert.Single(Running(exe))
        Finally
            For Each q In Running(exe)
                q.Kill()
            Next
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
