Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Public Class frmiTunes
    Inherits frmDeviceBase

    Private mWelcome As frmWelcome

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        MyBase.BackColor = Color.FromArgb(242, 244, 247)
        InitDownloadEvents()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        lblTitle.Text = Language.GetString("")
        lblDescription.Text = Language.GetString("Welcome_1")
        lblFollow.Text = Language.GetString("Welcome_2")

        btnDowniTunes.tbText = Language.GetString("Welcome_9")

        btnInstalliTunes.tbText = Language.GetString("Welcome_10")

        btnRefresh.tbText = Language.GetString("")

        Dim pt As Point = picDowniTunes.Location
        Dim x As Integer = CInt(pt.X - (btnDowniTunes.Width - picDowniTunes.Width) / 2)
        btnDowniTunes.Location = New Point(x, btnDowniTunes.Location.Y)
    End Sub

    Private Sub btn_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDowniTunes.Click, picDowniTunes.Click
        ShowiTunes()
    End Sub

    Private Sub btn_InstalliTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstalliTunes.Click, picInstalliTunes.Click
        InstalliTunes()
    End Sub

    Private Sub btn_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click, picRefresh.Click
        ProcForm.Instance.RestartApp()
    End Sub

    '离开页面时，取消事件绑定
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)

        RemoveHandler Welmero.Components.tbPlugins.DownloadManager.TaskStart, AddressOf itunesTasktart
        RemoveHandler Welmero.Components.tbPlugins.DownloadManager.TaskHasDownloadSucceed, AddressOf itunesTaskFinish
        RemoveHandler Welmero.Components.tbPlugins.DownloadManager.DownloadItemCallBack, AddressOf DownloadCallBack
        RemoveHandler Welmero.Components.tbPlugins.DownloadManager.DownloadItemCompleted, AddressOf itunesDown2Callback
    End Sub

    Private Sub InitDownloadEvents()
        AddHandler Welmero.Components.tbPlugins.DownloadManager.TaskStart, AddressOf itunesTasktart
        AddHandler Welmero.Components.tbPlugins.DownloadManager.TaskHasDownloadSucceed, AddressOf itunesTaskFinish
        AddHandler Welmero.Components.tbPlugins.DownloadManager.DownloadItemCallBack, AddressOf DownloadCallBack
        AddHandler Welmero.Components.tbPlugins.DownloadManager.DownloadItemCompleted, AddressOf itunesDown2Callback
    End Sub

    Private Sub ShowiTunes()
        If step1.StepCompleted Then
            Return
        End If

        Dim info As MultiThreadDownloadItemInfo = New MultiThreadDownloadItemInfo

        Dim itunesUrl As String = ServerIniSetting.GetiTunesUrl

        info.ListUrl.Add(New KeyValuePair(Of String, String)(itunesUrl, String.Empty))
        info.ListUrl.Add(New KeyValuePair(Of String, String)(itunesUrl, String.Empty))
        info.ListUrl.Add(New KeyValuePair(Of String, String)(itunesUrl, String.Empty))
        info.ListUrl.Add(New KeyValuePair(Of String, String)(itunesUrl, String.Empty))
        info.ListUrl.Add(New KeyValuePair(Of String, String)(itunesUrl, String.Empty))
        info.Name = String.Format("{0}{1}", IIf(Common.IsOS_Of_64Bit, "iTunes64.exe", "iTunes.exe"), "")
        info.SaveFolder = IniSetting.GetDownloadSoftFolder
        info.Type = ResourceType.iTunes
        info.Class = ResourceClass.Software

        Welmero.Components.tbPlugins.DownloadManager.NewTask(info)
    End Sub

    Private Sub itunesTasktart(ByVal item As Welmero.CoreFoundation.MultiThreadDownloadItem)
        If item.ItemInfo.Type <> ResourceType.iTunes Then
            Exit Sub
        End If
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadItemHandler(AddressOf itunesTasktart), New Object() {item})
        Else
            btnDowniTunes.Visible = False
            lblProgress.Text = String.Empty
            barProgress.tbPlayValue = 0
            lblProgress.Visible = True
            barProgress.Visible = True
        End If

    End Sub

    Private Sub itunesTaskFinish(ByVal item As Welmero.CoreFoundation.MultiThreadDownloadItem)
        If item.ItemInfo.Type <> ResourceType.iTunes Then
            Exit Sub
        End If

        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadItemHandler(AddressOf itunesTaskFinish), New Object() {item})
        Else
            SetiTunesFinished(True)
            InstalliTunes()
        End If

    End Sub

    Private Sub DownloadCallBack(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        If item.ItemInfo.Type <> ResourceType.iTunes Then
            Exit Sub
        End If

        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadHandler(AddressOf DownloadCallBack), New Object() {sender, e})
        Else
            lblProgress.Text = String.Format("{0:N2}MB/S", Utility.FormatFileSize(e.ReceiveSize))

            Me.barProgress.tbPlayValue = e.Progress
        End If

    End Sub

    Private Sub itunesDown2Callback(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)

        If CType(sender, MultiThreadDownloadItem).ItemInfo.Type <> ResourceType.iTunes Then
            Exit Sub
        End If

        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf itunesDown2Callback), New Object() {sender, e})
        Else
            Dim succeed As Boolean
            If Not e.Cancel AndAlso e.ReceiveSize >= e.ResourceSize AndAlso e.ResourceSize > 0 Then
                succeed = True
            End If

            SetiTunesFinished(succeed)

            If succeed Then
                InstalliTunes()
            End If
        End If
    End Sub

    Private Sub SetiTunesFinished(ByVal succeed As Boolean)
        lblProgress.Visible = False
        barProgress.Visible = False
        btnDowniTunes.Visible = True

        If succeed Then
            btnDowniTunes.Text = ""
            Me.picDowniTunes.Image = My.Resources.step_ok
            step1.StepCompleted = True
            step1.StepSelected = False
        Else
            btnDowniTunes.Text = ""
        End If
    End Sub

    Private Sub InstalliTunes()

        If step2.StepCompleted Then
            Return
        End If

        Dim strDownLoad As String = String.Format("{0}{1}", IIf(Common.IsOS_Of_64Bit, "iTunes64.exe", "iTunes.exe"), "")

        Dim DownAddress As String = Path.Combine(IniSetting.GetDownloadSoftFolder, strDownLoad)

        If File.Exists(DownAddress) Then
            step2.StepSelected = True

            Dim arrProcess() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(Path.GetFileNameWithoutExtension(strDownLoad))

            If arrProcess IsNot Nothing AndAlso arrProcess.Length <> 0 Then
                Exit Sub
            End If

            Try
                System.Diagnostics.Process.Start(DownAddress)

                tmrCheck.Start()

            Catch ex As Exception

            End Try

        Else
            ShowiTunes()
        End If

    End Sub

    Private Sub InstalliTunesallback(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCheck.Tick
        Try
            Dim exeName As String = String.Format("{0}{1}", IIf(Common.IsOS_Of_64Bit, "iTunes64.exe", "iTunes.exe"), "")
            Dim arrProcess() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(Path.GetFileNameWithoutExtension(exeName))

            If arrProcess IsNot Nothing AndAlso arrProcess.Length <> 0 Then
                Return
            End If

            Dim itunes As String = Path.Combine(Common.GetiTunesInstallPath, "iTunes.exe")

            If File.Exists(itunes) Then
                tmrCheck.Stop()
                Me.picInstalliTunes.Image = My.Resources.step_ok

                step2.StepCompleted = True
                step2.StepSelected = False
                step3.StepSelected = True
                btnInstalliTunes.Text = ""
            End If

        Catch ex As Exception
        End Try

    End Sub
End Class
End Namespace
