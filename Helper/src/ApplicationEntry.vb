' Command-line helper that, depending on its switches, checks for certain folders and deletes an
' executable beside itself, registers or unregisters two URL protocols, a COM add-in and a browser
' plug-in, or kills and relaunches the main executable; with no switches it shows a history
' document. Whatever the switches, it then sets or clears the per-user run-as-administrator
' compatibility flag on the main executable on NT 6 and later. Unregistering removes only entries
' that point at this folder and re-registers them for a second install found through its uninstall
' key. Registration and unregistration steps each swallow their own exceptions, so one failure
' does not stop the next.
Imports Microsoft.Win32

Module ApplicationEntry
    Sub Main()
        ' Switches are tested independently, so several can be combined in one call; they run in
        ' the order shown, and Contains matches whole arguments with exact, case-sensitive
        ' equality.
        If My.Application.CommandLineArgs.Count > 0 Then
            If My.Application.CommandLineArgs.Contains("/buliddatabase") Then
                ' The executable is deleted only when InstallHelper finds one of the folders it
                ' looks for; a delete that fails, for example because the file is running, is
                ' ignored.
                If InstallHelper() Then
                    Try
                        Dim toDeletePath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & "\welmero.exe"
                        If IO.File.Exists(toDeletePath) Then
                            IO.File.Delete(toDeletePath)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            If My.Application.CommandLineArgs.Contains("/r") Then
                RegistertbAddin()
            End If
            If My.Application.CommandLineArgs.Contains("/u") Then
                UnRegistertbAddin()
            End If
            If My.Application.CommandLineArgs.Contains("/s") Then
                RestartWelmero()
            End If

        Else
            ' With no arguments at all, the history document beside the program is shown in a
            ' modal dialog; nothing is shown when the file is missing.
            Dim filePath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & "\History.rtf"

            If IO.File.Exists(filePath) Then
                Dim frmReadMe = New ReadMeForm
                frmReadMe.RichTextBox1.LoadFile(filePath)
                frmReadMe.ShowDialog()
            End If
        End If


        ' OSVersion holds the dotted version string and only its first character is read; for a
        ' string beginning 6.1.7601, Val gives 6, so the flag step runs.
        If Val(Microsoft.VisualBasic.Left(My.Computer.Info.OSVersion, 1)) >= 6 Then '只管Vista及以上版本操作系统处理

            Dim path As String = My.Application.Info.DirectoryPath.TrimEnd("\")
            Dim appName As String = "iClover.exe"
            ' Agent.dll beside this program selects Welmero.exe over iClover.exe. RestartWelmero
            ' applies the same rule, so keep the two in step.
            If RunInChina Then
                appName = "Welmero.exe"
            End If
            ' The search pattern is the bare file name, so the loop normally sees just that one
            ' file and does nothing when it is absent. /clear is tested here rather than in the
            ' switch block above, so it works alone or alongside other switches.
            For Each f In My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchTopLevelOnly, appName)
                If My.Application.CommandLineArgs.Contains("/clear") Then
                    ClearRunAsAdmin(f)
                Else
                    SetRunAsAdmin(f)
                End If
            Next
        End If
    End Sub

    Private ReadOnly Property RunInChina() As Boolean
        Get
            Return IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath.TrimEnd("\"), "Agent.dll"))
        End Get
    End Property

    Private Sub RestartWelmero()
        Dim appName As String = "\iClover.exe"
        If RunInChina Then
            appName = "\Welmero.exe"
        End If

        ' The leading backslash is trimmed before Path.Combine because a rooted second argument
        ' would make Combine discard the program folder.
        Dim welmeroPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, appName.TrimStart("\"))
        Dim currentDate As Date = Now
        ' Each kill restarts the whole process scan, since the list taken before the kill is
        ' stale. The loop leaves only when a full pass finds no match (Exit While) or when more
        ' than 10 seconds have passed since the method began, a check made only right after a
        ' kill; in that second case the method returns without launching anything.
        While (True)
            For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                Try
                    ' This compares against the exact path built above, case-sensitively; under
                    ' Mono the main module is the runtime, and the program is a file the process
                    ' maps. Processes whose main module cannot be read throw, and the empty Catch
                    ' skips them.
                    If p.MainModule.FileName = welmeroPath OrElse (IO.File.Exists("/proc/" & p.Id & "/maps") AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/maps").Contains(" " & welmeroPath & vbLf)) Then
                        ' If Kill throws, the Catch moves on to the next process; when the rest of
                        ' the pass finds no other match, the loop ends and the launch below still
                        ' happens.
                        p.Kill()
                        Threading.Thread.Sleep(100)
                        If Now.Subtract(currentDate).TotalSeconds > 10 Then
                            Exit Sub
                        Else
                            Continue While
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
            Exit While
        End While

        ' Launch failures, such as a missing file, are swallowed, and nothing is reported back to
        ' Main.
        Try
            Dim p As New Process
            p.StartInfo.FileName = welmeroPath
            p.Start()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The existence check means the registry is only touched for a file still on disk; Main passes
    ''' each file its search returned.
    ''' </summary>
    Private Sub SetRunAsAdmin(ByVal appPath As String)
        If My.Computer.FileSystem.FileExists(appPath) Then
            Try
                Dim regkey As RegistryKey
                ' Writes a value named by the full executable path with data RUNASADMIN under the
                ' per-user compatibility layers key, which is made when it is missing.
                regkey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers")
                regkey.SetValue(appPath, "RUNASADMIN")
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' There is no existence check here, so a value left behind for a deleted file can still be
    ''' removed. A missing Layers key makes OpenSubKey return Nothing, and the resulting exception,
    ''' like the one DeleteValue raises for an absent value, is swallowed.
    ''' </summary>
    Private Sub ClearRunAsAdmin(ByVal appPath As String)

        Try
            Dim regkey As RegistryKey
            regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", True)
            regkey.DeleteValue(appPath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as one check succeeds, in this order: top-level Documents folders whose
    ''' names contain the search text, a named folder under the all-users programs folder, then
    ''' fixed install folders on drives C, D and E, each with and without the (x86) suffix.
    ''' </summary>
    Private Function InstallHelper() As Boolean
        Dim menuFolderExists As Boolean = False
        Dim qqexists As Boolean = False

        ' The loop stops at the first folder for which CheckQQ succeeds; if every candidate fails,
        ' qqexists stays False and the registry and drive checks below run.
        For Each d In My.Computer.FileSystem.GetDirectories(My.Computer.FileSystem.SpecialDirectories.MyDocuments, FileIO.SearchOption.SearchTopLevelOnly, "*tencent*")
            qqexists = CheckQQ(d)
            If qqexists Then
                Exit For
            End If
        Next

        If Not qqexists Then
            Dim regkey As RegistryKey
            regkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True)
            ' A missing key leaves regkey Nothing, and the null-conditional together with
            ' concatenation to an empty string turns that, or a missing value, into an empty
            ' string instead of throwing.
            Dim commonProgramPath As String = regkey?.GetValue("Common Programs") & ""
            Dim qqPath As String = commonProgramPath.TrimEnd("\") & "\网龙91游"
            menuFolderExists = IO.Directory.Exists(qqPath)

            ' Only the folder's existence counts here; its contents are not examined.
            If menuFolderExists Then
                Return True
            End If

            ' From here each fixed location is tried only if it exists, CheckQQ searches it
            ' recursively, and the first hit returns True.
            qqPath = "C:\Program Files\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If

            qqPath = "C:\Program Files (x86)\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If

            qqPath = "D:\Program Files\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If

            qqPath = "D:\Program Files (x86)\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If

            qqPath = "E:\Program Files\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If

            qqPath = "E:\Program Files (x86)\Tencent"
            If IO.Directory.Exists(qqPath) Then
                qqexists = CheckQQ(qqPath)
                If qqexists Then
                    Return True
                End If
            End If
        End If

        ' Reached with qqexists True only when the Documents search succeeded and the block above
        ' was skipped; otherwise every check has failed and the result is False.
        If menuFolderExists OrElse qqexists Then
            Return True
        End If

        Return False
    End Function

    Private Function CheckQQ(ByVal path As String) As Boolean
        ' True when any directory at any depth below path has one of these 19 exact names; the
        ' whole tree is walked before counting.
        Return My.Computer.FileSystem.GetDirectories(path, FileIO.SearchOption.SearchAllSubDirectories, "10000001", "10000002", "10000003", "10000004", "10000005", "10000006", "10000007", "10000008", "10000009", "10000010", "10000011", "10000012", "10000013", "10000014", "10000015", "10000016", "10000017", "10000018", "10000019").Count > 0
    End Function

    ''' <summary>
    ''' Deletes five DLLs beside the program, each in its own Try so that a file that cannot be
    ''' deleted does not stop the remaining deletions.
    ''' </summary>
    Private Sub Upgrade()
        Dim targetpath As String = ""
        Try
            targetpath = My.Application.Info.DirectoryPath.TrimEnd("\") & "\iPhone.dll"
            If IO.File.Exists(targetpath) Then
                IO.File.Delete(targetpath)
            End If
        Catch ex As Exception

        End Try

        Try
            targetpath = My.Application.Info.DirectoryPath.TrimEnd("\") & "\AppUnion.dll"
            If IO.File.Exists(targetpath) Then
                IO.File.Delete(targetpath)
            End If
        Catch ex As Exception

        End Try

        Try
            targetpath = My.Application.Info.DirectoryPath.TrimEnd("\") & "\tbComponents.dll"
            If IO.File.Exists(targetpath) Then
                IO.File.Delete(targetpath)
            End If
        Catch ex As Exception

        End Try

        Try
            targetpath = My.Application.Info.DirectoryPath.TrimEnd("\") & "\CoreUtil.dll"
            If IO.File.Exists(targetpath) Then
                IO.File.Delete(targetpath)
            End If
        Catch ex As Exception

        End Try

        Try
            targetpath = My.Application.Info.DirectoryPath.TrimEnd("\") & "\CoreMisc.dll"
            If IO.File.Exists(targetpath) Then
                IO.File.Delete(targetpath)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Registers in a fixed order: the welmero and tbtui URL protocols, then the COM add-in, then
    ''' the browser plug-in; each step catches its own errors, so a failure leaves the later steps
    ''' to run.
    ''' </summary>
    Private Sub RegistertbAddin()
        Regester_WelmeroProtocolForWelmero()
        Regester_TbtuiProtocolForWelmero()
        Regestertb_IEAddin()
        Regester_npWelmeroAddin()
    End Sub

    ''' <summary>
    ''' The other install's folder is looked up once and shared; an empty string makes every step
    ''' only remove this program's entries without handing them over.
    ''' </summary>
    Private Sub UnRegistertbAddin()
        Dim strTbliteDirectory As String = GetTbliteInstallDirectory()
        UnRegester_WelmeroProtocol(strTbliteDirectory)
        UnRegester_TbtuiProtocolForTblite(strTbliteDirectory)
        UnRegister_IEAddin(strTbliteDirectory)
        UnRegister_MozillaPlugins(strTbliteDirectory)
    End Sub

#Region "注册tongbu组件"
    Private Sub Regester_WelmeroProtocolForWelmero()
        Try
            Dim keepExisting As Boolean = False
            Dim subProtocolName As String = "welmero"
            Dim strPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "welmero.exe")
            ' Example: with the program in C:\App the command is C:\App\welmero.exe "%1", the path
            ' unquoted and the URL passed as the single quoted argument.
            Dim addedKeyValue As String = strPath & " ""%1"""
            Dim RegHKCR As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
            Dim keyExistPath As String = subProtocolName & "\shell\open\command"
            Dim CmdKey As Microsoft.Win32.RegistryKey = RegHKCR.OpenSubKey(keyExistPath)
            If CmdKey IsNot Nothing Then
                Dim value As String = CmdKey.GetValue("") & ""
                Dim lower As String = value.ToLower()
                ' The existing entry is kept when the command is exactly ours, compared
                ' case-sensitively, or when it names an existing welmero.exe or tblite.exe.
                If value = addedKeyValue Then
                    keepExisting = True
                ElseIf lower.Contains("welmero.exe") OrElse lower.Contains("tblite.exe") Then
                    ' Stripping the argument suffix leaves the executable path only for commands
                    ' in exactly this form; a quoted path or other arguments leave a string that
                    ' is not an existing file, so the entry is replaced.
                    If IO.File.Exists(value.Replace(" ""%1""", "")) Then
                        keepExisting = True
                    End If
                End If
            End If
            If Not keepExisting Then
                ' Regester_WelmeroProtocol overwrites values in place without deleting the key
                ' first, so subkeys it does not write survive; the tbtui path below deletes its
                ' tree before writing.
                Regester_WelmeroProtocol(strPath)
            End If
            If CmdKey IsNot Nothing Then
                CmdKey.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regester_TbtuiProtocolForWelmero()
        Try
            Dim keepExisting As Boolean = False
            Dim strPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "welmero.exe")
            Dim addedKeyValue As String = strPath & " ""%1"""
            Dim RegHKCR As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
            Dim keyExistPath As String = "tbtui\shell\open\command"
            Dim CmdKey As Microsoft.Win32.RegistryKey = RegHKCR.OpenSubKey(keyExistPath)
            If CmdKey IsNot Nothing Then
                Dim value As String = CmdKey.GetValue("") & ""
                ' Here the comparison ignores case, and only a tblite.exe target is kept. A
                ' welmero.exe registered from another folder is replaced.
                If value.ToLower() = addedKeyValue.ToLower Then
                    keepExisting = True
                ElseIf value.ToLower.Contains("tblite.exe") Then
                    If IO.File.Exists(value.Replace(" ""%1""", "")) Then
                        keepExisting = True
                    End If
                End If
            End If
            If keepExisting = False Then
                If CmdKey IsNot Nothing Then
                    ' Deleting the whole tbtui tree first means no subkeys or values from the
                    ' previous registration remain after Regester_TbtuiProtocol writes the new
                    ' ones.
                    RegHKCR.DeleteSubKeyTree("tbtui")
                End If
                Regester_TbtuiProtocol(strPath)
            End If
            RegHKCR.Close()
            If CmdKey IsNot Nothing Then
                CmdKey.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regestertb_IEAddin()
        Try
            Dim strDllFilePath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & "\Addin\tbIEAddin.dll"
            If Not IO.File.Exists(strDllFilePath) Then
                Exit Sub
            End If
            Dim bReplace As Boolean = True
            Dim RegHKCR As Microsoft.Win32.RegistryKey
            ' Looks up where the type library with this fixed identifier is registered: version
            ' 1.0, locale 0, win32 path. bReplace starts True, so a missing key, a missing win32
            ' entry or an empty path all lead to registering our DLL.
            RegHKCR = Registry.ClassesRoot.OpenSubKey("TypeLib\{51533B31-EB03-44EA-8673-E6531FC6ED4B}", False)
            If RegHKCR IsNot Nothing Then
                Dim win32Key As Microsoft.Win32.RegistryKey
                win32Key = RegHKCR.OpenSubKey("1.0\0\win32", False)
                If win32Key IsNot Nothing Then
                    Dim strDllFilePath_reged As String = win32Key.GetValue("")
                    If Not String.IsNullOrEmpty(strDllFilePath_reged) Then
                        ' A registered file that no longer exists jumps past the version check
                        ' with bReplace still True, so our copy takes over.
                        If Not IO.File.Exists(strDllFilePath_reged) Then
                            GoTo OnExit
                        End If
                        Dim sourceFileVer As String = FileVersionInfo.GetVersionInfo(strDllFilePath).FileVersion.Replace(",", ".")
                        Dim targertFileVer As String = FileVersionInfo.GetVersionInfo(strDllFilePath_reged).FileVersion.Replace(",", ".")

                        If strDllFilePath <> strDllFilePath_reged AndAlso New Version(sourceFileVer) <= New Version(targertFileVer) Then
                            bReplace = False
                        End If
                    End If
OnExit:
                    win32Key.Close()
                End If
                RegHKCR.Close()
            End If
            If bReplace Then
                ' regsvr32 runs silently and is not waited for, so the method returns before
                ' registration completes and its outcome is not checked.
                System.Diagnostics.Process.Start("regsvr32", "-s """ & strDllFilePath & """")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regester_npWelmeroAddin()
        Try
            Dim keepExisting As Boolean = False
            Dim pluginKey As Microsoft.Win32.RegistryKey
            pluginKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1", False)
            Dim strAddinFile As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Addin\npWelmeroAddin.dll")
            If Not IO.File.Exists(strAddinFile) Then
                Exit Sub
            End If
            Dim sourcefileVer As String = FileVersionInfo.GetVersionInfo(strAddinFile).FileVersion
            If pluginKey IsNot Nothing Then
                Dim strDestVer As String = pluginKey.GetValue("Version") & ""
                Dim strDestDllPath As String
                strDestDllPath = pluginKey.GetValue("Path") & ""
                ' The existing plug-in entry is kept only when its Path names an existing file and
                ' CompareVersion's result differs from our file version string; an empty or stale
                ' Path always leads to re-registration.
                If strDestDllPath.Length > 0 AndAlso System.IO.File.Exists(strDestDllPath) Then
                    Dim higherVersion As String = VersionCompare.CompareVersion(sourcefileVer, strDestVer)
                    If higherVersion <> sourcefileVer Then
                        keepExisting = True
                    End If
                End If
            End If
            If Not keepExisting Then
                If pluginKey IsNot Nothing Then
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1")
                End If
                Regester_MozillaPlugins(strAddinFile)
            End If
            If pluginKey IsNot Nothing Then
                pluginKey.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regester_WelmeroProtocol(ByVal strPath As String)
        Try
            Dim addedKeyValue As String = strPath & " ""%1"""
            Dim RegHKCR As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key when it already exists, so values are overwritten and
            ' other contents kept. The empty URL Protocol value marks the key as a URL scheme, and
            ' the open command receives the URL as %1.
            RegHKCR = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("welmero")
            With RegHKCR
                .SetValue("", "URL:Welmero URL Protocol")
                .SetValue("URL Protocol", "")
                .CreateSubKey("DefaultIcon").SetValue("", strPath)
                .CreateSubKey("shell").CreateSubKey("open").CreateSubKey("command").SetValue("", addedKeyValue)
            End With
            If RegHKCR IsNot Nothing Then
                RegHKCR.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regester_TbtuiProtocol(ByVal strPath As String)
        Try
            Dim addedKeyValue As String = strPath & " ""%1"""
            Dim RegHKCR As Microsoft.Win32.RegistryKey, subHKCR_tbtui As Microsoft.Win32.RegistryKey
            RegHKCR = Microsoft.Win32.Registry.ClassesRoot
            subHKCR_tbtui = RegHKCR.CreateSubKey("tbtui")
            With subHKCR_tbtui
                .SetValue("", "URL:tbtui URL Protocol")
                .SetValue("URL Protocol", "")
                .CreateSubKey("DefaultIcon").SetValue("", strPath)
                .CreateSubKey("shell").CreateSubKey("open").CreateSubKey("command").SetValue("", addedKeyValue)
            End With
            If subHKCR_tbtui IsNot Nothing Then
                subHKCR_tbtui.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Regester_MozillaPlugins(ByVal strAddinFile As String)
        Try
            If Not System.IO.File.Exists(strAddinFile) Then
                Exit Sub
            End If
            Dim New_FileVer As String
            New_FileVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(strAddinFile).FileVersion()
            Dim RegHKLM As Microsoft.Win32.RegistryKey
            ' CreateSubKey splits only on backslashes, so the last segment, slash and comma
            ' included, is a single key name; the same literal is used by every method that reads
            ' or deletes this key.
            RegHKLM = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1")
            RegHKLM.SetValue("Path", strAddinFile)
            RegHKLM.SetValue("ProductName", "npWelmeroAddin")
            RegHKLM.SetValue("Vendor", "XiaMen Welmero Networks")
            ' The stored version is what Regester_npWelmeroAddin compares on later runs.
            RegHKLM.SetValue("Version", New_FileVer)
            RegHKLM.SetValue("Description", "npWelmeroAddin")
            If RegHKLM IsNot Nothing Then
                RegHKLM.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "反注册tongbu组件"
    Private Sub UnRegester_WelmeroProtocol(ByVal strTbliteDirectory As String)
        Try
            Dim bReplace As Boolean = False
            Dim RegHKCR As Microsoft.Win32.RegistryKey
            RegHKCR = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("welmero", False)
            If RegHKCR IsNot Nothing Then
                Dim addedKeyValue As String
                ' A protocol key without shell\open\command makes OpenSubKey return Nothing and
                ' GetValue throw; the Catch then ends the method with nothing removed or
                ' re-registered.
                Dim registeredCommand As String = RegHKCR.OpenSubKey("shell\open\command").GetValue("") & ""
                addedKeyValue = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "welmero.exe") & " ""%1"""
                ' Only a registration pointing at our welmero.exe is removed; any other is left
                ' alone. Keys go deepest first because DeleteSubKey will not remove a key that
                ' still has subkeys.
                If registeredCommand.ToLower() = addedKeyValue.ToLower() Then
                    bReplace = True
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("welmero\shell\open\command", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("welmero\shell\open", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("welmero\shell", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("welmero\DefaultIcon", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("welmero", False)
                End If
                RegHKCR.Close()
            End If
            If bReplace AndAlso strTbliteDirectory.Length > 0 Then
                ' The protocol is handed to tbLite.exe in the other install only when our own
                ' entry was removed, so a registration owned by another program is never
                ' overwritten.
                Regester_WelmeroProtocol(System.IO.Path.Combine(strTbliteDirectory, "tbLite.exe"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UnRegester_TbtuiProtocolForTblite(ByVal strTbliteDirectory As String)
        Try
            Dim bReplace As Boolean = False
            Dim RegHKCR As Microsoft.Win32.RegistryKey
            RegHKCR = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("tbtui", False)
            If RegHKCR IsNot Nothing Then
                Dim addedKeyValue As String
                Dim registeredCommand As String = RegHKCR.OpenSubKey("shell\open\command").GetValue("") & ""
                addedKeyValue = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "welmero.exe") & " ""%1"""
                ' Mirrors UnRegester_WelmeroProtocol for the tbtui scheme: a case-insensitive
                ' match against our welmero.exe command, removal deepest key first, then handover
                ' to tbLite.exe.
                If registeredCommand.ToLower() = addedKeyValue.ToLower() Then
                    bReplace = True
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("tbtui\shell\open\command", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("tbtui\shell\open", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("tbtui\shell", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("tbtui\DefaultIcon", False)
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("tbtui", False)
                End If
                RegHKCR.Close()
            End If
            If bReplace AndAlso strTbliteDirectory.Length > 0 Then
                Regester_TbtuiProtocol(System.IO.Path.Combine(strTbliteDirectory, "tbLite.exe"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UnRegister_IEAddin(ByVal strTbliteDirectory As String)
        Try
            Dim strDllFilePath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & "\Addin\tbIEAddin.dll"
            If IO.File.Exists(strDllFilePath) Then
                ' -u unregisters our DLL; neither regsvr32 call in this method is waited for.
                System.Diagnostics.Process.Start("regsvr32", "-u -s """ & strDllFilePath & """")
            End If

            If strTbliteDirectory.Length > 0 Then
                ' The other install's copy is registered whenever it exists, whether or not ours
                ' was registered before.
                strDllFilePath = System.IO.Path.Combine(strTbliteDirectory, "Addin\tbIEAddin.dll")
                If IO.File.Exists(strDllFilePath) Then
                    System.Diagnostics.Process.Start("regsvr32", "-s """ & strDllFilePath & """")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UnRegister_MozillaPlugins(ByVal strTbliteDirectory As String)
        Try
            Dim bReplace As Boolean = False
            Dim RegHKLM As Microsoft.Win32.RegistryKey
            RegHKLM = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1", False)
            If RegHKLM IsNot Nothing Then
                ' A key without a Path value makes ToString throw, and the Catch leaves the key in
                ' place.
                Dim strPath As String = RegHKLM.GetValue("Path").ToString()
                Dim addedKeyValue As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Addin\npWelmeroAddin.dll")
                If strPath.ToLower = addedKeyValue.ToLower Then
                    bReplace = True
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("SOFTWARE\MozillaPlugins\@welmero.com/welmero,version=0.1", False)
                End If
                RegHKLM.Close()
            End If
            If bReplace AndAlso strTbliteDirectory.Length > 0 Then
                Regester_MozillaPlugins(System.IO.Path.Combine(strTbliteDirectory, "Addin\npWelmeroAddin.dll"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function GetTbliteInstallDirectory() As String
        Dim strPath As String = String.Empty
        Dim UnKeyName As String = "SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Uninstall\\WelmeroLite"
        Try
            Dim RegUn As Microsoft.Win32.RegistryKey
            RegUn = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(UnKeyName, False)
            If RegUn Is Nothing Then
                Return strPath
            Else
                Dim objValue As Object = RegUn.GetValue("UninstallString")
                If objValue Is Nothing Then
                    Return strPath
                Else
                    Dim UninstallString As String = objValue.ToString()
                    If Not String.IsNullOrEmpty(UninstallString) Then
                        Dim strTbliteFilePath As Object = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(UninstallString), "tbLite.exe")
                        If System.IO.File.Exists(strTbliteFilePath) Then
                            strPath = System.IO.Path.GetDirectoryName(strTbliteFilePath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return strPath
    End Function

#End Region
End Module
