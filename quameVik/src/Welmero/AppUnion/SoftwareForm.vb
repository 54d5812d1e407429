' Hosts a tab panel that shows web pages or a local update form, depending on which node is
' selected in the application's main tree view. InitControls looks up the device manager and login
' plugin through the application's service provider and subscribes to their events. Login, logout
' and device connection changes all call RefreshWebPage. A device connection also passes the new
' device's serial number. When a tree node is selected, its Tag decides the result: a URL opened
' externally, a web page whose URL may include the connected devices' serials, or the update form.
' GetConnectedDeviceInfo builds the serial and identifier lists used in those URLs.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.Web
Imports Welmero.CoreFoundation.Web
Imports Welmero.Utils

Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SoftwareForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Holds the designer-created components that Dispose releases.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlMain As tbTabPanel

    ''' <summary>
    ''' m_Manager must also implement IServiceProvider, because every service lookup here casts it
    ''' directly and the cast would throw otherwise.
    ''' </summary>
    Private m_Manager As IApplication
    Private m_Plugins As Dictionary(Of String, Object())
    Private m_IsLogined As Boolean
    Private m_Cookies As String
    Private m_CookieUrl As String
    Private m_CookieForumId As String
    Private m_SinaWeiBoPlugin As PluginSinaWeiBo
    Private m_Language As String
    Private m_LocalSoftVer As LocalSoftUpdateForm
    Private m_UrlToMac As Dictionary(Of String, String)
    Private m_UrlToWebPagePara As Dictionary(Of String, WebPagePara)
    ''' <summary>
    ''' Event subscription in InitControls happens only when this flag is True.
    ''' </summary>
    Private m_InitBFinish As Boolean
    Private m_CurrentPageFirePanelWebDidNavigatedMsg As String

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are released only on an explicit dispose, not during finalization, while
        ' the base Dispose runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具所需的
    '請勿使用程式碼編輯器修改
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SoftwareForm))
        Me.pnlMain = New Welmero.Components.tbTabPanel
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.SelectedIndex = -1
        Me.pnlMain.SelectedPage = Nothing
        Me.pnlMain.Size = New System.Drawing.Size(752, 641)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = True
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbBackgroundImageSplit = ""
        Me.pnlMain.tbBarHeight = 27
        Me.pnlMain.tbBarOffset = New System.Drawing.Point(0, 0)
        Me.pnlMain.tbBarShadowColor = System.Drawing.Color.Black
        Me.pnlMain.tbBarShadowOffset = New System.Drawing.Point(0, -1)
        Me.pnlMain.tbBarShadowVisible = True
        Me.pnlMain.tbBarShowWebButtons = True
        Me.pnlMain.tbBarWebButtonsNextEnable = False
        Me.pnlMain.tbBarWebButtonsPreviousEnable = False
        Me.pnlMain.tbBarWebButtonsReflashEnable = True
        Me.pnlMain.tbBarWebButtonsRefreshStatus = Welmero.Components.tbTabPanelBar.BarRefreshButtonStatus.Refresh
        Me.pnlMain.tbPageBackgroundImageSplit = CType(resources.GetObject("pnlMain.tbPageBackgroundImageSplit"), System.Drawing.Image)
        Me.pnlMain.tbPageHeight = 21
        Me.pnlMain.tbPageImageSplit = ""
        Me.pnlMain.tbPageNextButtonEnable = False
        Me.pnlMain.tbPageOnCenter = True
        Me.pnlMain.tbPagePrevButtonEnable = False
        Me.pnlMain.tbPageSpace = 2
        '
        'SoftwareForm
        '
        Me.ClientSize = New System.Drawing.Size(752, 641)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "SoftwareForm"
        Me.tbGuiBackground = Nothing
        Me.tbSplit = ""
        Me.ResumeLayout(False)

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        If m_InitBFinish Then
            Dim deviceManager As MobileDeviceManager = CType(CType(m_Manager, IServiceProvider).GetService(GetType(MobileDeviceManager)), MobileDeviceManager)
            If deviceManager IsNot Nothing Then
                ' Removing the handler before adding it keeps repeated InitControls calls from
                ' attaching it twice, which would refresh the page twice per event.
                RemoveHandler deviceManager.ConnectionChanged, AddressOf OnConnectionChanged
                AddHandler deviceManager.ConnectionChanged, AddressOf OnConnectionChanged
            End If

            Dim loginPlugin As PluginLogin = CType(CType(m_Manager, IServiceProvider).GetService(GetType(PluginLogin)), PluginLogin)
            If loginPlugin IsNot Nothing Then
                RemoveHandler loginPlugin.LoginEvent, AddressOf OnLoginEvent
                AddHandler loginPlugin.LoginEvent, AddressOf OnLoginEvent
                ' Logout uses the same handler as login, so either one reloads the page without a
                ' device serial.
                RemoveHandler loginPlugin.LogoutEvent, AddressOf OnLoginEvent
                AddHandler loginPlugin.LogoutEvent, AddressOf OnLoginEvent
            End If
        End If
    End Sub

    Private Sub OnLoginEvent(ByVal sender As Object, ByVal e As EventArgs)
        RefreshWebPage("")
    End Sub

    Private Sub OnConnectionChanged(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)
        ' Events that arrive while the form has no window handle are ignored, and any exception
        ' inside the Try is discarded so it never reaches the device manager that raised the
        ' event.
        If Me.IsHandleCreated Then
            Try
                If e.Action = DeviceAction.Disconnected Then
                    RefreshWebPage("")
                ElseIf e.Action = DeviceAction.Connected Then
                    ' A connect pauses two seconds before refreshing. A device that is not an
                    ' iPhoneDevice fails the cast, and the Catch swallows that failure.
                    Utility.WaitSeconds(2)
                    RefreshWebPage(CType(e.Device, iPhoneDevice).SerialNumber)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnMainTreeViewSelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If Not e.Node.Checked Then
            Return
        End If
        If m_Manager.MainTreeView.SelectedNode.Name <> Me.Name Then
            Return
        End If
        ' The flag is set before any branch runs, including the SetLoading branch. After the first
        ' selection that passes the checks above, every later call returns here.
        If m_IsLogined Then
            Return
        End If
        m_IsLogined = True

        If e.Node.Tag IsNot Nothing AndAlso TypeOf e.Node.Tag Is WebPagePara Then
            Dim para As WebPagePara = CType(e.Node.Tag, WebPagePara)
            ' A node with an empty Target opens its URL outside this form and shows no tab.
            If para.Target = "" Then
                Common.OpenExplorer(para.URL)
                Return
            End If

            Dim url As String = para.URL
            If para.NeedDeviceInfo Then
                ' Len returns 0 for Nothing as well, so a null DeviceId becomes an empty string.
                If Len(para.DeviceId) = 0 Then
                    para.DeviceId = ""
                End If
                Dim identifiers As String = ""
                ' Passing an empty exclusion means no serial is filtered out.
                Dim serials As String = GetConnectedDeviceInfo("", identifiers)
                If url.StartsWith(WebUrl.ServerHost) Then
                    url = String.Concat(url.TrimEnd("&"c), String.Format("", serials, Common.GetSoftVersion(), Common.GetSign(serials)))
                    If Not url.Contains("") Then
                        url = String.Concat(url.TrimEnd("&"c), String.Format("", para.DeviceId))
                    End If
                Else
                    ' The format receives five arguments, in this order: the base URL, the serial
                    ' list, the MAC address, the DeviceId and the identifier list.
                    url = String.Format(WebUrl.DeviceUrlFormat, url, serials, Common.GetMacAddress(), para.DeviceId, identifiers)
                End If
            End If
            ShowWebPage(url, para.Title, para.CanClose, para.Icon, para.IsShowScripError, para.PageKey, True, False)

        ElseIf e.Node.Tag IsNot Nothing AndAlso TypeOf e.Node.Tag Is LocalSoftUpdateForm Then
            Dim frmUpdate As LocalSoftUpdateForm = CType(e.Node.Tag, LocalSoftUpdateForm)
            ' The update form is added as a page with the tab bar hidden and the first page
            ' selected.
            pnlMain.Pages.Add(New tbTabPanelPage(frmUpdate.Name, Language.GetString(""), frmUpdate, False), False)
            pnlMain.tbBarShowWebButtons = False
            pnlMain.ShowBar = False
            pnlMain.SelectedIndex = 0

        ElseIf e.Node.Name = Me.Name Then
            RefreshWebPage("")

        Else
            SetLoading(True)
        End If
    End Sub

    ''' <summary>
    ''' The lists are built from devices that have a serial. With devices whose serials are A1 and
    ''' B2, the result is "A1,B2," and identifiers becomes their identifiers in the same order, each
    ''' followed by a comma.
    ''' </summary>
    Private Function GetConnectedDeviceInfo(ByVal excludeSerial As String, ByRef identifiers As String) As String
        Dim serialBuilder As New System.Text.StringBuilder()
        Dim identifierBuilder As New System.Text.StringBuilder()
        Dim deviceManager As IMobileDeviceManager = CType(CType(m_Manager, IServiceProvider).GetService(GetType(MobileDeviceManager)), IMobileDeviceManager)

        If deviceManager IsNot Nothing AndAlso deviceManager.ConnectedDevices IsNot Nothing Then
            For Each device As iPhoneDevice In deviceManager.ConnectedDevices
                If String.IsNullOrEmpty(device.SerialNumber) Then
                    Continue For
                End If
                ' Duplicates are found by searching for the serial as a substring of the text
                ' built so far, not by comparing whole entries.
                If serialBuilder.ToString().IndexOf(device.SerialNumber) >= 0 Then
                    Continue For
                End If
                ' The exclusion is also a substring test, so the exclusion "A1" skips a device
                ' whose serial is "A12".
                If Len(excludeSerial) > 0 AndAlso device.SerialNumber.IndexOf(excludeSerial) >= 0 Then
                    Continue For
                End If
                serialBuilder.AppendFormat("{0},", device.SerialNumber)
                identifierBuilder.AppendFormat("{0},", device.Identifier)
            Next
        End If

        ' identifiers is assigned even when no device manager is found, and then both results are
        ' empty strings.
        identifiers = identifierBuilder.ToString()
        Return serialBuilder.ToString()
    End Function

End Class
End Namespace
