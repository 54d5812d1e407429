Imports Microsoft.Win32
Imports System.IO
Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' Registers the application with Windows at startup by writing registry entries under ClassesRoot
''' and LocalMachine, and by starting an external registration process. Every member is Shared, so
''' no instance state is kept between calls.
''' </summary>
Public Class AutoInstallHelper
    ''' <summary>
    ''' Each step catches its own exceptions, so a failure in one never stops the steps after it,
    ''' and nothing is reported to the caller.
    ''' </summary>
    Public Shared Sub RegesterAutoInstall()
        '注册表操作
        RegisterUrlProtocol()
        ' The four steps share no variables and each reads Common.IsDebug on its own.
        ' RegisterShellExtension may start a process that is still running after this Sub returns.
        RegisterShellHandler()
        RegisterShellExtension()
        RegisterITunesHelper()
    End Sub

    ''' <summary>
    ''' Reads the default command of an existing class key and rewrites the key only when that
    ''' command neither equals the command built from the application directory nor points to a file
    ''' that still exists. A denied write under ClassesRoot raises an exception that the Catch
    ''' discards.
    ''' </summary>
    Private Shared Sub RegisterUrlProtocol()
        If Common.IsDebug Then
            '不正式安装到注册表
            Return
        End If

        Try
            Dim isRegistered As Boolean = False
            ' TrimEnd removes any trailing backslash from the directory, so "C:\Apps\Tool\" and
            ' "C:\Apps\Tool" yield the same appPath and therefore the same commandText to compare
            ' against.
            Dim appPath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & ""
            Dim commandText As String = appPath & ""
            Dim classroot As RegistryKey = Registry.ClassesRoot

            '尝试打开注册表内容
            Dim protocolKey As RegistryKey = classroot.OpenSubKey("", False)

            If protocolKey IsNot Nothing Then
                ' Concatenation turns a missing value into a string, so the ToLower calls below
                ' never get Nothing.
                Dim commandReg As String = protocolKey.GetValue("") & ""
                Dim commandRegLower As String = commandReg.ToLower()

                ' This comparison is exact and case-sensitive, so a command that differs only in
                ' letter case falls through to the substring check.
                If commandReg = commandText Then
                    isRegistered = True
                ElseIf commandRegLower.Contains("") OrElse commandRegLower.Contains("") Then
                    ' A stored command that differs but whose target file still exists is kept
                    ' rather than overwritten.
                    If File.Exists(commandReg.Replace("", "")) Then
                        isRegistered = True
                    End If
                End If
            End If

            ' The read-only handle is closed before the variable is reassigned, because
            ' CreateSubKey returns a separate writable handle. Unlike RegisterShellHandler, the
            ' old tree is not deleted, so extra values already there survive next to the rewritten
            ' ones.
            If Not isRegistered Then
                If protocolKey IsNot Nothing Then
                    protocolKey.Close()
                End If
                '写入注册表信息
                protocolKey = classroot.CreateSubKey("")
                Dim newKey As RegistryKey = protocolKey
                newKey.SetValue("", "")
                newKey.SetValue("", "")
                ' Each Using block closes a child handle as soon as its value is written. Only the
                ' top key stays open until the Close after the If.
                Using childKey As RegistryKey = newKey.CreateSubKey("")
                    childKey.SetValue("", appPath)
                End Using
                Using levelOneKey As RegistryKey = newKey.CreateSubKey("")
                    Using levelTwoKey As RegistryKey = levelOneKey.CreateSubKey("")
                        Using levelThreeKey As RegistryKey = levelTwoKey.CreateSubKey("")
                            levelThreeKey.SetValue("", commandText)
                        End Using
                    End Using
                End Using
                ' newKey only aliases protocolKey, so clearing it closes nothing. The handle is
                ' released through protocolKey below.
                newKey = Nothing
            End If

            ' Both paths reach this line, so whichever handle is current (the read-only one that
            ' was kept, or the one created for writing) is closed once.
            If protocolKey IsNot Nothing Then
                protocolKey.Close()
            End If
        Catch ex As Exception
            '忽略掉所有异常
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same check-then-write pattern as RegisterUrlProtocol against another class key,
    ''' and logs through Common.Log after a rewrite.
    ''' </summary>
    Private Shared Sub RegisterShellHandler()
        If Common.IsDebug Then
            Return
        End If

        Try
            Dim isRegistered As Boolean = False
            Dim appPath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & ""
            Dim commandText As String = appPath & ""
            Dim classroot As RegistryKey = Registry.ClassesRoot

            '尝试打开注册表内容
            Dim handlerKey As RegistryKey = classroot.OpenSubKey("", False)

            If handlerKey IsNot Nothing Then
                Dim commandReg As String = handlerKey.GetValue("") & ""

                ' Unlike the URL protocol check, this comparison ignores case.
                If commandReg.ToLower() = commandText.ToLower() Then
                    isRegistered = True
                ElseIf commandReg.ToLower().Contains("") AndAlso File.Exists(commandReg.Replace("", "")) Then
                    isRegistered = True
                End If
            End If

            If Not isRegistered Then
                ' The old tree is removed first so stale subkeys and values from the previous
                ' entry do not survive the rewrite.
                If handlerKey IsNot Nothing Then
                    ' The handle is closed before DeleteSubKeyTree so this process holds no open
                    ' handle inside the tree being removed.
                    handlerKey.Close()
                    classroot.DeleteSubKeyTree("")
                End If

                '写入注册表信息
                handlerKey = classroot.CreateSubKey("")
                Dim newKey As RegistryKey = handlerKey
                newKey.SetValue("", "")
                newKey.SetValue("", "")
                Using childKey As RegistryKey = newKey.CreateSubKey("")
                    childKey.SetValue("", appPath)
                End Using
                Using levelOneKey As RegistryKey = newKey.CreateSubKey("")
                    Using levelTwoKey As RegistryKey = levelOneKey.CreateSubKey("")
                        Using levelThreeKey As RegistryKey = levelTwoKey.CreateSubKey("")
                            levelThreeKey.SetValue("", commandText)
                        End Using
                    End Using
                End Using
                newKey = Nothing
                Common.Log("")
            End If

            ' Handles are closed on both the kept path and the rewritten path.
            classroot.Close()
            If handlerKey IsNot Nothing Then
                handlerKey.Close()
            End If
        Catch ex As Exception
            '忽略掉所有异常
        End Try
    End Sub

    ''' <summary>
    ''' Does not write registry values itself. It compares the file version of the extension beside
    ''' the application with the version of the file the registry points to. It starts an external
    ''' process with the local path when the local file is newer or no usable registration exists.
    ''' </summary>
    Private Shared Sub RegisterShellExtension()
        If Not Common.IsDebug Then
            Try
                Dim extensionPath As String = My.Application.Info.DirectoryPath.TrimEnd("\") & ""

                If Not File.Exists(extensionPath) Then
                    Return
                End If

                Dim needRegister As Boolean = True
                Dim classKey As RegistryKey = Registry.ClassesRoot.OpenSubKey("", False)

                If classKey IsNot Nothing Then
                    ' The value read from this nested key is treated as a file path and checked
                    ' with File.Exists.
                    Dim serverKey As RegistryKey = classKey.OpenSubKey("", False)

                    If serverKey IsNot Nothing Then
                        Dim registeredPath As String = CStr(serverKey.GetValue(""))

                        ' An empty registered path or a missing file leaves needRegister True, so
                        ' the extension is registered again.
                        If Not String.IsNullOrEmpty(registeredPath) AndAlso File.Exists(registeredPath) Then
                            Dim currentVersion As String = FileVersionInfo.GetVersionInfo(extensionPath).FileVersion.Replace("", "")
                            Dim registeredVersion As String = FileVersionInfo.GetVersionInfo(registeredPath).FileVersion.Replace("", "")

                            If New Version(currentVersion) <= New Version(registeredVersion) Then
                                needRegister = False
                            End If
                        End If

                        serverKey.Close()
                    End If

                    classKey.Close()
                End If

                If needRegister Then
                    ' Process.Start does not wait, so the outcome of the registration is not
                    ' checked.
                    Process.Start("", "" & extensionPath & "")
                End If
            Catch ex As Exception
                '忽略掉所有异常
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps a LocalMachine key in step with the helper executable in the application directory. It
    ''' does nothing when that file is absent. Otherwise it rewrites the key unless the stored path
    ''' still exists and the version check treats the stored entry as current. Writing under
    ''' LocalMachine needs administrator rights, and a denial is swallowed.
    ''' </summary>
    Private Shared Sub RegisterITunesHelper()
        If Common.IsDebug Then
            '调试期间就不进行注册表操作
            Return
        End If

        Try
            Dim isLatest As Boolean = False

            '尝试打开注册表内容
            Dim helperKey As RegistryKey = Registry.LocalMachine.OpenSubKey("", False)

            Dim helperPath As String = Path.Combine(My.Application.Info.DirectoryPath, "")

            ' Returning here skips every write. The read-only handle is closed first so it is not
            ' left open.
            If Not File.Exists(helperPath) Then
                If helperKey IsNot Nothing Then
                    helperKey.Close()
                End If
                Return
            End If

            Dim helperVersionCur As String = FileVersionInfo.GetVersionInfo(helperPath).FileVersion

            If helperKey IsNot Nothing Then
                Dim helperVersionReg As String = helperKey.GetValue("") & ""
                Dim helperPathReg As String = helperKey.GetValue("") & ""

                ' An empty or dead registered path forces a rewrite whatever the stored version
                ' says.
                If helperPathReg.Length > 0 AndAlso File.Exists(helperPathReg) Then
                    ' Only the string returned by VersionCompare.CompareVersion is examined. When
                    ' it differs from the current file's version, the stored entry is taken as up
                    ' to date and kept.
                    Dim newerVersion As String = VersionCompare.CompareVersion(helperVersionCur, helperVersionReg)

                    If newerVersion <> helperVersionCur Then
                        isLatest = True
                    End If
                End If
            End If

            If Not isLatest Then
                If helperKey IsNot Nothing Then
                    helperKey.Close()
                    ' Unlike DeleteSubKeyTree in RegisterShellHandler, DeleteSubKey throws if the
                    ' key has subkeys. That exception ends the method in the Catch before anything
                    ' is written.
                    Registry.LocalMachine.DeleteSubKey("")
                End If

                '写入注册表信息
                helperKey = Registry.LocalMachine.CreateSubKey("")
                helperKey.SetValue("", helperPath)
                helperKey.SetValue("", "")
                helperKey.SetValue("", "")
                ' The stored version is what the next startup compares against.
                helperKey.SetValue("", helperVersionCur)
                helperKey.SetValue("", "")
            End If

            ' Both the kept handle and the newly created one are closed here.
            If helperKey IsNot Nothing Then
                helperKey.Close()
            End If
        Catch ex As Exception
            '忽略掉所有异常
        End Try
    End Sub

End Class
End Namespace
