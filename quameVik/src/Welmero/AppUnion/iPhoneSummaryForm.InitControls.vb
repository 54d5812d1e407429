' Builds and maintains a device summary form that lives in a host application's tab control and
' tree view. InitControls assembles the tab pages and then takes one of two paths. In recovery
' mode it hides or disables device-dependent controls and fills a recovery summary. Otherwise it
' loads summary data, starts a battery timer, hooks tree and name events, and subscribes to
' capacity callbacks that ShowCapacity applies on the UI thread. InitDeviceNodeAndInfo adds a tree
' node for a recovery device, OnDischargeButtonClick routes discharge clicks on that node to the
' recovery handler, and BeforeFormClose releases windows and threads. On the normal path
' InitControls dereferences physicalDevice, mainApp and infoToolTip, so they must be assigned
' before it runs.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Text
Imports Welmero.Device
Imports System.Threading
Imports System.Web

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits tbBaseGuiForm

#Region "私有主物理设备"
    ''' <summary>
    ''' Device used on the normal path for the jailbreak check, the tree node key, name-change
    ''' events and the shared capacity instance.
    ''' </summary>
    Private physicalDevice As Welmero.Device.iPhoneDevice
#End Region

#Region "设备恢复模式"
    ''' <summary>
    ''' Device used only in recovery mode; InitDeviceNodeAndInfo does nothing further when this is
    ''' Nothing, and its SerialNumber becomes the form's Name and tree key.
    ''' </summary>
    Private recoveryDevice As Welmero.Device.iPhoneRecoveryDevice
#End Region

#Region "声明线程"
    Private loadThread As System.Threading.Thread
#End Region

    ''' <summary>
    ''' Host application that supplies the main tree view and the language used for page captions.
    ''' </summary>
    Private mainApp As Components.IApplication
    '声明字符串生成器
    Private deviceInfoText As System.Text.StringBuilder
#Region "ToolTip提示框"
    ''' <summary>
    ''' Configured in InitControls with a 100 ms initial delay and disposed in BeforeFormClose.
    ''' </summary>
    Private infoToolTip As ToolTip
#End Region
#Region "界面树节点"
    Private deviceNode As Components.tbTreeNode
#End Region
#Region "是否是恢复模式"
    ''' <summary>
    ''' Selects the branch taken in both InitControls and BeforeFormClose.
    ''' </summary>
    Private isRecoveryMode As Boolean
#End Region
#Region "iPhoneSummary 容量信息"
    ''' <summary>
    ''' Per-device instance obtained through GetInstance; its CapacityCallback feeds ShowCapacity.
    ''' </summary>
    Private capacityShow As quameVik.DeviceCapacityShow
#End Region
#Region "显示图片的界面"
    Private imageViewForm As Components.tbImageViewForm
#End Region
#Region "ipad声明截图预览"
    Private screenshotPreview As ScreenshotPreviewForm
#End Region
#Region "声明线程"
    ''' <summary>
    ''' Aborted in BeforeFormClose if its state is anything other than Stopped.
    ''' </summary>
    Private previewThread As System.Threading.Thread
#End Region

#Region "点击tab页，加载网页"
    ''' <summary>
    ''' Loads the browser page lazily. When the selected page is the browser page and the browser
    ''' has no Document yet, it navigates; later selections keep what is already loaded. Any
    ''' exception is swallowed, so a page with an unexpected control layout simply does nothing.
    ''' </summary>
    Private Sub tabMain_SelectIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectIndexChanged
        Try
            If Me.tabMain.SelectedPage.Name = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157372) Then
                ' Relies on the browser being the first child control of the selected page's
                ' container.
                Dim browser As Components.tbWebBrowserEx = CType(Me.tabMain.SelectedPage.PageFrom.Controls.Item(0), Components.tbWebBrowserEx)
                If browser.Document Is Nothing Then
                    browser.Navigate(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157380))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "InitControls 初始化主界面，加载tab标签"
    ''' <summary>
    ''' The first page is always added. The recovery branch returns before the detail, tools and
    ''' browser pages are created, so a recovery-mode form shows only that first page.
    ''' </summary>
    Protected Overrides Sub InitControls()
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(2140) Then
            Return
        End If
        JoinCaptionsOf(Me)
        Me.CanbeMove = False

        ' Clearing first keeps pages from being added twice if InitControls runs again.
        Me.ClearTabPages()
        Dim tabPage As New Components.tbTabPanelPage(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157432), Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157452)), Me.WelmeroView, False, Nothing)
        Me.tabMain.Pages.Add(tabPage)

        '恢复模式
        If Me.isRecoveryMode Then
            SetControlVisible(GetDetailPanel(Me), False)
            Me.btnJailbreak.Visible = False
            CType(GetClearRubbishButton(Me), Components.tbButton).Enabled = False
            Me.btnCheckSale.Enabled = False
            SetControlVisible(Me.btnRefreshCache, False)
            CType(GetScreenshotPanel(Me), Control).Visible = False
            SetControlVisible(Me.tbCapacity, False)
            SetControlVisible(Me.btnRefreshCapacity, False)
            ' Returning here skips every event hookup, the battery timer and the capacity load, so
            ' none of those handlers run for a recovery-mode form.
            FillRecoverySummary(Me)
            Return
        End If

        Me.tabMain.Pages.Add(New tbTabPanelPage(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157520), Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157544)), CType(GetDetailPanel(Me), Control), False, Nothing))
        Me.txtDetail.SetLineSpace(12)
        Me.tabMain.Pages.Add(New tbTabPanelPage(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157626), Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157648)), CType(GetToolsPanel(Me), Control), False, Nothing))

        Dim browserPanel As New Panel
        browserPanel.Size = New Size(430, 400)
        browserPanel.Name = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157704)

        ' The browser starts hidden and is only navigated later, by tabMain_SelectIndexChanged.
        Dim html As New Components.tbWebBrowserEx
        html.Visible = False
        html.ScriptErrorsSuppressed = True
        html.IsWebBrowserContextMenuEnabled = False

        ' Sized 5 px narrower and 3 px shorter than its 430x400 panel, giving 425x397 at offset
        ' (2,0). Anchoring on all four sides keeps that margin as the panel resizes.
        html.Size = New Size(browserPanel.Width - 5, browserPanel.Height - 3)
        html.Location = New Point(2, 0)
        html.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        browserPanel.Controls.Add(html)
        Me.tabMain.Pages.Add(New tbTabPanelPage(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157712), Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157720)), browserPanel, False, Nothing))

        ' The repair button stays enabled only for jailbroken devices.
        If Not IsJailbroken(Me.physicalDevice) Then
            CType(GetRepairButton(Me), Components.tbButton).Enabled = False
        End If

        With Me.infoToolTip
            .InitialDelay = 100
            .ShowAlways = False
            .IsBalloon = False
        End With

        SetReadOnly(Me.txtDetail, True)
        Me.deviceInfoText = New System.Text.StringBuilder()

        Me.deviceNode = Me.mainApp.MainTreeView.Nodes.Item(CStr(GetDeviceNodeKey(Me.physicalDevice)))
        ' Removing before adding leaves exactly one subscription even if InitControls runs
        ' repeatedly; in VB, removing a handler that is not attached does nothing.
        RemoveHandler Me.physicalDevice.DeviceNameChanged, AddressOf Me.OnDeviceNameChanged
        AddHandler Me.physicalDevice.DeviceNameChanged, AddressOf Me.OnDeviceNameChanged

        LoadSummaryOf(Me)
        GetActivationDateOf(Me, False)
        With CType(GetBatteryTimer(Me), System.Windows.Forms.Timer)
            ' 300000 ms gives one tick every five minutes.
            .Interval = 300000
            .Enabled = True
        End With
        ' Shows the battery on the node at once, because the timer's first tick only comes after
        ' five minutes.
        Me.ShowNodeBattery(True)
        RemoveHandler Me.mainApp.MainTreeView.SelectedIndexChanged, AddressOf Me.MainTreeView_SelectedIndexChanged
        AddHandler Me.mainApp.MainTreeView.SelectedIndexChanged, AddressOf Me.MainTreeView_SelectedIndexChanged

        '绑定容量回调
        capacityShow = quameVik.DeviceCapacityShow.GetInstance(Me.physicalDevice)
        ' Remove-then-add for the same reason as the name-change handler, since the instance is
        ' shared per device.
        RemoveHandler capacityShow.CapacityCallback, AddressOf ShowCapacity
        AddHandler capacityShow.CapacityCallback, AddressOf ShowCapacity

        '加载容量
        Me.capacityShow.LoadCapacity(False)

        Me.checktbTui_Timer.Start()
    End Sub

    '更新容量
    Private Sub ShowCapacity(ByVal sender As Object, ByVal e As quameVik.DeviceCapacityArgs)
        ' Each entry in e.ListCapacityType updates one capacity bar, and two enum values map to
        ' each bar. Keys not listed are ignored. For example, a list holding only Total and
        ' AvailableCapacityType changes just those two bars. A DCIM entry also enables the
        ' refresh-cache button.
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(2144) Then
            Return
        End If
        Try
            If Me.InvokeRequired Then
                ' Invoke is synchronous. The handler re-enters itself on the UI thread and
                ' returns, so the updates below only ever run on that thread.
                Me.Invoke(New EventHandler(Of quameVik.DeviceCapacityArgs)(AddressOf Me.ShowCapacity), sender, e)
                Return
            End If
            Me.tbCapacity.BeginUpdate()
            ' The inner Try lets EndUpdate run even when setting a value throws, which keeps
            ' BeginUpdate and EndUpdate paired.
            Try
                For Each item As KeyValuePair(Of DeviceCapacityType, Long) In e.ListCapacityType
                    Select Case item.Key
                        Case DeviceCapacityType.Total, DeviceCapacityType.TotalCapacityType
                            Me.tbCapacity.TotalCapacity.Capacity = item.Value
                        Case DeviceCapacityType.Picture, DeviceCapacityType.PhotoCapacityType
                            Me.tbCapacity.PhotoCapacity.Capacity = item.Value
                        Case DeviceCapacityType.Audio, DeviceCapacityType.MusicCapacityType
                            Me.tbCapacity.AudioCapacity.Capacity = item.Value
                        Case DeviceCapacityType.Vedio, DeviceCapacityType.VideoCapacityType
                            Me.tbCapacity.VedioCapacity.Capacity = item.Value
                        Case DeviceCapacityType.DCIM
                            Me.tbCapacity.CameraCapacity.Capacity = item.Value
                            Me.btnRefreshCache.Enabled = True
                        Case DeviceCapacityType.App, DeviceCapacityType.AppsCapacityType
                            Me.tbCapacity.AppCapacity.Capacity = item.Value
                        Case DeviceCapacityType.Jailbreak
                            Me.tbCapacity.JailbreakCapacity.Capacity = item.Value
                        Case DeviceCapacityType.AvailableCapacityType
                            Me.tbCapacity.AvailableCapacity.Capacity = item.Value
                    End Select
                Next
            Catch ex As Exception
            End Try
            Me.tbCapacity.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "窗体关闭之前"
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(2148) Then
            Return
        End If
        ' The base close logic runs before any of this form's own cleanup.
        MyBase.BeforeFormClose(pblnCancelClose)

        ' In recovery mode only RemoveDeviceTreeNode runs on close, and the remaining cleanup is skipped.
        If Me.isRecoveryMode Then
            Me.RemoveDeviceTreeNode()
            Return
        End If

        ' Drops the text buffer and thread references so the closed form no longer holds them.
        Me.deviceInfoText = Nothing
        Me.loadThread = Nothing

        ' Each cleanup step has its own Try, so a failure in one does not stop the image viewer or
        ' the screenshot preview from closing.
        Try
            If Not Me.infoToolTip Is Nothing Then
                Me.infoToolTip.Dispose()
                Me.infoToolTip = Nothing
            End If
            If Not Me.loadThread Is Nothing Then
                If Me.loadThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.loadThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
        '关闭图片查看窗口
        Try
            If Not Me.imageViewForm Is Nothing Then
                ' Closes the image viewer if it was ever created.
                Me.imageViewForm.Close()
            End If
        Catch ex As Exception

        End Try
        '关闭截图小窗口
        Try
            If Not Me.screenshotPreview Is Nothing Then
                ' Closes the screenshot preview window first, then aborts the preview thread if it
                ' is still running.
                Me.screenshotPreview.Close()
            End If
            If Not Me.previewThread Is Nothing Then
                If Me.previewThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.previewThread.Abort()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "更新设备名称"
    ''' <summary>
    ''' Copies the device's current name into the label each time the device reports a rename.
    ''' </summary>
    Private Sub OnDeviceNameChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lblNameValue.Text = physicalDevice.DeviceName
    End Sub
#End Region

#Region "点击卸载按钮，激活恢复模式按钮"
    Private Sub OnDischargeButtonClick(ByVal sender As System.Object, ByVal e As Components.tbTreeView_DischargeButtonClick_EventArgs)
        ' A discharge click on this device's own node is handed to btn_EntryRecovery_Click as if
        ' btn_EntryRecovery had raised it; a click on any other node is not for this form.
        If e.Node.Name <> Me.Name Then Return
        btn_EntryRecovery_Click(Me.btn_EntryRecovery, New EventArgs())
    End Sub
#End Region

#Region "初始化左侧树节点数据，更新设备信息"
    ''' <summary>
    ''' Registers the recovery device in the main tree, using its serial number both as the form's
    ''' Name and as the child node key.
    ''' </summary>
    Private Sub InitDeviceNodeAndInfo()
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(2152) Then
            Return
        End If
        Me.CanbeMove = False
        ' The form's language is copied from the host so that GetString below uses the host's
        ' language.
        Me.Language = mainApp.Language

        If Me.recoveryDevice Is Nothing Then
            Return
        End If

        '获取设备名称
        Me.Name = Me.recoveryDevice.SerialNumber

        '1.获取他是否存在
        Dim rootNode As Components.tbTreeNode = Me.mainApp.MainTreeView.Nodes(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157800))
        ' The root node is created only when absent, so later recovery devices reuse it.
        If rootNode Is Nothing Then
            rootNode = CType(AddTreeNode(Me.mainApp.MainTreeView.Nodes, 2, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157828), Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157856)), True), Components.tbTreeNode)
        End If

        Dim node As Components.tbTreeNode = rootNode.ChildNodes.Item(Me.Name)
        ' When a node with this serial already exists, RemoveFromMainContainer is called with the serial before a new
        ' node is added under the same key.
        If Not node Is Nothing Then
            RemoveFromMainContainer(Me.mainApp, Me.Name)
        End If

        '获取设备信息
        Dim deviceInfo As Welmero.CoreFoundation.tbDeviceInfo = Welmero.CoreFoundation.tbDeviceCache.GetInstanse.GetDeviceSnCache(recoveryDevice.SerialNumber)

        ' Without cached info for the serial, the node gets fixed text, a small generic device
        ' image and NodeIconTwoState set to False. With cached info, the text comes from
        ' GetDeviceNodeText and the icon is chosen by product-type prefix.
        If deviceInfo Is Nothing Then
            node = rootNode.ChildNodes.Add(Me.Name, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157916), False)
            node.ShowDischarge = True
            node.NodeIconTwoState = False
            node.NodeIcon = AppDeviceInfo.GetDeviceImageSmall
        Else
            node = rootNode.ChildNodes.Add(Me.Name, CStr(GetDeviceNodeText(deviceInfo)), False)
            ' ShowDischarge makes the node raise DischargeButtonClick, which
            ' OnDischargeButtonClick handles.
            node.ShowDischarge = True
            ' The product type is lower-cased so the comparison in ProductTypeStartsWith does not depend on its
            ' casing.
            Dim productType As String = deviceInfo.ProductType.ToLower()
            If ProductTypeStartsWith(productType, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157904)) Then
                node.NodeIcon = My.Resources.TreeNode_iPad_New
            Else
                node.NodeIcon = CType(GetDeviceNodeIcon(), Image)
            End If
        End If

        '添加事件
        RemoveHandler mainApp.MainTreeView.DischargeButtonClick, AddressOf OnDischargeButtonClick
        ' Remove-then-add keeps a single subscription when this method runs more than once.
        AddHandler mainApp.MainTreeView.DischargeButtonClick, AddressOf OnDischargeButtonClick
    End Sub
#End Region
End Class
End Namespace
