Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The joining of the summary page's pieces: its controls (the designer file holds only their
''' declarations), the device, application and captions each piece keeps under its own name, and
''' the members the pieces call that none of them holds.
''' </summary>
Partial Public Class iPhoneSummaryForm

#Region "Controls"

    Friend WithEvents btnExitRecovery As tbButton
    Friend WithEvents btnProcessActivation As tbButton
    Friend WithEvents btnShowActivationData As tbButton
    Friend WithEvents btnDeviceDetail As tbButton
    Friend WithEvents btnOpenSavedFolder As tbButton
    Friend WithEvents btnOpenScreenshotFolder As tbButton
    Friend WithEvents btnOpenScreenshotFolder1 As tbButton
    Friend WithEvents btnQuick_Pwd As tbButton
    Friend WithEvents Btn_Notice As tbButton
    Friend WithEvents btnRepair As tbButton
    Friend WithEvents lblEcidValue As tbLabel
    Friend WithEvents lblSaleRegionValue As tbLabel
    Friend WithEvents lblFirmwareValue As tbLabel
    Friend WithEvents lblBasebandValue As tbLabel
    Friend WithEvents lblPurchaseDate As tbLabel
    Friend WithEvents lblDiskValue As tbLabel
    Friend WithEvents lblDeviceName As tbLabel
    Friend WithEvents lblSalesArea As tbLabel
    Friend WithEvents lblRepairValue As tbLabel
    Friend WithEvents lblIsInServicePeriod As tbLabel
    Friend WithEvents lblServiceExpireDate As tbLabel
    Friend WithEvents lblWarrantyStatus As tbLabel
    Friend WithEvents grpInfo As GroupBox
    Friend WithEvents pnlChangeNameValue As tbPanel
    Friend WithEvents tweakFlowPanel As FlowLayoutPanel
    Friend WithEvents pnlUpgrade As UpgradePanel

    ''' <summary>A panel with a title line (the upgrade notice of the summary page).</summary>
    Friend Class UpgradePanel
        Inherits tbPanel

        Public ReadOnly lblTitle As tbLabel

        Public Sub New()
            lblTitle = New tbLabel()
            lblTitle.AutoSize = True
            lblTitle.BackColor = Color.Transparent
            Me.Controls.Add(lblTitle)
        End Sub

        ''' <summary>Centres the title in the panel after its text changed.</summary>
        Public Sub ResetLayout()
            lblTitle.Location = New Point(Math.Max(0, (Me.Width - lblTitle.Width) \ 2), Math.Max(0, (Me.Height - lblTitle.Height) \ 2))
        End Sub
    End Class

    Private Function NewLabel(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As tbLabel
        Dim label As New tbLabel()
        label.Name = name
        label.AutoSize = False
        label.Location = New Point(x, y)
        label.Size = New Size(width, 18)
        label.BackColor = Color.Transparent
        label.ForeColor = Color.FromArgb(64, 64, 64)
        Return label
    End Function

    Private Function NewButton(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As tbButton
        Dim button As New tbButton()
        button.Name = name
        button.Location = New Point(x, y)
        button.Size = New Size(width, 23)
        button.BackColor = Color.Transparent
        button.tbImageMouseDown = My.Resources.button_mousedown
        button.tbImageMouseHover = My.Resources.button_mousemove
        Return button
    End Function

    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        Me.pbDevice = New PictureBox()
        Me.pbDevice.Name = "pbDevice"
        Me.pbDevice.Location = New Point(20, 20)
        Me.pbDevice.Size = New Size(160, 260)
        Me.pbDevice.SizeMode = PictureBoxSizeMode.Zoom
        Me.pbDevice.BackColor = Color.Transparent

        ' The device's base values: name (editable), model, system, serial, colour ...
        Me.pnlBase = New Panel()
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Location = New Point(200, 16)
        Me.pnlBase.Size = New Size(540, 300)
        Me.pnlBase.BackColor = Color.White
        Me.grpInfo = New GroupBox()
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Location = New Point(0, 0)
        Me.grpInfo.Size = New Size(300, 30)
        Me.grpInfo.Visible = False
        Me.lblNameValue = NewLabel("lblNameValue", 0, 4, 300)
        Me.lblNameValue.Font = New Font(Me.Font.FontFamily, 12.0!, FontStyle.Bold)
        Me.lblNameValue.Size = New Size(300, 24)
        Me.btnChangeDeviceName = NewButton("btnChangeDeviceName", 304, 4, 70)
        Me.pnlChangeDeviceName = New tbPanel()
        Me.pnlChangeDeviceName.Name = "pnlChangeDeviceName"
        Me.pnlChangeDeviceName.Location = New Point(0, 2)
        Me.pnlChangeDeviceName.Size = New Size(460, 28)
        Me.pnlChangeDeviceName.Visible = False
        Me.pnlChangeNameValue = Me.pnlChangeDeviceName
        Me.txtNameValue = New tbTextBox()
        Me.txtNameValue.Name = "txtNameValue"
        Me.txtNameValue.Location = New Point(0, 2)
        Me.txtNameValue.Size = New Size(300, 22)
        Me.txtNameValue.Visible = False
        Me.btnChangeOK = NewButton("btnChangeOK", 304, 2, 70)
        Me.btnChangeCancel = NewButton("btnChangeCancel", 378, 2, 70)
        Me.pnlChangeDeviceName.Controls.Add(Me.txtNameValue)
        Me.pnlChangeDeviceName.Controls.Add(Me.btnChangeOK)
        Me.pnlChangeDeviceName.Controls.Add(Me.btnChangeCancel)
        Me.lblDeviceName = NewLabel("lblDeviceName", 0, 32, 260)
        Me.lblDeviceName.Visible = False
        Me.lblProductTypeValue = NewLabel("lblProductTypeValue", 0, 34, 520)
        Me.lblProductVersionValue = NewLabel("lblProductVersionValue", 0, 56, 520)
        Me.lblSerialValue = NewLabel("lblSerialValue", 0, 78, 260)
        Me.lblSerialValue.Cursor = Cursors.Hand
        Me.lblEcidValue = NewLabel("lblEcidValue", 270, 78, 250)
        Me.lblColorValue = NewLabel("lblColorValue", 0, 100, 260)
        Me.lblJailbreakValue = NewLabel("lblJailbreakValue", 270, 100, 250)
        Me.lblFirmwareValue = NewLabel("lblFirmwareValue", 0, 122, 260)
        Me.lblBasebandValue = NewLabel("lblBasebandValue", 270, 122, 250)
        Me.lblActivationDate = NewLabel("lblActivationDate", 0, 144, 260)
        Me.lblProductionDate = NewLabel("lblProductionDate", 270, 144, 250)
        Me.lblPurchaseDate = NewLabel("lblPurchaseDate", 0, 166, 260)
        Me.lblOverProtectionDate = NewLabel("lblOverProtectionDate", 270, 166, 250)
        Me.lblSaleValue = NewLabel("lblSaleValue", 0, 188, 260)
        Me.lblSaleRegionValue = NewLabel("lblSaleRegionValue", 270, 188, 250)
        Me.lblSalesArea = NewLabel("lblSalesArea", 0, 210, 260)
        Me.lblDiskValue = NewLabel("lblDiskValue", 270, 210, 250)
        Me.lblWarrantyStatus = NewLabel("lblWarrantyStatus", 0, 232, 260)
        Me.lblIsInServicePeriod = NewLabel("lblIsInServicePeriod", 270, 232, 250)
        Me.lblServiceExpireDate = NewLabel("lblServiceExpireDate", 0, 254, 260)
        Me.lblRubbishValue = NewLabel("lblRubbishValue", 270, 254, 250)
        Me.btnRefreshSale = NewButton("btnRefreshSale", 0, 276, 90)
        Me.btnRefreshSale.Visible = False
        Me.btnCheckSale = NewButton("btnCheckSale", 94, 276, 90)
        Me.btnCopySerialKey = NewButton("btnCopySerialKey", 188, 276, 90)
        Me.btnCopySerialKey.Visible = False
        Me.tweakFlowPanel = New FlowLayoutPanel()
        Me.tweakFlowPanel.Name = "tweakFlowPanel"
        Me.tweakFlowPanel.Location = New Point(282, 276)
        Me.tweakFlowPanel.Size = New Size(250, 24)
        Me.pnlBase.Controls.AddRange(New Control() {Me.grpInfo, Me.pnlChangeDeviceName, Me.lblNameValue, Me.btnChangeDeviceName, Me.lblDeviceName,
            Me.lblProductTypeValue, Me.lblProductVersionValue, Me.lblSerialValue, Me.lblEcidValue, Me.lblColorValue, Me.lblJailbreakValue,
            Me.lblFirmwareValue, Me.lblBasebandValue, Me.lblActivationDate, Me.lblProductionDate, Me.lblPurchaseDate, Me.lblOverProtectionDate,
            Me.lblSaleValue, Me.lblSaleRegionValue, Me.lblSalesArea, Me.lblDiskValue, Me.lblWarrantyStatus, Me.lblIsInServicePeriod,
            Me.lblServiceExpireDate, Me.lblRubbishValue, Me.btnRefreshSale, Me.btnCheckSale, Me.btnCopySerialKey, Me.tweakFlowPanel})

        ' What the device offers to do: copy or save the info, clean caches, recovery.
        Me.pnlBottom = New tbPanel()
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Location = New Point(20, 330)
        Me.pnlBottom.Size = New Size(720, 30)
        Me.btnCopyInfo = NewButton("btnCopyInfo", 0, 3, 90)
        Me.btnSaveAs = NewButton("btnSaveAs", 94, 3, 90)
        Me.btnClearRubbish = NewButton("btnClearRubbish", 188, 3, 110)
        Me.btnRefreshCache = NewButton("btnRefreshCache", 302, 3, 90)
        Me.btnRefreshCache.Visible = False
        Me.btn_EntryRecovery = NewButton("btn_EntryRecovery", 396, 3, 110)
        Me.btnExitRecovery = NewButton("btnExitRecovery", 510, 3, 100)
        Me.btnJailbreak = NewButton("btnJailbreak", 614, 3, 100)
        Me.btnDeviceDetail = NewButton("btnDeviceDetail", 614, 3, 100)
        Me.btnDeviceDetail.Visible = False
        Me.btnProcessActivation = NewButton("btnProcessActivation", 0, 3, 90)
        Me.btnProcessActivation.Visible = False
        Me.btnShowActivationData = NewButton("btnShowActivationData", 0, 3, 90)
        Me.btnShowActivationData.Visible = False
        Me.btnOpenSavedFolder = NewButton("btnOpenSavedFolder", 0, 3, 90)
        Me.btnOpenSavedFolder.Visible = False
        Me.pnlBottom.Controls.AddRange(New Control() {Me.btnCopyInfo, Me.btnSaveAs, Me.btnClearRubbish, Me.btnRefreshCache, Me.btn_EntryRecovery,
            Me.btnExitRecovery, Me.btnJailbreak, Me.btnDeviceDetail, Me.btnProcessActivation, Me.btnShowActivationData, Me.btnOpenSavedFolder})

        ' The capacity bar.
        Me.tbCapacity = New tbDeviceCapacity()
        Me.tbCapacity.Name = "tbCapacity"
        Me.tbCapacity.Location = New Point(20, 370)
        Me.tbCapacity.Size = New Size(620, 46)
        Me.btnRefreshCapacity = NewButton("btnRefreshCapacity", 650, 380, 90)

        ' The screen of the device: a picture (preview), browse, share.
        Me.pnlScreenshot = New tbPanel()
        Me.pnlScreenshot.Name = "pnlScreenshot"
        Me.pnlScreenshot.Location = New Point(20, 286)
        Me.pnlScreenshot.Size = New Size(160, 30)
        Me.btnScreenshot = NewButton("btnScreenshot", 0, 3, 38)
        Me.btnScreenshot.tbIconImage = My.Resources.icon_checked
        Me.btnScreenshotSetUp = NewButton("btnScreenshotSetUp", 40, 3, 38)
        Me.btnScreenshotPlay = NewButton("btnScreenshotPlay", 80, 3, 38)
        Me.btnScreenshotWeiBo = NewButton("btnScreenshotWeiBo", 120, 3, 38)
        Me.btnOpenScreenshotFolder = NewButton("btnOpenScreenshotFolder", 120, 3, 38)
        Me.btnOpenScreenshotFolder.Visible = False
        Me.btnOpenScreenshotFolder1 = NewButton("btnOpenScreenshotFolder1", 120, 3, 38)
        Me.btnOpenScreenshotFolder1.Visible = False
        Me.btnQuick_Pwd = NewButton("btnQuick_Pwd", 120, 3, 38)
        Me.btnQuick_Pwd.Visible = False
        Me.Btn_Notice = NewButton("Btn_Notice", 120, 3, 38)
        Me.Btn_Notice.Visible = False
        Me.pnlScreenshot.Controls.AddRange(New Control() {Me.btnScreenshot, Me.btnScreenshotSetUp, Me.btnScreenshotPlay, Me.btnScreenshotWeiBo,
            Me.btnOpenScreenshotFolder, Me.btnOpenScreenshotFolder1, Me.btnQuick_Pwd, Me.Btn_Notice})
        Me.munSetUp = New ContextMenuStrip(Me.components)
        Me.tsmiScreenshot = New ToolStripMenuItem()
        Me.tsmiScreenshotShell = New ToolStripMenuItem()
        Me.munSetUp.Items.AddRange(New ToolStripItem() {Me.tsmiScreenshot, Me.tsmiScreenshotShell})
        Me.lblDownloadProgress = NewLabel("lblDownloadProgress", 20, 318, 300)
        Me.lblDownloadProgress.Visible = False

        ' The tabs below: the detailed values and the repair tools.
        Me.tabMain = New tbTabPanel()
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Location = New Point(20, 420)
        Me.tabMain.Size = New Size(720, 150)
        Me.tabMain.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.pnlDetail = New tbPanel()
        Me.pnlDetail.Name = "pnlDetail"
        Me.txtDetail = New tbRichTextBox()
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.Dock = DockStyle.Fill
        Me.txtDetail.BorderStyle = BorderStyle.None
        Me.pnlDetail.Controls.Add(Me.txtDetail)
        Me.pnlTools = New tbPanel()
        Me.pnlTools.Name = "pnlTools"
        Me.btnRepare = NewButton("btnRepare", 10, 10, 110)
        Me.lblRepare = NewLabel("lblRepare", 130, 14, 560)
        Me.btnRepareDescription = NewButton("btnRepareDescription", 130, 34, 560)
        Me.btnRepareDownload = NewButton("btnRepareDownload", 10, 64, 110)
        Me.lblRepareDownload = NewLabel("lblRepareDownload", 130, 68, 560)
        Me.btnRepareDownloadDescription = NewButton("btnRepareDownloadDescription", 130, 88, 560)
        Me.btnRepair = Me.btnRepare
        Me.lblRepairValue = NewLabel("lblRepairValue", 10, 118, 560)
        Me.btnBackup = NewButton("btnBackup", 600, 118, 90)
        Me.pnlTools.Controls.AddRange(New Control() {Me.btnRepare, Me.lblRepare, Me.btnRepareDescription, Me.btnRepareDownload, Me.lblRepareDownload,
            Me.btnRepareDownloadDescription, Me.lblRepairValue, Me.btnBackup})
        Me.pnlTools.Visible = False
        Me.pnlDetail.Visible = False
        Me.pnlUpgrade = New UpgradePanel()
        Me.pnlUpgrade.Name = "pnlUpgrade"
        Me.pnlUpgrade.Location = New Point(200, 0)
        Me.pnlUpgrade.Size = New Size(540, 16)
        Me.pnlUpgrade.Visible = False

        Me.main_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.checktbTui_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.checktbTui_Timer.Interval = 10000
        Me.bgwCheckTuiMC = New System.ComponentModel.BackgroundWorker()

        Me.Controls.AddRange(New Control() {Me.pbDevice, Me.pnlBase, Me.pnlBottom, Me.tbCapacity, Me.btnRefreshCapacity, Me.pnlScreenshot,
            Me.lblDownloadProgress, Me.tabMain, Me.pnlUpgrade})
        Me.BackColor = Color.White
        Me.ClientSize = New Size(760, 580)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Name = "iPhoneSummaryForm"
        Me.ResumeLayout(False)

        ' The handlers the pieces wrote without a Handles clause.
        AddHandler Me.btnScreenshot.Click, AddressOf Me.ScreenshotStripButton_Click
        AddHandler Me.btnScreenshotPlay.Click, AddressOf Me.btnScreenshot_Click
        AddHandler Me.btnScreenshotWeiBo.Click, AddressOf Me.btnScreenshotWeiBo_Click
        AddHandler Me.tsmiScreenshot.Click, AddressOf Me.tsmiScreenshot_CheckChanged
        AddHandler Me.tsmiScreenshotShell.Click, AddressOf Me.tsmiScreenshotShell_CheckedChanged
        AddHandler Me.btnRefreshCapacity.Click, AddressOf Me.btnRefreshCapacity_Click
        AddHandler Me.btnSaveAs.Click, AddressOf Me.btnOk_Click
        AddHandler Me.btnExitRecovery.Click, AddressOf Me.btn_EntryRecovery_Click
        AddHandler Me.btnChangeOK.Click, AddressOf Me.btnChangeOK_Click
        AddHandler Me.txtNameValue.KeyDown, AddressOf Me.txtNameValue_KeyDown
        AddHandler Me.btnBackup.Click, AddressOf Me.btnIntelligenceBackup_Click
        AddHandler Me.bgwCheckTuiMC.DoWork, AddressOf Me.bgwCheckTuiMC_DoWork
        AddHandler Me.btnDeviceDetail.Click, AddressOf Me.OpenDeviceInfoPage
        AddHandler Me.btnOpenScreenshotFolder.Click, AddressOf Me.OpenScreenshotFolder
        AddHandler Me.btnOpenScreenshotFolder1.Click, AddressOf Me.OpenScreenshotFolder
        AddHandler Me.btnOpenSavedFolder.Click, AddressOf Me.OpenScreenshotFolder
    End Sub

#End Region

#Region "One device, one application"

    Private ReadOnly Property CurrentDevice() As iPhoneDevice
        Get
            Return mDevice
        End Get
    End Property

    ''' <summary>The first tab: the device's base values.</summary>
    Private ReadOnly Property WelmeroView() As Control
        Get
            Return pnlBase
        End Get
    End Property

    ''' <summary>
    ''' The pieces keep the device, the recovery device, the application and the captions under
    ''' their own names; they all get what the constructor was given.
    ''' </summary>
    Private Sub JoinFields()
        physicalDevice = mDevice : pDevice = mDevice : _iPhoneDevice = mDevice : device = mDevice : iPhone = mDevice : mi_iPhoneDevice = mDevice
        recoveryDevice = mRecoveryDevice : pRecoveryDevice = mRecoveryDevice : mi_iPhoneDeviceRecovery = mRecoveryDevice
        mainApp = mApplication : iApp = mApplication : iphoneApplication = mApplication : App = mApplication : MyApp = mApplication : mi_App = mApplication
        isRecoveryMode = isRecoverMode : mIsRecoveryMode = isRecoverMode
        infoToolTip = mToolTip : mtt = mToolTip
        deviceInfoText = New System.Text.StringBuilder() : msb = deviceInfoText
        summaryDeviceInfo = mDeviceInfo : deviceInfo = mDeviceInfo : m_pstrDeviceInfo = mDeviceInfo
        If mDevice IsNot Nothing Then
            capacityShow = quameVik.DeviceCapacityShow.GetInstance(mDevice)
            mCapacityShow = capacityShow : m_deviceCapacity = capacityShow
            RemoveHandler capacityShow.CapacityCallback, AddressOf OnCapacityLoaded
            AddHandler capacityShow.CapacityCallback, AddressOf OnCapacityLoaded
        End If
        JoinCaptions()
    End Sub

    ''' <summary>Each piece shows its values after a caption of its own; they are the same captions.</summary>
    Private Sub JoinCaptions()
        CustomVariables()
        Dim name As String = Language.GetString("Summary.DeviceName") & ": "
        Dim model As String = Language.GetString("Summary.ProductType") & ": "
        Dim activation As String = Language.GetString("Summary.ActivationDate") & ": "
        Dim jailbreak As String = Language.GetString("Summary.Jailbreak") & ": "
        Dim serial As String = Language.GetString("Summary.SerialNumber") & ": "
        Dim version As String = Language.GetString("Summary.ProductVersion") & ": "
        Dim color As String = Language.GetString("Summary.Color") & ": "
        Dim repair As String = Language.GetString("Summary.Repair") & ": "
        Dim purchase As String = Language.GetString("Summary.PurchaseDate") & ": "
        Dim firstUse As String = Language.GetString("Summary.FirstUseDate") & ": "
        Dim protection As String = Language.GetString("Summary.ProtectionDate") & ": "
        Dim sale As String = Language.GetString("Summary.SaleCountry") & ": "
        nameCaption = name
        productTypeCaption = model : mProductTypeCaption = model
        activationCaption = activation : mActivationCaption = activation : mActivationDateCaption = activation : activationDateCaption = activation : activationDatePrefix = activation
        jailbreakCaption = jailbreak : mJailbreakCaption = jailbreak
        serialCaption = serial : mSerialCaption = serial
        versionCaption = version : mFirmwareCaption = Language.GetString("Summary.FirmwareVersion") & ": "
        mBasebandCaption = Language.GetString("Summary.BasebandVersion") & ": "
        colorCaption = color : mColorCaption = color
        repairCaption = repair
        purchaseCaption = purchase
        protectionCaption = protection : mProtectionCaption = protection
        saleCaption = sale : mSaleRegionCaption = sale
        warrantyStatusPrefix = Language.GetString("Summary.WarrantyStatus") & ": "
        serviceExpirePrefix = Language.GetString("Summary.InService") & ": "
        serviceExpireDatePrefix = Language.GetString("Summary.ServiceExpireDate") & ": "
        productTypeValue = ""
        detailExtraInfo = firstUse
    End Sub

    Private Sub Initialize4RecoverMode()
        Me.JoinFields()
        Me.btn_EntryRecovery.Visible = False
        Me.InitDeviceNodeAndInfo()
        Me.mFillSummary()
    End Sub

#End Region

#Region "Loading the summary"

    ''' <summary>Reads the device's values into the labels and the detail text, and its capacity.</summary>
    Private Sub LoadSummary()
        If mDevice Is Nothing Then
            Return
        End If
        Me.bWorking = mDevice.StartScreenshot()
        Me.IsLoadScreenshotImage = Me.bWorking
        Me._threadScreenShotsExit = True
        Me.txtDetail.Clear()
        Me.ShowDeviceInfo(mDeviceInfo, "", 0)
        Me.ShowDeviceDetail(mDeviceInfo, "", 11)
        Me.lblNameValue.Text = mDevice.DeviceName
        Me.txtNameValue.Text = mDevice.DeviceName
        Me.grpInfo.Text = mDevice.DeviceName
        Me.ShowRepairState()
        Me.lblDiskValue.Text = Language.GetString("Summary.Capacity") & ": " & Utility.FormatFileSize(mDevice.GetDeviceUsageCapacity(CapacityInfoKey.TotalDataCapacity))
        Me.AddDeviceInfo(mDeviceInfo)
    End Sub

    Private Sub RefreshDeviceInfo(ByVal blnRefresh As Boolean)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Boolean)(AddressOf RefreshDeviceInfo), blnRefresh)
            Return
        End If
        Me.LoadSummary()
    End Sub

    Private Sub RefreshCapacityInfo()
        Me.btnClearRubbish.Enabled = True
        If Me.capacityShow IsNot Nothing Then
            Me.capacityShow.LoadCapacity(True)
        End If
    End Sub

    Private Sub OnCapacityLoaded(ByVal sender As Object, ByVal e As quameVik.DeviceCapacityArgs)
        Me.btnRefreshCapacity.Enabled = True
        Me.ShowCapacity(sender, e)
    End Sub

    ''' <summary>The user's home as the device's file service names it: its Library/Caches is cleared.</summary>
    Private Function GetRubbishRootPath() As String
        Return If(Me.pDevice.Jailbreaked, Me.pDevice.iPath.Mobile, Me.pDevice.iPath.Media)
    End Function

    Private Function CreateDefaultSalesInfo() As SalesInfoPara
        Dim info As New SalesInfoPara()
        info.PurchaseDate = ""
        info.LastUnbrickDate = ""
        info.CovEndDate = ""
        info.PurchCountry = ""
        Return info
    End Function

    Private Sub SetProgressStatus(ByVal capacity As tbDeviceCapacity)
        capacity.TotalCapacity.Text = Language.GetString("Summary.Capacity")
        capacity.PhotoCapacity.Text = Language.GetString("照片库")
        capacity.CameraCapacity.Text = Language.GetString("Summary.Camera")
        capacity.JailbreakCapacity.Text = Language.GetString("Summary.Jailbreak")
    End Sub

    Private Sub SetLoadingState(ByVal loading As Boolean)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Boolean)(AddressOf SetLoadingState), loading)
            Return
        End If
        Me.btnRefreshSale.Enabled = Not loading
        Me.btnCheckSale.Enabled = Not loading
    End Sub

    Private Sub SetSalesLoadingState(ByVal loading As Boolean)
        Me.SetLoadingState(loading)
    End Sub

    ''' <summary>Asks the maker's service when the device was sold and first used.</summary>
    Private Sub SaleInfoThread(ByRef firstUseDate As String, ByRef serviceExpireDate As String)
        Dim info As SalesInfoPara = Me.GetDevice(mDevice.SerialNumber)
        firstUseDate = info.LastUnbrickDate
        serviceExpireDate = info.CovEndDate
        IniSetting.SetSalesInfo(mDevice.UniqueDeviceID, info)
        Me.UpdateProfilelable(info)
    End Sub

    Private Sub UpdateSalesInfo(ByVal info As SalesInfoPara)
        Me.UpdateProfilelable(info)
        Me.ShowSalesInfo(info.LastUnbrickDate, info.CovEndDate)
    End Sub

    Private Sub ShowSalesInfo(ByVal firstUseDate As String, ByVal serviceExpireDate As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String, String)(AddressOf ShowSalesInfo), firstUseDate, serviceExpireDate)
            Return
        End If
        Dim expire As Date
        Me.lblActivationDate.Text = activationDatePrefix & If(firstUseDate.Length > 0, firstUseDate, Language.GetString("N/A"))
        Me.lblServiceExpireDate.Text = serviceExpireDatePrefix & If(serviceExpireDate.Length > 0, serviceExpireDate, Language.GetString("N/A"))
        If Date.TryParse(serviceExpireDate, expire) Then
            Me.lblIsInServicePeriod.Text = serviceExpirePrefix & Language.GetString(If(expire >= Date.Today, "Summary.InService.Yes", "Summary.InService.No"))
            Me.lblWarrantyStatus.Text = warrantyStatusPrefix & Language.GetString(If(expire >= Date.Today, "Summary.Warranty.Yes", "Summary.Warranty.No"))
        Else
            Me.lblIsInServicePeriod.Text = serviceExpirePrefix & Language.GetString("N/A")
            Me.lblWarrantyStatus.Text = warrantyStatusPrefix & Language.GetString("N/A")
        End If
    End Sub

    ''' <summary>Reads the device's values into the record (the detail text gets them too).</summary>
    Private Sub IPhoneDeviceInfoParse(ByVal info As tbDeviceInfo, ByVal value As String, ByVal level As Integer)
        Me.ShowDeviceDetail(info, value, level)
    End Sub

    Private Sub LoadOnlineInfo()
        Me.GetActivationDate(False)
    End Sub

    Private Delegate Sub UpdateProfileLabelHandler(ByVal info As SalesInfoPara)
    Private Delegate Sub SetRefreshStateHandler(ByVal enabled As Boolean)
    Private Delegate Sub ShowSaleValueHandler(ByVal salesValue As String, ByVal saleStatus As String)
    Private Delegate Sub SetScreenShotShowHandler(ByVal show As Boolean)
    Private Delegate Sub ImageInvoke(ByVal image As Image)

#End Region

#Region "Names of the device's values"

    ''' <summary>The picture of the device: the iPad or the iPhone one.</summary>
    Private Function GetDeviceImage(ByVal productType As String, ByVal color As String) As Image
        If productType IsNot Nothing AndAlso productType.ToLower().StartsWith("ipad") Then
            Return My.Resources.TreeNode_iPad_New
        End If
        Return My.Resources.TreeNode_iPhone_New
    End Function

    Private Function GetCommonProductType(ByVal productType As String) As String
        Return Me.GetProductTypeName(productType)
    End Function

    ''' <summary>The model's name and its product type, e.g. "iPhone 4S (iPhone4,1)".</summary>
    Private Function GetProductTypeName(ByVal productType As String) As String
        Dim name As String = Me.GetProductName(productType)
        If mDevice IsNot Nothing Then
            name = tbDeviceInfo.GetDeviceName(mDevice)
        End If
        If String.IsNullOrEmpty(productType) OrElse name = productType Then
            Return productType
        End If
        Return String.Format("{0} ({1})", name, productType)
    End Function

    Private Function GetRegionText(ByVal region As String) As String
        If String.IsNullOrEmpty(region) Then
            Return ""
        End If
        Return " " & region
    End Function

    ''' <summary>A date the device gives (ISO text) as the date shown.</summary>
    Private Function GetDateText(ByVal value As String) As String
        Dim result As Date
        If Date.TryParse(value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result) Then
            Return result.ToString("yyyy-MM-dd")
        End If
        Return If(String.IsNullOrEmpty(value), Language.GetString("N/A"), value)
    End Function

    Private Function GetColorName(ByVal color As String) As String
        Return Me.GetColorText(color)
    End Function

    Private Function GetCountryName(ByVal code As String) As String
        Try
            Return New Globalization.RegionInfo(code).DisplayName
        Catch ex As ArgumentException
            Return code
        End Try
    End Function

    ''' <summary>The text field of the rename: Enter or leaving it applies the name, cancel drops it.</summary>
    Private Sub ApplyNameChanged(ByVal cancel As Boolean)
        Me.ChangeDeviceName(cancel)
        Me.btnChangeDeviceName.Visible = True
        Me.btnChangeCancel.Visible = False
        Me.grpInfo.Text = Me.lblNameValue.Text
    End Sub

    Private Sub btnChangeOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.ApplyNameChanged(False)
    End Sub

    ''' <summary>The device's new name, read back into the label (the device raises DeviceNameChanged).</summary>
    Private Sub OnNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf OnNameChanged), sender, e)
            Return
        End If
        Me.lblNameValue.Text = mDevice.DeviceName
    End Sub

#End Region

#Region "The helpers InitControls and its recovery node call"

    Private Shared Sub JoinCaptionsOf(ByVal form As iPhoneSummaryForm)
        form.JoinCaptions()
    End Sub

    ''' <summary>Shows or hides a control.</summary>
    Private Shared Sub SetControlVisible(ByVal control As Control, ByVal visible As Boolean)
        control.Visible = visible
    End Sub

    ''' <summary>The detail tab's control.</summary>
    Private Shared Function GetDetailPanel(ByVal form As iPhoneSummaryForm) As Control
        Return form.pnlDetail
    End Function

    ''' <summary>The tools tab's control.</summary>
    Private Shared Function GetToolsPanel(ByVal form As iPhoneSummaryForm) As Control
        Return form.pnlTools
    End Function

    ''' <summary>The cache cleaning button (no applications in recovery mode).</summary>
    Private Shared Function GetClearRubbishButton(ByVal form As iPhoneSummaryForm) As Object
        Return form.btnClearRubbish
    End Function

    ''' <summary>The screenshot panel (no screen in recovery mode).</summary>
    Private Shared Function GetScreenshotPanel(ByVal form As iPhoneSummaryForm) As Object
        Return form.pnlScreenshot
    End Function

    ''' <summary>Fills the page from the recovery device.</summary>
    Private Shared Sub FillRecoverySummary(ByVal form As iPhoneSummaryForm)
        form.mFillSummary()
    End Sub

    ''' <summary>Whether the repair tools can reach the system files (the device is jailbroken).</summary>
    Private Shared Function IsJailbroken(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.Jailbreaked
    End Function

    Private Shared Function GetRepairButton(ByVal form As iPhoneSummaryForm) As Object
        Return form.btnRepare
    End Function

    Private Shared Sub SetReadOnly(ByVal box As tbRichTextBox, ByVal isReadOnly As Boolean)
        box.ReadOnly = isReadOnly
    End Sub

    ''' <summary>The key of the device's node in the tree.</summary>
    Private Shared Function GetDeviceNodeKey(ByVal device As iPhoneDevice) As Object
        Return device.Identifier
    End Function

    Private Shared Sub LoadSummaryOf(ByVal form As iPhoneSummaryForm)
        form.LoadSummary()
    End Sub

    Private Shared Sub GetActivationDateOf(ByVal form As iPhoneSummaryForm, ByVal queryOnline As Boolean)
        form.GetActivationDate(queryOnline)
    End Sub

    ''' <summary>The timer that reads the battery again.</summary>
    Private Shared Function GetBatteryTimer(ByVal form As iPhoneSummaryForm) As Object
        Return form.main_Timer
    End Function

    ''' <summary>The tab panel starts empty; InitControls adds the pages.</summary>
    Private Sub ClearTabPages()
        Me.tabMain.Pages.Clear()
    End Sub

    ''' <summary>The battery shown on the device's node (read again when refresh is set).</summary>
    Private Sub ShowNodeBattery(ByVal refresh As Boolean)
        Me.mBatteryNode = Me.deviceNode
        Me.UpdateBatteryState(refresh)
    End Sub

    Private Sub RemoveDeviceTreeNode()
        Me.RemoveDeviceNode()
    End Sub

    Private Shared Function AddTreeNode(ByVal nodes As tbTreeNodeCollection, ByVal index As Integer, ByVal name As String, ByVal text As String, ByVal isGroup As Boolean) As Object
        Return nodes.Add(index, name, text, isGroup)
    End Function

    Private Shared Sub RemoveFromMainContainer(ByVal application As IApplication, ByVal name As String)
        application.RemovefromMainContainer(name)
    End Sub

    Private Shared Function GetDeviceNodeText(ByVal info As tbDeviceInfo) As Object
        Return If(info.PhoneName.Length > 0, info.PhoneName, info.DeviceName)
    End Function

    Private Shared Function ProductTypeStartsWith(ByVal productType As String, ByVal prefix As String) As Boolean
        Return productType.StartsWith(prefix)
    End Function

    Private Shared Function GetDeviceNodeIcon() As Object
        Return My.Resources.TreeNode_iPhone_New
    End Function

    Private Sub main_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles main_Timer.Tick
        Me.UpdateBatteryState(True)
    End Sub

#End Region

#Region "Screenshot"

    ''' <summary>The folder the screenshots are saved in.</summary>
    Private Function GetScreenshotFolder() As String
        Dim path As String = IO.Path.Combine(Folder.DocumentFolder, "Screenshot")
        Folder.CheckFolder(path)
        Return path
    End Function

    Private Function CheckScreenshotEnvironment(ByVal path As String) As Boolean
        Return Directory.Exists(path) AndAlso Me.CheckScreenshotSupport(mDevice)
    End Function

    Private Function CheckScreenshotSupport(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.IsConnected AndAlso device.StartScreenshot()
    End Function

    Private Sub ShowScreenshotUnavailable()
        MessageBox.Show(Language.GetString("screenshot-iphone-no-activation"), Language.GetString("common_info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowScreenshotError()
        Me.ShowScreenshotUnavailable()
    End Sub

    ''' <summary>A black screen: the device hid its screen (it is locked or protected).</summary>
    Private Function IsBlackScreenshot(ByVal image As Image) As Boolean
        Return Me.IsScreenshotEncryption(image)
    End Function

    Private Function IsScreenshotImageValid(ByVal image As Image) As Boolean
        Return Not Me.IsScreenshotEncryption(image)
    End Function

    Private Function FormatScreenshotImage(ByVal image As Image) As Image
        Return Me.GetImg(image)
    End Function

    ''' <summary>The picture of the device's shell a screenshot is framed in (downloaded once per model).</summary>
    Private Function GetScreenshotShellImage(ByVal productType As String) As Image
        Dim folderPath As String = IO.Path.Combine(Folder.CacheFolder, "ScreenshotShell")
        Folder.CheckFolder(folderPath)
        Dim path As String = IO.Path.Combine(folderPath, productType & ".png")
        If Not File.Exists(path) Then
            Me.DownloadScreenshotShell(path)
        End If
        If File.Exists(path) Then
            Return Common.ImageFromFile(path)
        End If
        Return Nothing
    End Function

    Private Sub DownloadWallPaper(ByVal filePathArg As Object)
        Me.DownloadScreenshotShell(filePathArg)
    End Sub

    Private Sub SetScreenshotButtonEnable(ByVal enabled As Boolean)
        Me.SetScreenshotButtonsEnabled(enabled)
    End Sub

    Private Sub RefreshScreenshotButton(ByVal enabled As Boolean)
        Me.SetScreenshotButtonsEnabled(enabled)
    End Sub

    Private Sub SetScreenshotStatus(ByVal enabled As Boolean)
        Me.SetScreenshotButtonsEnabled(enabled)
    End Sub

    Private Sub SetScreenshotButtonsEnabled(ByVal enabled As Boolean)
        Me.btnScreenshot.Enabled = enabled
        Me.btnScreenshotSetUp.Enabled = enabled
        Me.btnScreenshotPlay.Enabled = enabled
        Me.btnScreenshotWeiBo.Enabled = enabled
    End Sub

    ''' <summary>The image viewer shows the device's screen as it comes.</summary>
    Private Sub UpdateThumbnail(ByVal image As Image)
        Me.ImageForm = Me.imgThumbnailForm
        Me.ThreadBeginScreenshot(image)
    End Sub

    ''' <summary>Takes a screenshot and keeps it in the screenshot folder.</summary>
    Private Sub SaveScreenshot()
        Dim image As Image = Me.GetScreenshotImage()
        If image Is Nothing Then
            Return
        End If
        Dim path As String = IO.Path.Combine(Me.GetScreenshotFolder(), Now.ToString("yyyyMMdd_HHmmss") & ".png")
        Me.GetImg(image).Save(path, Imaging.ImageFormat.Png)
        mApplication.ShowMainTipForm(path)
    End Sub

    Private Sub BrowseScreenshot()
        Me.ShowScreenShotForm()
    End Sub

    Private Sub OpenScreenshotFolder(ByVal sender As Object, ByVal e As EventArgs)
        Common.OpenExplorer(Me.GetScreenshotFolder())
    End Sub

    ''' <summary>The screenshot plugin (the developer image) is in the plugins folder: mount it and take the screen.</summary>
    Private Sub CheckScreenshotScdaemon()
        Me.StartDownloadUnimportantFiles()
    End Sub

    Private Sub ShareImageToWeibo(ByVal image As Image)
        If image Is Nothing Then
            Return
        End If
        Me.LoadImageControl(image)
    End Sub

    Private Sub ReGetScreenshots(ByVal sender As Object, ByVal e As EventArgs)
        Me.GotScreenshot(sender, e)
    End Sub

    ''' <summary>The icon and background of a repair state's button, by the resource's name.</summary>
    Private Class AssetImage
        Private ReadOnly mName As String

        Public Sub New(ByVal name As String)
            mName = name
        End Sub

        Public Function ToImage() As Image
            Return TryCast(My.Resources.ResourceManager.GetObject(mName), Image)
        End Function
    End Class

    Private Shared Function g_assMgr(ByVal name As String) As AssetImage
        Return New AssetImage(name)
    End Function

    Private Class tbImage
        ''' <summary>The icon a button shows before its text.</summary>
        Public Shared Sub SetTbBackgroundImage(ByVal button As tbButton, ByVal image As Image)
            button.tbIconImage = image
        End Sub
    End Class

#End Region

End Class

''' <summary>The small picture of a device the program knows nothing of.</summary>
Friend NotInheritable Class AppDeviceInfo
    Public Shared ReadOnly Property GetDeviceImageSmall() As Image
        Get
            Return My.Resources.TreeNode_iPhone
        End Get
    End Property
End Class

''' <summary>The devices whose values a summary page keeps while it lives (dropped when it goes).</summary>
Friend NotInheritable Class iPhoneDeviceCache
    Private Shared ReadOnly mDevices As New Dictionary(Of String, iPhoneDevice)()

    Public Shared Sub Add(ByVal device As iPhoneDevice)
        SyncLock mDevices
            mDevices(device.Identifier) = device
        End SyncLock
    End Sub

    Public Shared Sub Remove(ByVal device As iPhoneDevice)
        SyncLock mDevices
            mDevices.Remove(device.Identifier)
        End SyncLock
    End Sub
End Class

''' <summary>Whether a device's session ended with the program leaving (XP's exit), per device.</summary>
Friend NotInheritable Class iPhoneDeviceExtend
    Private Shared ReadOnly mExit As New Dictionary(Of String, Boolean)()

    Public Shared Sub SetWhetherExitXP(ByVal device As iPhoneDevice, ByVal value As Boolean)
        SyncLock mExit
            mExit(device.Identifier) = value
        End SyncLock
    End Sub
End Class

''' <summary>Texts made of a device's values.</summary>
Friend NotInheritable Class tbDeviceInfoHelper
    ''' <summary>The system version and its build, e.g. "(9B206)".</summary>
    Public Shared Function GetProductVersion(ByVal info As tbDeviceInfo) As String
        If String.IsNullOrEmpty(info.BuildVersion) Then
            Return ""
        End If
        Return "(" & info.BuildVersion & ")"
    End Function
End Class
End Namespace
