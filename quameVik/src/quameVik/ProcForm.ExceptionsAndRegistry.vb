' Routes device-connection events from this form to every open MainForm, logs thread and unhandled
' exceptions, and inspects or repairs the Windows file association for .ipa packages. The
' connection handlers are thin relays. They scan Application.OpenForms for MainForm instances and
' pass on the same sender and arguments. The registry helpers read the .ipa default value under
' HKEY_CLASSES_ROOT to see which ProgID owns the extension, then follow that ProgID to its open
' command or icon. CorrectionIPAIconRegistry calls OnPkgUninstall to find an icon path. Most
' methods swallow exceptions and return their default result.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Threading
Imports Welmero.CoreFoundation.Timers
Imports quameVik.iFunBox
Imports Welmero.Components
Imports quameVik.Core
Imports quameVik.iOS.Restore
Imports Welmero.Device
Imports Welmero.Device.Updater
Imports quameVik.iOS.Errors
Imports quameVik.iOS
Imports quameVik.Extensions
Imports quameVik.iOS.iPhone
Imports quameVik.Forms

Namespace quameVik
Partial Class ProcForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Any exception during enumeration is discarded, including one thrown by a MainForm handler,
    ''' so forms later in the list may not be notified.
    ''' </summary>
    Public Sub OnRecoveryConnectionChanged(sender As Object, args As RecoveryConnectionChangedEventArgs)
        Try
            For Each f As Form In Application.OpenForms
                If TypeOf f Is MainForm Then
                    CType(f, MainForm).OnRecoveryConnectionChanged(sender, args)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OnConnectFailed(sender As Object, args As EventArgs)
        ' Marshals to the thread that owns this form before showing the message box. The Invoke
        ' call re-enters this method, which then takes the Else branch.
        If InvokeRequired Then
            Invoke(New OnConnectFailedHandler(AddressOf OnConnectFailed), sender, args)
        Else
            Try
                tbMessageBox.Show(Language.GetString("全面奥妙的神秘画卷，等待着你。您一定会喜欢我们"), Language.GetString("软件抽风提示"), MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnConnecting(c As Object, e As System.EventArgs)
        ' The connecting tip appears only while no device is connected yet.
        If MobileDeviceManager.Instance().ConnectedDevices.Count = 0 Then
            ShowTip(Language.GetString("正在连接您的设备..."))
        End If

        ' Copying OpenForms into a list first lets MainForm handlers open or close forms without
        ' disturbing the enumeration.
        Dim Array As New List(Of Form)
        For Each f As Form In Application.OpenForms
            Array.Add(f)
        Next

        For Each f As Form In Array
            If TypeOf f Is MainForm Then
                DirectCast(f, MainForm).OnConnecting(c, e)
            End If
        Next
        Array.Clear()
    End Sub

    ''' <summary>
    ''' Both exception handlers only log the exception's ToString text, which includes the type,
    ''' message and stack trace. They show no UI.
    ''' </summary>
    Private Sub OnThreadException(c As Object, e As System.Threading.ThreadExceptionEventArgs)
        Welmero.CoreFoundation.Common.LogException(e.Exception.ToString())
    End Sub

    Private Sub OnUnhandlerException(c As Object, e As UnhandledExceptionEventArgs)
        Common.LogException(e.ExceptionObject.ToString)
    End Sub

    ''' <summary>
    ''' Runs SetUacState.exe with /Q when UAC is disabled, or when UAC is enabled and the
    ''' package-installer setting is on. Nothing runs in design mode, or when UAC is on and that
    ''' setting is off.
    ''' </summary>
    Private Sub CheckUserAccountControlState()
        Dim pop As Boolean = False
        If UAC.IsEnable Then
            If IniSetting.GetOpenPkgInstaller Then
                pop = True
            End If
        Else
            pop = True
        End If

        If Not pop OrElse Me.DesignMode Then
            Return
        End If

        Try
            Dim path As String = Folder.AppFolder & "\SetUacState.exe"
            ' A missing helper executable is tolerated silently.
            If System.IO.File.Exists(path) Then
                Process.Start(path, "/Q")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when .ipa is either unregistered or mapped to PkgInstaller.ipaFile, and that
    ''' ProgID's open command exactly equals the quoted installer path. Example: with AppFolder
    ''' C:\App the expected value is "C:\App\PkgInstaller.exe" "%1".
    ''' </summary>
    Public Function CheckPkgInstallerRegisterExist() As Boolean
        Dim result As Boolean = False
        Try
            Dim rkey As RegistryKey = Registry.ClassesRoot.OpenSubKey(".ipa", True)
            Dim Value1 As String = ""
            If rkey IsNot Nothing AndAlso rkey.GetValue("") <> "PkgInstaller.ipaFile" Then
                rkey.Close()
                Return result
            End If
            If rkey IsNot Nothing Then
                rkey.Close()
            End If
            rkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\PkgInstaller.ipaFile\shell\open\command", True)
            If rkey Is Nothing Then
                ' Falls back to the Wow6432Node view when the native Classes path has no command
                ' key.
                rkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Classes\PkgInstaller.ipaFile\shell\open\command", True)
            End If
            If rkey Is Nothing Then
                Return result
            End If
            ' Concatenating with an empty string turns a missing value into "" instead of Nothing.
            Value1 = rkey.GetValue("") & ""
            If Value1 = String.Format("""{0}\PkgInstaller.exe"" ""%1""", Folder.AppFolder) Then
                result = True
            End If
            rkey.Close()
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses the same pattern as the check above, for the other ProgID. The .ipa key must be absent
    ''' or point at iTunes.ipa. That key's default value must be iTunes.ipaFile, and its open
    ''' command must contain itunes.exe, compared in lower case.
    ''' </summary>
    Public Function CheckiTunesRegisterExist() As Boolean
        Dim result As Boolean = False
        Try
            Dim rkey As RegistryKey = Registry.ClassesRoot.OpenSubKey(".ipa", True)
            Dim Name As String = ""
            Dim Value1 As String = ""
            If rkey IsNot Nothing AndAlso rkey.GetValue("") <> "iTunes.ipa" Then
                rkey.Close()
                Return result
            End If
            If rkey IsNot Nothing Then
                rkey.Close()
            End If
            rkey = Registry.ClassesRoot.OpenSubKey("iTunes.ipa", True)
            If rkey Is Nothing Then
                Return result
            End If
            Name = rkey.GetValue("") & ""
            ' When the shell\open\command subkey is absent, the chained call throws, and the catch
            ' leaves the result False.
            Value1 = rkey.OpenSubKey("shell\open\command").GetValue("") & ""
            Dim value As String = Value1.ToString.ToLower
            If Name = "iTunes.ipaFile" AndAlso value.Contains("itunes.exe") Then
                result = True
            End If
            rkey.Close()
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Points .ipa at iTunes.ipa unless PkgInstaller.ipaFile owns it. It then sets that ProgID's
    ''' default value to the path from OnPkgUninstall plus ",0", selecting icon index 0, unless the
    ''' value already contains "PkgInstaller.Exe" (case-sensitive).
    ''' </summary>
    Public Sub CorrectionIPAIconRegistry()
        Try
            Dim newValue As String = Nothing
            Dim setting As Boolean = False
            Dim regKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(".ipa", True)
            If regKey Is Nothing Then
                Return
            End If
            ' This first open only tests that .ipa exists. Without that key nothing is changed.
            regKey.Close()

            regKey = Registry.ClassesRoot.OpenSubKey(".ipa", True)
            If regKey IsNot Nothing Then
                If regKey.GetValue("") <> "PkgInstaller.ipaFile" Then
                    regKey.SetValue("", "iTunes.ipa")
                    setting = True
                End If
                regKey.Close()
            End If

            regKey = Registry.ClassesRoot.OpenSubKey("iTunes.ipa", True)
            If Not (regKey Is Nothing OrElse (regKey.GetValue("") & "").Contains("PkgInstaller.Exe")) Then
                newValue = OnPkgUninstall()
                If Not String.IsNullOrEmpty(newValue) Then
                    regKey.SetValue("", newValue & ",0")
                    setting = True
                End If
            End If

            If regKey IsNot Nothing Then
                regKey.Close()
            End If
            ' The shell association-change notice is sent only when a value was actually written,
            ' so Explorer refreshes its icons.
            If setting Then
                SHChangeNotify(SHCNE_ASSOCCHANGED, SHCNF_FLUSHNOWAIT, 0, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks the machine's Uninstall subkeys and returns the DisplayIcon of the first one whose
    ''' DisplayName matches exactly. It returns "" when none matches. If a subkey fails to open, the
    ''' catch stops the scan and keeps whatever result is set.
    ''' </summary>
    Private Function OnPkgUninstall() As String
        Dim result As String = ""
        Try
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", True)
            Dim subKeyNames As String() = key.GetSubKeyNames()
            key.Close()
            For i As Integer = 0 To subKeyNames.Length - 1
                Dim subKeyName As String = subKeyNames(i)
                key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\" & subKeyName, True)
                If key.GetValue("DisplayName") = "Apple Application Support" Then
                    result = key.GetValue("DisplayIcon") & ""
                    key.Close()
                    Exit For
                End If
                key.Close()
            Next
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the first open MainForm, or Nothing when none is open or enumeration fails.
    ''' </summary>
    Public Function GetMainForm() As Form
        Dim f As Form = Nothing
        Try
            For Each fm As Form In Application.OpenForms
                If TypeOf fm Is MainForm Then
                    f = fm
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Counts open MainForm instances. Zero or one gives True. Example: two open MainForms give i =
    ''' 2, and the method returns False.
    ''' </summary>
    Public Function CheckMainFormIsOnlyOne() As Boolean
        Dim i As Integer = 0
        Try
            For Each f As Form In Application.OpenForms
                If TypeOf f Is MainForm Then
                    i += 1
                End If
            Next
        Catch ex As Exception
        End Try
        Return i <= 1
    End Function
End Class
End Namespace
