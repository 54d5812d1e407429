' Handles device connect and disconnect notifications for the main window, and lets other
' components use the window as a service container and a toolbar host. Device and recovery-mode
' events come in through the Device_ handlers, are marshalled onto the UI thread with Invoke, and
' then add or remove a per-device form in the main container, with CheckDeviceTipNode calls before
' and after. Every service method forwards to the AppContainer field. Toolbars are kept in the
' mainToolBars dictionary, keyed by name. CreateNewToolBar fills it, the CreateNewToolBarItem
' overloads funnel into two fuller overloads, and the GetToolBar and Contains methods read it
' back.
Imports System.Text
Imports System.Net.Sockets
Imports System.IO.IsolatedStorage
Imports System.Web
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.DataContainer
Imports Welmero.Components
Imports Welmero.iOptions
Imports System.ComponentModel.Design

Namespace Welmero.AppUnion

    Partial Public Class MainForm
        Inherits tbBaseGuiForm
        Implements IApplication

#Region "2010-05-17 Event"

        ''' <summary>
        ''' Pumps the message queue with DoEvents for as long as InvokeRequired is false. It then
        ''' marshals the event to OnDeviceConnectionChanged, so all container and UI changes happen
        ''' on the form's thread.
        ''' </summary>
        Private Sub Device_OnConnectionChanged(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)
            Do While Not Me.InvokeRequired
                Application.DoEvents()
            Loop
            ' Invoke is synchronous, so this handler returns only after OnDeviceConnectionChanged
            ' has finished, including any message box it shows.
            Me.Invoke(New EventHandler(Of ConnectionChangedEventArgs)(AddressOf OnDeviceConnectionChanged), sender, e)
        End Sub

        ''' <summary>
        ''' Reacts only to Alive and Death. Alive builds an iPhoneDeviceForm, sets four cookies and
        ''' shows a balloon tip. Death removes the device's form by serial number. Other actions
        ''' only trigger the final Refresh.
        ''' </summary>
        Private Sub OnDeviceConnectionChanged(ByVal sender As Object, ByVal e As ConnectionChangedEventArgs)
            If e.Action = DeviceAction.Alive Then
                ' The message box blocks until the user closes it. After that, an unpaired device
                ' is still added like a paired one, because nothing returns early here.
                If Not e.Device.IsPaired Then
                    MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If

                Try
                    Common.Log("")
                    ' Called with True before the form is added and with False afterwards. If
                    ' AddForm2MainContainer throws, the False call is skipped and control goes
                    ' straight to the Catch.
                    CheckDeviceTipNode(True)
                    Me.AddForm2MainContainer(New iPhoneDeviceForm(Me, e.Device))
                    CheckDeviceTipNode(False)
                    ' The CType cast throws InvalidCastException when e.Device is not an
                    ' iPhoneDevice. The Catch below handles it, so the remaining cookies and the
                    ' balloon tip are skipped. Each cookie expires 14 days from the current local
                    ' time.
                    quameVik.CookieApi.SetCookie("", CStr(IIf(CType(e.Device, iPhoneDevice).Jailbreaked, "", "")), Now.AddDays(14))
                    quameVik.CookieApi.SetCookie("", GetDeviceCookieValue(), Now.AddDays(14))
                    quameVik.CookieApi.SetCookie("", e.DeviceIdentifier, Now.AddDays(14))
                    quameVik.CookieApi.SetCookie("", "", Now.AddDays(14))
                    ' Called once, after all four cookies are set, so a single refresh covers
                    ' every change.
                    quameVik.CookieApi.RefreshCookies(True)
                    ' The tip text is built from the device name. MySysNotifyIcon_BalloonTipClosed
                    ' later replaces it with the ready status.
                    SetMainBalloonTipText(String.Format(Language.GetString(""), e.Device.DeviceName), 0, True)
                Catch ex As Exception
                    ' Failures are logged locally and also uploaded, tagged DeviceConnect. The
                    ' exception is not rethrown, so Refresh below still runs.
                    Common.Log(ex.ToString())
                    HtmlHelper.UploadBugLog(HtmlHelper.ErrorType.DeviceConnect, ex.ToString(), "")
                End Try

            ElseIf e.Action = DeviceAction.Death Then
                Try
                    ' The form is found by the serial number carried in the event args, not by the
                    ' device object.
                    Me.RemovefromMainContainer(e.DeviceSerialNumber)
                    CheckDeviceTipNode(False)
                Catch ex As Exception
                    Common.Log(ex.ToString())
                    HtmlHelper.UploadBugLog(HtmlHelper.ErrorType.DeviceDisconnect, ex.ToString(), "")
                End Try
            End If

            ' Reached for every action, and after any exception, because both Catch blocks swallow
            ' errors.
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Uses the same wait-then-Invoke pattern as Device_OnConnectionChanged, but for
        ''' recovery-mode devices.
        ''' </summary>
        Private Sub Device_OnRecoveryConnectionChanged(ByVal sender As Object, ByVal e As RecoveryConnectionChangedEventArgs)
            Do While Not Me.InvokeRequired
                Application.DoEvents()
            Loop
            Me.Invoke(New EventHandler(Of RecoveryConnectionChangedEventArgs)(AddressOf OnRecoveryConnectionChanged), sender, e)
        End Sub

        ''' <summary>
        ''' For a recovery-mode device that comes alive, adds an iPhoneSummaryForm with
        ''' FunctionKey.None and True. For one that dies, removes its form by serial number. Unlike
        ''' the normal connection path, errors here are only logged locally, with no bug-log upload
        ''' and no cookies or balloon tip.
        ''' </summary>
        Friend Sub OnRecoveryConnectionChanged(ByVal sender As Object, ByVal e As RecoveryConnectionChangedEventArgs)
            Try
                If e.Action = DeviceAction.Alive Then
                    CheckDeviceTipNode(True)
                    Me.AddForm2MainContainer(New iPhoneSummaryForm(Me, e.Device, FunctionKey.None, True))
                    CheckDeviceTipNode(False)
                ElseIf e.Action = DeviceAction.Death Then
                    Me.RemovefromMainContainer(e.DeviceSerialNumber)
                    CheckDeviceTipNode(False)
                End If
            Catch ex As Exception
                Common.Log(ex.ToString())
            End Try
        End Sub

#End Region

        Private Sub MySysNotifyIcon_BalloonTipClosed(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Restores the ready status once any balloon closes, so the device-connected text does
            ' not stay shown.
            SetMainBalloonTipText(Language.GetString("TbMainForm_Ready_Status"), 0, True)
        End Sub

        ''' <summary>
        ''' Backing store for every IServiceContainer and IServiceProvider member of the form. Each
        ''' AddService, RemoveService and GetService call forwards here unchanged, so lookups behave
        ''' as this ServiceContainer defines.
        ''' </summary>
        Private AppContainer As System.ComponentModel.Design.ServiceContainer

        ''' <summary>
        ''' 删除应用程序域中的单个全局对象
        ''' </summary>
        ''' <param name="serviceType">要删除的服务的类型。</param>
        ''' <remarks></remarks>
        Public Sub RemoveService(ByVal serviceType As System.Type) Implements System.ComponentModel.Design.IServiceContainer.RemoveService
            AppContainer.RemoveService(serviceType)
        End Sub

        ''' <summary>
        ''' 删除应用程序域中的单个全局对象, 并指定可以在任何父服务容器中对请求进行更改。
        ''' </summary>
        ''' <param name="serviceType">要删除的服务的类型。</param>
        ''' <param name="promote">
        ''' true 将此请求提升到任何父服务容器中的更改，并调用要删除的全局对象上的 Dispose 方法；
        ''' false 仅在此服务容器中进行更改。
        ''' </param>
        ''' <remarks></remarks>
        Public Sub RemoveService(ByVal serviceType As System.Type, ByVal promote As Boolean) Implements System.ComponentModel.Design.IServiceContainer.RemoveService
            AppContainer.RemoveService(serviceType, promote)
        End Sub

        ''' <summary>
        ''' 在应用程序域中查找某种服务
        ''' </summary>
        ''' <param name="serviceType">要搜索的服务对象的类型。</param>
        ''' <returns>serviceType 的一个实例；如果没有指定类型的服务，则为 null。</returns>
        ''' <remarks></remarks>
        Public Function GetService(ByVal serviceType As System.Type) As Object Implements System.IServiceProvider.GetService
            Return AppContainer.GetService(serviceType)
        End Function

        Public Event MainFormClosing As FormClosingEventHandler Implements IApplication.MainFormClosing

        ''' <summary>
        ''' 创建并添加新的 System.Windows.Forms.ToolStrip 到主窗体
        ''' </summary>
        ''' <param name="toolBarName">工具栏代码。需要唯一</param>
        ''' <param name="bindingForm">待绑定窗体。</param>
        ''' <returns>新创建的 Welmero.Components.tbMainToolBar 实例</returns>
        ''' <remarks></remarks>
        Public Function CreateNewToolBar(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form) As Welmero.Components.tbMainToolBar Implements Welmero.Components.IApplication.CreateNewToolBar
            ' Same as the three-argument overload with the default flag set to False.
            Return CreateNewToolBar(toolBarName, bindingForm, False)
        End Function

        ''' <summary>
        ''' 创建并添加新的 System.Windows.Forms.ToolStrip 到主窗体
        ''' </summary>
        ''' <param name="toolBarName">工具栏代码。需要唯一</param>
        ''' <param name="bindingForm">待绑定窗体。</param>
        ''' <returns>新创建的 Welmero.Components.tbMainToolBar 实例</returns>
        ''' <remarks></remarks>
        Public Function CreateNewToolBar(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal [default] As Boolean) As Welmero.Components.tbMainToolBar Implements Welmero.Components.IApplication.CreateNewToolBar
            ' Returns the existing bar when the name is already registered. Otherwise it builds a
            ' hidden bar, adds it to the form's Controls and records it under toolBarName.
            Dim bar As tbMainToolBar = Nothing
            If Not Me.mainToolBars.ContainsKey(toolBarName) Then
                ' Renames the binding form to the toolbar name, so the form and its bar share one
                ' key. A Nothing form is skipped.
                If Not bindingForm Is Nothing AndAlso bindingForm.Name <> toolBarName Then
                    bindingForm.Name = toolBarName
                End If
                bar = New tbMainToolBar(toolBarName)
                With bar
                    .Location = New Point(203, 27)
                    .BackColor = Color.Transparent
                    .Padding = New Padding(2)
                    ' New bars start hidden. GetToolBar() returns only a visible bar, so a new bar
                    ' is not treated as active until something shows it.
                    .Visible = False
                    .Default = [default]
                    ' The width is only the margin's horizontal total, and the height is fixed at
                    ' 66. The width is expected to grow as items are added.
                    .Size = New Size(.Margin.Horizontal, 66)
                End With

                ' Added to the form's Controls before it is recorded in the dictionary. If
                ' Controls.Add throws, the name stays unregistered.
                Controls.Add(bar)
                mainToolBars.Add(toolBarName, bar)
            Else
                ' For an existing name, bindingForm and [default] are ignored. For example,
                ' creating "Music" with False and then again with True returns the same bar, still
                ' with Default False, and does not rename the second form.
                bar = mainToolBars(toolBarName)
            End If

            Return bar

        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal itemName As String, ByVal itemText As String,
                                             ByVal itemIcon As System.Drawing.Image) As Welmero.Components.tbButton Implements Welmero.Components.IApplication.CreateNewToolBarItem
            ' Like the other short overloads below, fills the omitted arguments with Nothing for
            ' the form, -1 for the index and Nothing for the click handler. It then forwards to
            ' the seven-argument overload.
            Return CreateNewToolBarItem(toolBarName, Nothing, -1, itemName, itemText, itemIcon, Nothing)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal itemName As String, ByVal itemText As String,
                                             ByVal itemIcon As System.Drawing.Image, ByVal AddressofClickEvent As System.EventHandler) As Components.tbButton _
                                        Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, Nothing, -1, itemName, itemText, itemIcon, AddressofClickEvent)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal itemName As String,
                                             ByVal itemText As String, ByVal itemIcon As System.Drawing.Image) As Components.tbButton _
                                    Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, bindingForm, -1, itemName, itemText, itemIcon, Nothing)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal itemName As String,
                                             ByVal itemText As String, ByVal itemIcon As System.Drawing.Image, ByVal AddressofClickEvent As System.EventHandler) As Components.tbButton _
                                Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, bindingForm, -1, itemName, itemText, itemIcon, AddressofClickEvent)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal itemName As String, ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control _
                                    Implements Components.IApplication.CreateNewToolBarItem
            ' The control-based overloads funnel the same way into the five-argument overload,
            ' with Nothing and -1 as the defaults.
            Return CreateNewToolBarItem(toolBarName, Nothing, -1, itemName, ctl)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal itemName As String, ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control _
                            Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, bindingForm, -1, itemName, ctl)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal index As Integer, ByVal itemName As String,
                                           ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control _
                          Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, Nothing, index, itemName, ctl)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal index As Integer, ByVal itemName As String,
                                             ByVal itemText As String, ByVal itemIcon As System.Drawing.Image) As Components.tbButton _
                          Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, Nothing, index, itemName, itemText, itemIcon, Nothing)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal index As Integer, ByVal itemName As String,
                                              ByVal itemText As String, ByVal itemIcon As System.Drawing.Image, ByVal AddressofClickEvent As System.EventHandler) As Components.tbButton _
                       Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, Nothing, index, itemName, itemText, itemIcon, AddressofClickEvent)
        End Function

        Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal index As Integer,
                                             ByVal itemName As String, ByVal itemText As System.String, ByVal itemIcon As System.Drawing.Image) As Components.tbButton _
                                Implements Components.IApplication.CreateNewToolBarItem
            Return CreateNewToolBarItem(toolBarName, bindingForm, index, itemName, itemText, itemIcon, Nothing)
        End Function

        Public Sub AddService(ByVal serviceType As System.Type, ByVal serviceInstance As Object) Implements System.ComponentModel.Design.IServiceContainer.AddService
            ' Each AddService overload passes its arguments straight through, including promote
            ' and callback, so duplicate handling and parent promotion follow ServiceContainer's
            ' own behavior.
            AppContainer.AddService(serviceType, serviceInstance)
        End Sub

        Public Sub AddService(ByVal serviceType As System.Type, ByVal serviceInstance As Object, ByVal promote As Boolean) Implements System.ComponentModel.Design.IServiceContainer.AddService
            AppContainer.AddService(serviceType, serviceInstance, promote)
        End Sub

        Public Sub AddService(ByVal serviceType As System.Type, ByVal callback As System.ComponentModel.Design.ServiceCreatorCallback) Implements System.ComponentModel.Design.IServiceContainer.AddService
            AppContainer.AddService(serviceType, callback)
        End Sub

        Public Sub AddService(ByVal serviceType As System.Type, ByVal callback As System.ComponentModel.Design.ServiceCreatorCallback, ByVal promote As Boolean) Implements System.ComponentModel.Design.IServiceContainer.AddService
            AppContainer.AddService(serviceType, callback, promote)
        End Sub


        ''' <summary>
        ''' Maps each toolbar name to its bar. CreateNewToolBar checks ContainsKey before adding, so
        ''' a name is registered at most once.
        ''' </summary>
        Private mainToolBars As System.Collections.Generic.Dictionary(Of String, tbMainToolBar)

        Public Event MainToolBar_ItemClick As EventHandler Implements Components.IApplication.MainToolBar_ItemClick

        ''' <summary>
        ''' 获取活动工具栏
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetToolBar() As tbMainToolBar Implements Components.IApplication.GetToolBar
            ' Returns the first visible bar in the dictionary's enumeration order, or Nothing when
            ' none is visible. If several are visible, which one is returned depends on that
            ' order.
            Dim activeBar As tbMainToolBar = Nothing
            For Each bar As tbMainToolBar In mainToolBars.Values
                If bar.Visible Then
                    activeBar = bar
                    Exit For
                End If
            Next
            Return activeBar
        End Function

        Public Function GetToolBar(ByVal toolBarName As String) As tbMainToolBar Implements Components.IApplication.GetToolBar
            Dim activeBar As tbMainToolBar = Nothing
            ' Returns Nothing for an unknown name instead of throwing KeyNotFoundException.
            If mainToolBars.ContainsKey(toolBarName) Then
                activeBar = mainToolBars(toolBarName)
            End If
            Return activeBar
        End Function

        Public Function ContainsToolBar(ByVal toolBarName As String) As Boolean Implements Components.IApplication.ContainsToolBar
            Return mainToolBars.ContainsKey(toolBarName)
        End Function

        ''' <summary>
        ''' 是否包含工具菜单命令
        ''' </summary>
        ''' <remarks></remarks>
        Public Function ContainsToolBarItem(ByVal toolBarName As String, ByVal itemName As String) As Boolean Implements Components.IApplication.ContainsToolBarItem
            ' Returns False for an unknown toolbar. Otherwise the answer comes from that bar's own
            ' Contains check on the item name.
            If mainToolBars.ContainsKey(toolBarName) Then
                If mainToolBars(toolBarName).Contains(itemName) Then
                    Return True
                End If
            End If
            Return False
        End Function


    End Class
End Namespace
