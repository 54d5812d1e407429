Imports System.Runtime.InteropServices
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class ProcForm

    ''' <summary>The WM_COPYDATA payload another start of the program sends (an id, the length, the text).</summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure CopyDataStruct
        Public dwData As IntPtr
        Public cbData As Integer
        <MarshalAs(UnmanagedType.LPStr)> Public lpData As String
    End Structure

    ''' <summary>The program's folder.</summary>
    Public ReadOnly Property AppPath() As String
        Get
            Return Folder.AppFolder
        End Get
    End Property

    ''' <summary>Shows the step of the start on the splash window (if it is still there).</summary>
    Private Sub SetSplashInfo(ByVal frm As SplashForm, ByVal text As String)
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        frm.Status = text
        Application.DoEvents()
    End Sub

    ''' <summary>Takes the program's settings file from the server (a download still running goes on).</summary>
    Private Sub SetAppConfig(ByVal setting As AuthIniSetting)
        If setting Is Nothing Then Return
        setting.GetIniFromServer()
    End Sub

    ''' <summary>The id of this computer the program's pages know it by (its network address).</summary>
    Private Function GetDeviceId() As String
        Return Common.GetMacAddress()
    End Function

    ''' <summary>
    ''' Joins the tray host's parts: the main window is made when the host loads; the tray icon
    ''' and its menu, the update check and the report workers, and the timer of the delayed tasks.
    ''' </summary>
    Private Sub InitMainForm()
        AddHandler Me.Load, AddressOf ProcForm_Load
        AddHandler Me.mNotifyIcon.DoubleClick, AddressOf mNotifyIcon_DoubleClick
        AddHandler Me.tsmiOpen.Click, AddressOf tsmiOpen_Click
        AddHandler Me.tsmiCheckUpdate.Click, AddressOf tsmiCheckUpdate_Click
        AddHandler Me.tsmiSetting.Click, AddressOf ShowSettingForm
        AddHandler Me.bgwCheckUpdate.DoWork, AddressOf bgWorker_DoWork
        AddHandler Me.bgwCheckUpdate.RunWorkerCompleted, AddressOf bgWorker_RunWorkerCompleted
        AddHandler Me.bgwSendDeviceData.DoWork, AddressOf bgwSendDeviceData_DoWork
        Me.mNotifyIcon.Visible = True
        Me.tmrTimer.Start()
    End Sub

    ''' <summary>The tray icon opens the main window.</summary>
    Private Sub mNotifyIcon_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowMainForm()
    End Sub

    ''' <summary>Readies the update check: the paths of the update package and of its unpacked files.</summary>
    Private Sub bgWorkerReady()
        ReadTempPath()
    End Sub

    ''' <summary>The tasks put off until the program has run a while: the package link, the usage report, the UAC helper.</summary>
    Private Sub DoDelayTask()
        RegisterAutoInstall()
        SendZhuShouData()
        CheckUserAccountControlState()
    End Sub

    ''' <summary>The plugin of the given type that the main window holds (Nothing without a main window).</summary>
    Private Function GetPlugin(ByVal pluginType As Type) As Object
        Dim app As IApplication = TryCast(GetMainForm(), IApplication)
        If app Is Nothing Then Return Nothing
        Return app.GetPlugin(pluginType)
    End Function

    ''' <summary>Tells in the tray when the device service comes or goes.</summary>
    Private Sub OnDeviceServiceChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim manager As MobileDeviceManager = TryCast(sender, MobileDeviceManager)
        If manager Is Nothing Then Return
        If manager.IsListening Then
            ShowTip(Language.GetString("设备服务已启动"), 3, False)
        Else
            ShowTip(Language.GetString("设备服务已停止"), 3, False)
        End If
    End Sub

    ''' <summary>
    ''' Leaves the program: the timers stop, every other window closes, the tray icon goes and the
    ''' message loop ends.
    ''' </summary>
    Public Sub EixtApp()
        Me.IsforceExit = True
        Me.tmrTimer.Stop()
        Me.tmrUpgrade.Stop()
        Me.tmrTimeOut.Stop()
        Dim forms As New List(Of Form)
        For Each frm As Form In Application.OpenForms
            If frm IsNot Me Then forms.Add(frm)
        Next
        For Each frm As Form In forms
            Try
                frm.Close()
            Catch ex As Exception
                Common.LogException(ex.ToString())
            End Try
        Next
        Me.mNotifyIcon.Visible = False
        Application.Exit()
    End Sub

    ''' <summary>Starts the program anew (after iTunes was installed): this one leaves, a new one starts.</summary>
    Public Sub RestartApp()
        Dim exe As String = Application.ExecutablePath
        Me.EixtApp()
        Process.Start(exe)
    End Sub

End Class
End Namespace
