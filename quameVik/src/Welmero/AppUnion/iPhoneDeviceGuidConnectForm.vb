' Picks and shows a device-connection guide view, localizes its texts and opens external targets
' from its buttons. InitControls sets a default style, switches it when a specific uninstall
' registry key has any values, and passes it to ShowView, which toggles panels and labels.
' SetInterface fills the label texts and then places each option button beside its label. Each
' click handler hands one path or string to OpenExplorer.
Imports Microsoft.Win32
Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' 设备连接引导窗体
''' </summary>
Partial Public Class iPhoneDeviceGuidConnectForm

    '''<summary>设置窗体显示样式</summary>
    Public Enum GuidFormStyle
        ''' <summary>
        ''' ShowView has no case for this value, so passing it leaves every control's visibility
        ''' unchanged.
        ''' </summary>
        DefaultView = -1           '默认显示多种情况
        HaveNotConnectDevice = 0    '没有连接设备
        HaveNotInstallDeviceDrive = 1   '没有安装驱动
    End Enum

    Dim mCurFormStyle As ViewStyle
    Dim mIsDefaultStyle As Boolean
    Private mCurApp As IApplication

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' This stays the style unless the key exists and holds at least one value name; a present
        ' but empty key keeps it.
        mCurFormStyle = ViewStyle.ShowOnPc
        Dim hReg As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Bonjour")
        If hReg IsNot Nothing Then
            If hReg.GetValueNames.Length <> 0 Then
                mCurFormStyle = ViewStyle.ShowOnMac
            End If
            ' The key is closed only when it was opened; a missing key returns Nothing and needs
            ' no release.
            hReg.Close()

        End If
        ShowView(mCurFormStyle)
        mIsDefaultStyle = True
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lblWelcome.Text = Language.GetString("Main.IphoneConnect.WelcomeToUseTbt")
        Me.lblConnectDevice.Text = Language.GetString("Main.IphoneConnect.ConnectDevice")
        Me.lblNOIOSDrive.Text = Language.GetString("Main.IphoneConnect.NoDeviceDriverInfo")
        Me.lblIOSDriveTitle.Text = Language.GetString("Main.IphoneConnect.NoDeviceDriver")
        Me.lblPrompt.Text = Language.GetString("Main.IphoneConnect.TryRestartComputer")
        Me.lblHasDevice.Text = Language.GetString("Main.IphoneConnect.HasConnectDevice")
        Me.lblItunesCan.Text = Language.GetString("Main.IphoneConnect.ItunesCan")
        Me.lblItunesCanNot.Text = Language.GetString("Main.IphoneConnect.ItunesCanNot")
        Me.btnInstallIOSDrive.Text = Language.GetString("Main.IphoneConnect.InstallDriver")
        ' Buttons are placed after the texts are set, so a label's Right reflects its localized
        ' width.
        Me.btnItunesCan.Left = Me.lblItunesCan.Right + 3
        ' This bottom-aligns the button with its label: for a label at top 100 with height 20 and
        ' a button of height 16, the top is 104 and both end at 120.
        Me.btnItunesCan.Top = Me.lblItunesCan.Top + (Me.lblItunesCan.Height - Me.btnItunesCan.Height)
        Me.btnItunesCanNot.Left = Me.lblItunesCanNot.Right + 3
        Me.btnItunesCanNot.Top = Me.lblItunesCanNot.Top + (Me.lblItunesCanNot.Height - Me.btnItunesCanNot.Height)

    End Sub
    ''' <summary>
    ''' 显示相应样式窗体
    ''' </summary>
    Private Sub ShowView(ByVal style As GuidFormStyle)
        ' Any other style falls through with no change.
        Select Case style
            Case GuidFormStyle.HaveNotConnectDevice
                Me.lblConnectDevice.Visible = True
                Me.picConnectDevice.Visible = True
                Me.pnlIOSConnect.Visible = True
                Me.pnlIOSDriver.Visible = False
                Me.lblPrompt.Visible = False
            Case GuidFormStyle.HaveNotInstallDeviceDrive
                Me.lblConnectDevice.Visible = False
                Me.picConnectDevice.Visible = False
                Me.pnlIOSConnect.Visible = False
                Me.pnlIOSDriver.Visible = True
                Me.lblPrompt.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' 检测到IOS驱动声明
    ''' </summary>
    Private Sub btnInstallIOSDrive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstallIOSDrive.Click
        Welmero.CoreFoundation.Common.OpenExplorer(Language.GetString("Main.IphoneConnect.InstallAppleDriver"))
    End Sub

    ''' <summary>
    ''' The label's click is handled too, so clicking the text works like the button.
    ''' </summary>
    Private Sub btnItunesCan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnItunesCan.Click, lblItunesCan.Click
        Welmero.CoreFoundation.Common.OpenExplorer("C:\Program Files\iTunes\iTunes.exe")
    End Sub

    Private Sub btnItunesCanNot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnItunesCanNot.Click, lblItunesCanNot.Click
        Welmero.CoreFoundation.Common.OpenExplorer("Setting.Startup.CleanCache.Itunes")
    End Sub

    Private Sub iPhoneDeviceGuidConnectForm_ClientSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Integer division centres with a fixed offset: width 800 and watermark width 300 give x =
        ' (800 - 300 + 420) \ 2 = 460, with y fixed at 92.
        Me.tbGuiWatermarkLocation = New Point((Me.ClientRectangle.Width - tbGuiWatermark.Width + 420) \ 2, 92)

    End Sub
End Class
End Namespace
