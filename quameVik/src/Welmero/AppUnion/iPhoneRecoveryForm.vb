' Shows the identity of a device in recovery mode and lets the user take it out of that mode.
' SetInterface sets the captions from the Language table, and InitControls replaces the value
' labels with data from the last entry in tbDeviceCache, including a product name, a color and a
' production week decoded from the serial number. InitTreeNodeIcon adds a node for the device,
' keyed by its serial number, under a shared "DeviceNode" group in the main tree, and hooks the
' tree's discharge button so that it ends recovery the same way btn_ExitRecovery does. Closing the
' form removes that node, removes the group once it is empty, and moves the selection to a
' remaining device.
Namespace Welmero.AppUnion
Partial Public Class iPhoneRecoveryForm
    Inherits Welmero.Components.tbBaseGuiForm
    ''' <summary>
    ''' Host application that supplies Language, MainTreeView and RemovefromMainContainer, all of
    ''' which are used below without a check for Nothing.
    ''' </summary>
    Dim Application As Welmero.Components.IApplication
    ''' <summary>
    ''' The device in recovery. InitTreeNodeIcon and btn_ExitRecovery_Click skip their work when it
    ''' is Nothing, BeforeFormClose clears it, and RefreshBaseDeviceInfo reads it without any check.
    ''' </summary>
    Dim DeviceInfo As Welmero.Device.iPhoneRecoveryDevice
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnRefreshSale.tbText = Language.GetString("AppUnion_iPhoneRecoveryForm_Detect")
        Me.btnCheckSale.tbText = Language.GetString("AppUnion_iPhoneRecoveryForm_Able_OnSale_Of")
        Me.btn_EntryRecovery.tbText = Language.GetString("AppUnion_iPhoneRecoveryForm_Enter_RecoveryMode")
        Me.btn_ExitRecovery.tbText = Language.GetString("AppUnion_iPhoneRecoveryForm_Exit_RecoveryMode")
        ' Each key label joins two localized strings, so each part can be translated on its own.
        Me.lblColorKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Color") & Language.GetString("AppUnion_iPhoneRecoveryForm_Color")
        Me.lblSaleKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_SaleVersion") & Language.GetString("AppUnion_iPhoneRecoveryForm_Version")
        Me.lblNameKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_ProductName") & Language.GetString("AppUnion_iPhoneRecoveryForm_ProductName")
        Me.lblSerialKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_SerialNumber") & Language.GetString("AppUnion_iPhoneRecoveryForm_IMEI")
        Me.lblProductTypeKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_DeviceType") & Language.GetString("AppUnion_iPhoneRecoveryForm_Device_OS_BuildVersion")
        Me.lblModelNumberKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_ModelNumber") & Language.GetString("AppUnion_iPhoneRecoveryForm_Device_ModelNumber")
        ' The value labels start out with placeholder captions. RefreshBaseDeviceInfo replaces
        ' them only when a cached device entry exists.
        Me.lblSaleValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_SaleVersion")
        Me.lblColorValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Color")
        Me.lblProductTypeValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_OS_BuildVersion")
        Me.lblProductVersionValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_OS_Version")
        Me.lblActivationStateValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Activated")
        Me.lblModelNumberValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_ModelNumber")
        Me.lblActivationStateKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_ActivationState") & Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Activated")
        Me.lblProductVersionKey.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_OSVersion") & Language.GetString("AppUnion_iPhoneRecoveryForm_Device_OS_Version")
        Me.Label1.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_RecoveryMode_Description")
        Me.lblDeviceDetailInfo.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_NOT_Detect_Device")
    End Sub

    ''' <summary>
    ''' Builds this form's tree node before any of the other work below, and exits early when
    ''' DeviceInfo is Nothing, so no node is created and no handler is attached.
    ''' </summary>
    Private Sub InitTreeNodeIcon()
        Dim DeviceCache As Welmero.CoreFoundation.tbDeviceInfo
        Dim deviceNode As Welmero.Components.tbTreeNode
        Dim _Node As Welmero.Components.tbTreeNode

        Me.CanbeMove = False
        ' Language must be taken from Application first, because both the group caption below and
        ' the form's other lookups read it.
        Language = Application.Language
        If DeviceInfo Is Nothing Then
            Exit Sub
        End If
        ' The form name becomes the device serial number. BeforeFormClose and
        ' OnDischargeButtonClick later use this name to find the device's node.
        Me.Name = DeviceInfo.SerialNumber
        deviceNode = Application.MainTreeView.Nodes("DeviceNode")
        If deviceNode Is Nothing Then
            deviceNode = Application.MainTreeView.Nodes.Add(2, "DeviceNode", Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Status_List"), True)
        End If
        ' If a node for this serial already exists, the earlier entry is removed from the main
        ' container before a new child node with the same key is added.
        _Node = deviceNode.ChildNodes(Me.Name)
        If _Node IsNot Nothing Then
            Application.RemovefromMainContainer(Me.Name)
        End If

        ' The icon and caption come from the most recently cached device, not from DeviceInfo.
        ' With no cache entry the node gets an empty caption and the plain iPhone icon.
        DeviceCache = CoreFoundation.tbDeviceCache.GetInstanse().GetLastDeviceInfo()
        If DeviceCache Is Nothing Then
            _Node = deviceNode.ChildNodes.Add(Me.Name, "", False)
            _Node.ShowDischarge = True
            _Node.NodeIcon = My.Resources.TreeNode_iPhone
        Else
            _Node = deviceNode.ChildNodes.Add(Me.Name, DeviceCache.PhoneName, False)
            _Node.ShowDischarge = True
            ' Lower-casing makes the prefix checks case-insensitive, so "iPad2,1" and "iPhone4,1"
            ' both match.
            Dim productType As String = DeviceCache.ProductType.ToLower()
            If productType.StartsWith("ipad") Then
                _Node.NodeIcon = My.Resources.TreeNode_iPad
            ElseIf productType.StartsWith("iphone4") Then
                _Node.NodeIcon = My.Resources.TreeNode_iPhone4
            Else
                _Node.NodeIcon = My.Resources.TreeNode_iPhone
            End If
        End If
        ' Removing the handler before adding it keeps exactly one subscription, even when this
        ' method runs more than once for the same form.
        RemoveHandler Application.MainTreeView.DischargeButtonClick, AddressOf Me.OnDischargeButtonClick
        AddHandler Application.MainTreeView.DischargeButtonClick, AddressOf Me.OnDischargeButtonClick
    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        RefreshBaseDeviceInfo()
    End Sub

    ''' <summary>
    ''' Removes this device's child node, then removes the group node once it has no children left,
    ''' so an empty "DeviceNode" heading never stays in the tree.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        Dim _Node As Welmero.Components.tbTreeNode = Nothing
        Dim deviceNode As Welmero.Components.tbTreeNode = Nothing
        Dim firstNode As Welmero.Components.tbTreeNode = Nothing
        MyBase.BeforeFormClose(pblnCancelClose)
        _Node = Application.MainTreeView.Nodes("DeviceNode")
        If _Node IsNot Nothing Then
            deviceNode = _Node.ChildNodes.Item(Me.Name)
            If deviceNode IsNot Nothing Then
                deviceNode.Remove()
            End If
            If _Node.ChildNodes Is Nothing OrElse _Node.ChildNodes.Count = 0 Then
                _Node.Remove()
            End If
        End If
        ' The check is a prefix match on the selected node's name. When this device was selected,
        ' the first remaining device node is selected in its place, and if none is left the
        ' selection is not changed.
        If Application.MainTreeView.SelectedNode.Name.StartsWith(Me.Name) Then
            firstNode = Application.MainTreeView.Nodes("DeviceNode")
            If firstNode IsNot Nothing AndAlso firstNode.ChildNodes.Count > 0 Then
                firstNode.ChildNodes(0).Select()
            End If
        End If
        ' After DeviceInfo is cleared, a late exit-recovery click or discharge click does nothing.
        DeviceInfo = Nothing
    End Sub

  
    ''' <summary>
    ''' 刷新设备基本信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshBaseDeviceInfo()
        Dim DeviceCache As Welmero.CoreFoundation.tbDeviceInfo
        Me.lblSerialValue.Text = DeviceInfo.SerialNumber
        DeviceCache = CoreFoundation.tbDeviceCache.GetInstanse().GetLastDeviceInfo
        If DeviceCache Is Nothing Then
            Exit Sub
        End If
        Me.lblNameValue.Text = DeviceCache.PhoneName
        Me.pbDevice.Image = GetNodeIconF(DeviceCache.ProductType, DeviceCache.PhonoeColor)
        ' Joins raw type, friendly name and build. For example, "iPhone2,1" shows as "iPhone2,1
        ' iPhone 3GS" followed by the build, while an unmapped type appears twice.
        Me.lblProductTypeValue.Text = String.Format("{0} {1} {2}", DeviceCache.ProductType, GetiPhoneRecoveryProductName(DeviceCache.ProductType), DeviceCache.BuildVersion)
        ' The localized prefix is followed by the formatted string from GetProductionDate, which
        ' is empty when the serial has six characters or fewer.
        Me.lblProductVersionValue.Text = String.Format(Language.GetString("AppUnion_iPhoneRecoveryForm_Production_Date") & " {0}", GetProductionDate(DeviceCache.SerialNumber))
        Me.lblActivationStateValue.Text = Language.GetString("AppUnion_iPhoneRecoveryForm_Device_Activated")
        Me.lblModelNumberValue.Text = String.Format("{0} {1}", DeviceCache.ModelNumber, DeviceCache.RegionInfo)
        Me.lblSerialValue.Text = DeviceCache.SerialNumber
        Me.lblColorValue.Text = GetDeviceColor(DeviceCache.PhonoeColor)
    End Sub
    Private Sub OnDischargeButtonClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_DischargeButtonClick_EventArgs)
        ' A discharge click on this device's own node is treated exactly like the exit-recovery
        ' button; a click on any other node is not for this form.
        If e.Node.Name <> Me.Name Then Exit Sub
        btn_ExitRecovery_Click(Me.btn_ExitRecovery, New System.EventArgs())
    End Sub
    Private Sub btn_ExitRecovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ExitRecovery.Click
        If DeviceInfo IsNot Nothing Then
            DeviceInfo.exitRecovery()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' 获取设备Logo图标
    ''' </summary>
    ''' <param name="ProductType">设备型号</param>
    ''' <param name="color">设备颜色</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNodeIconF(ByVal ProductType As String, ByVal color As String) As Image
        ' The plain iPhone image is the fallback for every type not matched below, including
        ' "iphone3" types.
        Dim _deviceIamge As Image
        _deviceIamge = My.Resources.Device_iPhone
        ' Prefixes are matched case-insensitively. "iphone4" also covers "iphone4,1". The white
        ' image is chosen only when color equals the white code "0".
        ProductType = ProductType.ToLower
        If ProductType.StartsWith("ipad") Then
            _deviceIamge = My.Resources.Device_iPad
        ElseIf ProductType.StartsWith("ipod") Then
            _deviceIamge = My.Resources.Device_iPod
        ElseIf ProductType.StartsWith("iphone1,1") Then
            _deviceIamge = My.Resources.Device_iPhone
        ElseIf ProductType.StartsWith("iphone1,2") Then
            _deviceIamge = My.Resources.Device_iPhone3GS
        ElseIf ProductType.StartsWith("iphone2,1") Then
            _deviceIamge = My.Resources.Device_iPhone3GS
        ElseIf ProductType.StartsWith("iphone4") Then
            ' IIf evaluates both resources before it picks one, and returns Object, which is
            ' converted back to Image on assignment.
            _deviceIamge = IIf(color = "0", My.Resources.Device_iPhone4_White, My.Resources.Device_iPhone4_Black)
        End If
        Return _deviceIamge
    End Function
    ''' <summary>
    '''获取设备型号信息
    ''' </summary>
    ''' <param name="ProductType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetiPhoneRecoveryProductName(ByVal ProductType As String) As String
        ' Unlike GetNodeIconF, these prefix checks are case-sensitive, so "iphone3,1" is not
        ' matched and is returned unchanged by the Else branch.
        Dim name As String = ""
        If String.IsNullOrEmpty(ProductType) Then
            Return name
        End If
        If ProductType.StartsWith("iPhone1,1") Then
            name = "iPhone"
        ElseIf ProductType.StartsWith("iPhone1,2") Then
            name = "iPhone 3G"
        ElseIf ProductType.StartsWith("iPhone2,1") Then
            name = "iPhone 3GS"
        ElseIf ProductType.StartsWith("iPhone3,1") Then
            name = "iPhone 4"
        ElseIf ProductType.StartsWith("iPad") Then
            name = "iPad"
        Else
            name = ProductType
        End If
        Return name
    End Function

    ''' <summary>
    ''' 获取生产日期
    ''' </summary>
    ''' <param name="SerialNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetProductionDate(ByVal SerialNumber As String) As String
        Dim _ver As String = ""
        Dim _chars As Char()
        Dim _yearChar As Char
        Dim _week As String

        If String.IsNullOrEmpty(SerialNumber) Then
            Return _ver
        End If
        _chars = SerialNumber.ToCharArray()
        ' The serial needs at least six characters. Characters at index 2, 3 and 4 hold the year
        ' digit and the two-digit week.
        If _chars Is Nothing OrElse _chars.Length <= 5 Then
            Return _ver
        End If
        _yearChar = _chars(2)
        _week = CStr(_chars(3)) & CStr(_chars(4))
        ' This is a string comparison on one character. Digits 6 to 9 get the prefix "200", and
        ' digits 0 to 5 get "201", which gives a four-character year.
        If CStr(_yearChar) > "5" Then
            _ver = "200" & CStr(_yearChar)
        Else
            _ver = "201" & CStr(_yearChar)
        End If
        ' The localized format receives the year as {0}, the raw week text as {1} and the computed
        ' calendar date as {2}.
        _ver = String.Format(Language.GetString("AppUnion_iPhoneRecoveryForm_Format_Production_Date"), _ver, _week, GetRecoveryModelInfo(_ver, _week))
        Return _ver
    End Function

    ''' <summary>
    ''' 获取设备颜色
    ''' </summary>
    ''' <param name="vcol">设备颜色</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDeviceColor(ByVal vcol As String) As String
        Dim _col As String = ""
        ' Only the codes "0" and "1" are recognized. Any other value, including Nothing, gives the
        ' localized "unknown" text.
        Select Case vcol
            Case "0"
                _col = Language.GetString("AppUnion_iPhoneRecoveryForm_Color_White")
            Case "1"
                _col = Language.GetString("AppUnion_iPhoneRecoveryForm_Color_Black")
            Case Else
                _col = Language.GetString("AppUnion_iPhoneRecoveryForm_Color_Unknown")
        End Select
        Return _col
    End Function
    ''' <summary>
    ''' Turns a year string and a week count into a date by adding that many weeks to January 1. For
    ''' example, week "15" adds 105 days. Any exception, such as a year that cannot be parsed, is
    ''' ignored and an empty string is returned.
    ''' </summary>
    Private Function GetRecoveryModelInfo(ByVal year As String, ByVal week As String) As String
        Dim _str As String = ""

        Try
            ' Val gives 0 for a week with no leading digits, which leaves the result at January 1.
            ' CDate parses the year text joined with "-01-01".
            Dim _d As Date = DateAdd(DateInterval.WeekOfYear, Val(week), CDate(Val(year) & "-01-01"))
            _str = _d.ToString("yyyy-MM-dd")
        Catch ex As Exception

        End Try
        ' The result is formatted as "yyyy-MM-dd", or is empty when the conversion failed.
        Return _str
    End Function
End Class
End Namespace
