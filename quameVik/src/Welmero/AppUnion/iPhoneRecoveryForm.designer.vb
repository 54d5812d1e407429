Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class iPhoneRecoveryForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(iPhoneRecoveryForm))
        Me.pbDevice = New System.Windows.Forms.PictureBox()
        Me.btnRefreshSale = New Welmero.Components.tbButton()
        Me.btnCheckSale = New Welmero.Components.tbButton()
        Me.lblColorValue = New System.Windows.Forms.Label()
        Me.lblColorKey = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblSaleValue = New System.Windows.Forms.Label()
        Me.lblSaleKey = New System.Windows.Forms.Label()
        Me.lblSerialValue = New System.Windows.Forms.Label()
        Me.lblNameKey = New System.Windows.Forms.Label()
        Me.lblSerialKey = New System.Windows.Forms.Label()
        Me.lblNameValue = New System.Windows.Forms.Label()
        Me.lblModelNumberValue = New System.Windows.Forms.Label()
        Me.lblProductTypeKey = New System.Windows.Forms.Label()
        Me.lblModelNumberKey = New System.Windows.Forms.Label()
        Me.lblProductTypeValue = New System.Windows.Forms.Label()
        Me.lblProductVersionValue = New System.Windows.Forms.Label()
        Me.lblActivationStateKey = New System.Windows.Forms.Label()
        Me.lblProductVersionKey = New System.Windows.Forms.Label()
        Me.lblActivationStateValue = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDeviceDetailInfo = New System.Windows.Forms.Label()
        Me.btn_EntryRecovery = New Welmero.Components.tbButton()
        Me.btn_ExitRecovery = New Welmero.Components.tbButton()
        CType(Me.pbDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.pbDevice.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbDevice.BackColor = System.Drawing.Color.White
        Me.pbDevice.Location = New System.Drawing.Point(147, 75)
        Me.pbDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.pbDevice.Name = "pbDevice"
        Me.pbDevice.Size = New System.Drawing.Size(128, 128)
        Me.pbDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbDevice.TabIndex = 0
        Me.pbDevice.TabStop = False
        Me.btnRefreshSale.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRefreshSale.BackColor = System.Drawing.Color.Transparent
        Me.btnRefreshSale.BindingForm = Nothing
        Me.btnRefreshSale.Enabled = False
        Me.btnRefreshSale.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefreshSale.Location = New System.Drawing.Point(592, 193)
        Me.btnRefreshSale.Name = "btnRefreshSale"
        Me.btnRefreshSale.Selectable = True
        Me.btnRefreshSale.Size = New System.Drawing.Size(62, 25)
        Me.btnRefreshSale.TabIndex = 6
        Me.btnRefreshSale.TabStop = False
        Me.btnRefreshSale.tbAdriftIconWhenHover = False
        Me.btnRefreshSale.tbAutoSize = False
        Me.btnRefreshSale.tbBadgeNumber = 0
        Me.btnRefreshSale.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefreshSale.tbIconHoldPlace = True
        Me.btnRefreshSale.tbIconImage = Nothing
        Me.btnRefreshSale.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshSale.tbIconMore = False
        Me.btnRefreshSale.tbIconMouseDown = Nothing
        Me.btnRefreshSale.tbIconMouseHover = Nothing
        Me.btnRefreshSale.tbIconMouseLeave = Nothing
        Me.btnRefreshSale.tbIconThreeState = Nothing
        Me.btnRefreshSale.tbImageDisabled = CType(resources.GetObject("btnRefreshSale.tbImageDisabled"), System.Drawing.Image)
        Me.btnRefreshSale.tbImageMouseDown = CType(resources.GetObject("btnRefreshSale.tbImageMouseDown"), System.Drawing.Image)
        Me.btnRefreshSale.tbImageMouseHover = CType(resources.GetObject("btnRefreshSale.tbImageMouseHover"), System.Drawing.Image)
        Me.btnRefreshSale.tbImageMouseLeave = CType(resources.GetObject("btnRefreshSale.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnRefreshSale.tbMouseImageFourState = My.Resources.ButtonStyle1
        Me.btnRefreshSale.tbMouseImageThreeState = Nothing
        Me.btnRefreshSale.tbShadow = True
        Me.btnRefreshSale.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btnRefreshSale.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnRefreshSale.tbShowToolTipOnButton = False
        Me.btnRefreshSale.tbSplit = ""
        Me.btnRefreshSale.tbText = ""
        Me.btnRefreshSale.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefreshSale.tbTextColor = System.Drawing.Color.White
        Me.btnRefreshSale.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefreshSale.tbToolTip = ""
        Me.btnRefreshSale.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnRefreshSale.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCheckSale.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCheckSale.AutoSize = True
        Me.btnCheckSale.BackColor = System.Drawing.Color.Transparent
        Me.btnCheckSale.BindingForm = Nothing
        Me.btnCheckSale.Enabled = False
        Me.btnCheckSale.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheckSale.Location = New System.Drawing.Point(655, 193)
        Me.btnCheckSale.Name = "btnCheckSale"
        Me.btnCheckSale.Selectable = True
        Me.btnCheckSale.Size = New System.Drawing.Size(87, 25)
        Me.btnCheckSale.TabIndex = 5
        Me.btnCheckSale.TabStop = False
        Me.btnCheckSale.tbAdriftIconWhenHover = False
        Me.btnCheckSale.tbAutoSize = True
        Me.btnCheckSale.tbBadgeNumber = 0
        Me.btnCheckSale.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheckSale.tbIconHoldPlace = True
        Me.btnCheckSale.tbIconImage = Nothing
        Me.btnCheckSale.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckSale.tbIconMore = False
        Me.btnCheckSale.tbIconMouseDown = Nothing
        Me.btnCheckSale.tbIconMouseHover = Nothing
        Me.btnCheckSale.tbIconMouseLeave = Nothing
        Me.btnCheckSale.tbIconThreeState = Nothing
        Me.btnCheckSale.tbImageDisabled = CType(resources.GetObject("btnCheckSale.tbImageDisabled"), System.Drawing.Image)
        Me.btnCheckSale.tbImageMouseDown = CType(resources.GetObject("btnCheckSale.tbImageMouseDown"), System.Drawing.Image)
        Me.btnCheckSale.tbImageMouseHover = CType(resources.GetObject("btnCheckSale.tbImageMouseHover"), System.Drawing.Image)
        Me.btnCheckSale.tbImageMouseLeave = CType(resources.GetObject("btnCheckSale.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnCheckSale.tbMouseImageFourState = My.Resources.ButtonStyle1
        Me.btnCheckSale.tbMouseImageThreeState = Nothing
        Me.btnCheckSale.tbShadow = True
        Me.btnCheckSale.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btnCheckSale.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCheckSale.tbShowToolTipOnButton = False
        Me.btnCheckSale.tbSplit = ""
        Me.btnCheckSale.tbText = ""
        Me.btnCheckSale.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheckSale.tbTextColor = System.Drawing.Color.White
        Me.btnCheckSale.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheckSale.tbToolTip = ""
        Me.btnCheckSale.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnCheckSale.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.lblColorValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblColorValue.BackColor = System.Drawing.Color.White
        Me.lblColorValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblColorValue.ForeColor = System.Drawing.Color.Black
        Me.lblColorValue.Location = New System.Drawing.Point(388, 176)
        Me.lblColorValue.Name = "lblColorValue"
        Me.lblColorValue.Size = New System.Drawing.Size(201, 17)
        Me.lblColorValue.TabIndex = 3
        Me.lblColorValue.Text = ""
        Me.lblColorValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColorKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblColorKey.BackColor = System.Drawing.Color.White
        Me.lblColorKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblColorKey.Location = New System.Drawing.Point(272, 176)
        Me.lblColorKey.Name = "lblColorKey"
        Me.lblColorKey.Size = New System.Drawing.Size(104, 17)
        Me.lblColorKey.TabIndex = 2
        Me.lblColorKey.Text = ""
        Me.lblColorKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.Font = New System.Drawing.Font("", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(95, 103, 111)
        Me.lblTitle.Location = New System.Drawing.Point(38, 22)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(87, 23)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSaleValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSaleValue.BackColor = System.Drawing.Color.White
        Me.lblSaleValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSaleValue.ForeColor = System.Drawing.Color.Black
        Me.lblSaleValue.Location = New System.Drawing.Point(388, 198)
        Me.lblSaleValue.Name = "lblSaleValue"
        Me.lblSaleValue.Size = New System.Drawing.Size(201, 17)
        Me.lblSaleValue.TabIndex = 0
        Me.lblSaleValue.Text = ""
        Me.lblSaleKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSaleKey.BackColor = System.Drawing.Color.White
        Me.lblSaleKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSaleKey.Location = New System.Drawing.Point(272, 197)
        Me.lblSaleKey.Name = "lblSaleKey"
        Me.lblSaleKey.Size = New System.Drawing.Size(104, 17)
        Me.lblSaleKey.TabIndex = 0
        Me.lblSaleKey.Text = ""
        Me.lblSaleKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSerialValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSerialValue.BackColor = System.Drawing.Color.White
        Me.lblSerialValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSerialValue.ForeColor = System.Drawing.Color.Black
        Me.lblSerialValue.Location = New System.Drawing.Point(388, 155)
        Me.lblSerialValue.Name = "lblSerialValue"
        Me.lblSerialValue.Size = New System.Drawing.Size(201, 17)
        Me.lblSerialValue.TabIndex = 0
        Me.lblSerialValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNameKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblNameKey.BackColor = System.Drawing.Color.White
        Me.lblNameKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNameKey.Location = New System.Drawing.Point(272, 50)
        Me.lblNameKey.Name = "lblNameKey"
        Me.lblNameKey.Size = New System.Drawing.Size(104, 17)
        Me.lblNameKey.TabIndex = 0
        Me.lblNameKey.Text = ""
        Me.lblNameKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSerialKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSerialKey.BackColor = System.Drawing.Color.White
        Me.lblSerialKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSerialKey.Location = New System.Drawing.Point(272, 155)
        Me.lblSerialKey.Name = "lblSerialKey"
        Me.lblSerialKey.Size = New System.Drawing.Size(104, 17)
        Me.lblSerialKey.TabIndex = 0
        Me.lblSerialKey.Text = ""
        Me.lblSerialKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNameValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblNameValue.BackColor = System.Drawing.Color.White
        Me.lblNameValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNameValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameValue.Location = New System.Drawing.Point(388, 50)
        Me.lblNameValue.Name = "lblNameValue"
        Me.lblNameValue.Size = New System.Drawing.Size(201, 17)
        Me.lblNameValue.TabIndex = 0
        Me.lblNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblModelNumberValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblModelNumberValue.BackColor = System.Drawing.Color.White
        Me.lblModelNumberValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblModelNumberValue.ForeColor = System.Drawing.Color.Black
        Me.lblModelNumberValue.Location = New System.Drawing.Point(388, 134)
        Me.lblModelNumberValue.Name = "lblModelNumberValue"
        Me.lblModelNumberValue.Size = New System.Drawing.Size(201, 17)
        Me.lblModelNumberValue.TabIndex = 0
        Me.lblModelNumberValue.Text = ""
        Me.lblModelNumberValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProductTypeKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductTypeKey.BackColor = System.Drawing.Color.White
        Me.lblProductTypeKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProductTypeKey.Location = New System.Drawing.Point(272, 71)
        Me.lblProductTypeKey.Name = "lblProductTypeKey"
        Me.lblProductTypeKey.Size = New System.Drawing.Size(104, 17)
        Me.lblProductTypeKey.TabIndex = 0
        Me.lblProductTypeKey.Text = ""
        Me.lblProductTypeKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblModelNumberKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblModelNumberKey.BackColor = System.Drawing.Color.White
        Me.lblModelNumberKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblModelNumberKey.Location = New System.Drawing.Point(272, 134)
        Me.lblModelNumberKey.Name = "lblModelNumberKey"
        Me.lblModelNumberKey.Size = New System.Drawing.Size(104, 17)
        Me.lblModelNumberKey.TabIndex = 0
        Me.lblModelNumberKey.Text = ""
        Me.lblModelNumberKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProductTypeValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductTypeValue.BackColor = System.Drawing.Color.White
        Me.lblProductTypeValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProductTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblProductTypeValue.Location = New System.Drawing.Point(388, 71)
        Me.lblProductTypeValue.Name = "lblProductTypeValue"
        Me.lblProductTypeValue.Size = New System.Drawing.Size(201, 17)
        Me.lblProductTypeValue.TabIndex = 0
        Me.lblProductTypeValue.Text = ""
        Me.lblProductTypeValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProductVersionValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductVersionValue.BackColor = System.Drawing.Color.White
        Me.lblProductVersionValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProductVersionValue.ForeColor = System.Drawing.Color.Black
        Me.lblProductVersionValue.Location = New System.Drawing.Point(388, 113)
        Me.lblProductVersionValue.Name = "lblProductVersionValue"
        Me.lblProductVersionValue.Size = New System.Drawing.Size(201, 17)
        Me.lblProductVersionValue.TabIndex = 0
        Me.lblProductVersionValue.Text = ""
        Me.lblProductVersionValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblActivationStateKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblActivationStateKey.BackColor = System.Drawing.Color.White
        Me.lblActivationStateKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblActivationStateKey.Location = New System.Drawing.Point(272, 92)
        Me.lblActivationStateKey.Name = "lblActivationStateKey"
        Me.lblActivationStateKey.Size = New System.Drawing.Size(104, 17)
        Me.lblActivationStateKey.TabIndex = 0
        Me.lblActivationStateKey.Text = ""
        Me.lblActivationStateKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProductVersionKey.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductVersionKey.BackColor = System.Drawing.Color.White
        Me.lblProductVersionKey.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProductVersionKey.Location = New System.Drawing.Point(272, 113)
        Me.lblProductVersionKey.Name = "lblProductVersionKey"
        Me.lblProductVersionKey.Size = New System.Drawing.Size(104, 17)
        Me.lblProductVersionKey.TabIndex = 0
        Me.lblProductVersionKey.Text = ""
        Me.lblProductVersionKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblActivationStateValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblActivationStateValue.BackColor = System.Drawing.Color.White
        Me.lblActivationStateValue.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblActivationStateValue.ForeColor = System.Drawing.Color.Black
        Me.lblActivationStateValue.Location = New System.Drawing.Point(388, 92)
        Me.lblActivationStateValue.Name = "lblActivationStateValue"
        Me.lblActivationStateValue.Size = New System.Drawing.Size(201, 17)
        Me.lblActivationStateValue.TabIndex = 0
        Me.lblActivationStateValue.Text = ""
        Me.lblActivationStateValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblDeviceDetailInfo)
        Me.Panel1.Controls.Add(Me.btn_EntryRecovery)
        Me.Panel1.Controls.Add(Me.btn_ExitRecovery)
        Me.Panel1.Location = New System.Drawing.Point(0, 285)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 321)
        Me.Panel1.TabIndex = 10
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(225, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 124)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDeviceDetailInfo.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDeviceDetailInfo.ForeColor = System.Drawing.Color.FromArgb(95, 103, 111)
        Me.lblDeviceDetailInfo.Location = New System.Drawing.Point(39, 19)
        Me.lblDeviceDetailInfo.Name = "lblDeviceDetailInfo"
        Me.lblDeviceDetailInfo.Size = New System.Drawing.Size(102, 23)
        Me.lblDeviceDetailInfo.TabIndex = 11
        Me.lblDeviceDetailInfo.Text = ""
        Me.lblDeviceDetailInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_EntryRecovery.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btn_EntryRecovery.BackColor = System.Drawing.Color.Transparent
        Me.btn_EntryRecovery.BindingForm = Nothing
        Me.btn_EntryRecovery.Enabled = False
        Me.btn_EntryRecovery.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_EntryRecovery.Location = New System.Drawing.Point(149, 274)
        Me.btn_EntryRecovery.Name = "btn_EntryRecovery"
        Me.btn_EntryRecovery.Selectable = True
        Me.btn_EntryRecovery.Size = New System.Drawing.Size(134, 25)
        Me.btn_EntryRecovery.TabIndex = 9
        Me.btn_EntryRecovery.TabStop = False
        Me.btn_EntryRecovery.tbAdriftIconWhenHover = False
        Me.btn_EntryRecovery.tbAutoSize = False
        Me.btn_EntryRecovery.tbBadgeNumber = 0
        Me.btn_EntryRecovery.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_EntryRecovery.tbIconHoldPlace = True
        Me.btn_EntryRecovery.tbIconImage = Nothing
        Me.btn_EntryRecovery.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_EntryRecovery.tbIconMore = False
        Me.btn_EntryRecovery.tbIconMouseDown = Nothing
        Me.btn_EntryRecovery.tbIconMouseHover = Nothing
        Me.btn_EntryRecovery.tbIconMouseLeave = Nothing
        Me.btn_EntryRecovery.tbIconThreeState = Nothing
        Me.btn_EntryRecovery.tbImageDisabled = CType(resources.GetObject("btn_EntryRecovery.tbImageDisabled"), System.Drawing.Image)
        Me.btn_EntryRecovery.tbImageMouseDown = CType(resources.GetObject("btn_EntryRecovery.tbImageMouseDown"), System.Drawing.Image)
        Me.btn_EntryRecovery.tbImageMouseHover = CType(resources.GetObject("btn_EntryRecovery.tbImageMouseHover"), System.Drawing.Image)
        Me.btn_EntryRecovery.tbImageMouseLeave = CType(resources.GetObject("btn_EntryRecovery.tbImageMouseLeave"), System.Drawing.Image)
        Me.btn_EntryRecovery.tbMouseImageFourState = My.Resources.ButtonStyle1
        Me.btn_EntryRecovery.tbMouseImageThreeState = Nothing
        Me.btn_EntryRecovery.tbShadow = True
        Me.btn_EntryRecovery.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btn_EntryRecovery.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btn_EntryRecovery.tbShowToolTipOnButton = False
        Me.btn_EntryRecovery.tbSplit = ""
        Me.btn_EntryRecovery.tbText = ""
        Me.btn_EntryRecovery.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_EntryRecovery.tbTextColor = System.Drawing.Color.White
        Me.btn_EntryRecovery.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_EntryRecovery.tbToolTip = ""
        Me.btn_EntryRecovery.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btn_EntryRecovery.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btn_ExitRecovery.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btn_ExitRecovery.BackColor = System.Drawing.Color.Transparent
        Me.btn_ExitRecovery.BindingForm = Nothing
        Me.btn_ExitRecovery.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_ExitRecovery.Location = New System.Drawing.Point(289, 274)
        Me.btn_ExitRecovery.Name = "btn_ExitRecovery"
        Me.btn_ExitRecovery.Selectable = True
        Me.btn_ExitRecovery.Size = New System.Drawing.Size(134, 25)
        Me.btn_ExitRecovery.TabIndex = 9
        Me.btn_ExitRecovery.TabStop = False
        Me.btn_ExitRecovery.tbAdriftIconWhenHover = False
        Me.btn_ExitRecovery.tbAutoSize = False
        Me.btn_ExitRecovery.tbBadgeNumber = 0
        Me.btn_ExitRecovery.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_ExitRecovery.tbIconHoldPlace = True
        Me.btn_ExitRecovery.tbIconImage = Nothing
        Me.btn_ExitRecovery.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ExitRecovery.tbIconMore = False
        Me.btn_ExitRecovery.tbIconMouseDown = Nothing
        Me.btn_ExitRecovery.tbIconMouseHover = Nothing
        Me.btn_ExitRecovery.tbIconMouseLeave = Nothing
        Me.btn_ExitRecovery.tbIconThreeState = Nothing
        Me.btn_ExitRecovery.tbImageDisabled = CType(resources.GetObject("btn_ExitRecovery.tbImageDisabled"), System.Drawing.Image)
        Me.btn_ExitRecovery.tbImageMouseDown = CType(resources.GetObject("btn_ExitRecovery.tbImageMouseDown"), System.Drawing.Image)
        Me.btn_ExitRecovery.tbImageMouseHover = CType(resources.GetObject("btn_ExitRecovery.tbImageMouseHover"), System.Drawing.Image)
        Me.btn_ExitRecovery.tbImageMouseLeave = CType(resources.GetObject("btn_ExitRecovery.tbImageMouseLeave"), System.Drawing.Image)
        Me.btn_ExitRecovery.tbMouseImageFourState = My.Resources.ButtonStyle1
        Me.btn_ExitRecovery.tbMouseImageThreeState = Nothing
        Me.btn_ExitRecovery.tbShadow = True
        Me.btn_ExitRecovery.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btn_ExitRecovery.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btn_ExitRecovery.tbShowToolTipOnButton = False
        Me.btn_ExitRecovery.tbSplit = ""
        Me.btn_ExitRecovery.tbText = ""
        Me.btn_ExitRecovery.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_ExitRecovery.tbTextColor = System.Drawing.Color.White
        Me.btn_ExitRecovery.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_ExitRecovery.tbToolTip = ""
        Me.btn_ExitRecovery.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btn_ExitRecovery.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(796, 607)
        Me.Controls.Add(Me.pbDevice)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnRefreshSale)
        Me.Controls.Add(Me.btnCheckSale)
        Me.Controls.Add(Me.lblColorValue)
        Me.Controls.Add(Me.lblColorKey)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblActivationStateValue)
        Me.Controls.Add(Me.lblSaleValue)
        Me.Controls.Add(Me.lblProductVersionKey)
        Me.Controls.Add(Me.lblSaleKey)
        Me.Controls.Add(Me.lblActivationStateKey)
        Me.Controls.Add(Me.lblSerialValue)
        Me.Controls.Add(Me.lblProductVersionValue)
        Me.Controls.Add(Me.lblNameKey)
        Me.Controls.Add(Me.lblProductTypeValue)
        Me.Controls.Add(Me.lblSerialKey)
        Me.Controls.Add(Me.lblModelNumberKey)
        Me.Controls.Add(Me.lblNameValue)
        Me.Controls.Add(Me.lblProductTypeKey)
        Me.Controls.Add(Me.lblModelNumberValue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "iPhoneRecoveryForm"
        Me.tbGuiBackground = Nothing
        Me.tbSplit = ""
        CType(Me.pbDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbDevice As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnRefreshSale As Welmero.Components.tbButton
    Friend WithEvents btnCheckSale As Welmero.Components.tbButton
    Friend WithEvents lblColorValue As System.Windows.Forms.Label
    Friend WithEvents lblColorKey As System.Windows.Forms.Label
    Friend WithEvents lblSaleValue As System.Windows.Forms.Label
    Friend WithEvents lblSaleKey As System.Windows.Forms.Label
    Friend WithEvents lblSerialValue As System.Windows.Forms.Label
    Friend WithEvents lblNameKey As System.Windows.Forms.Label
    Friend WithEvents lblSerialKey As System.Windows.Forms.Label
    Friend WithEvents lblNameValue As System.Windows.Forms.Label
    Friend WithEvents lblModelNumberValue As System.Windows.Forms.Label
    Friend WithEvents lblProductTypeKey As System.Windows.Forms.Label
    Friend WithEvents lblModelNumberKey As System.Windows.Forms.Label
    Friend WithEvents lblProductTypeValue As System.Windows.Forms.Label
    Friend WithEvents lblProductVersionValue As System.Windows.Forms.Label
    Friend WithEvents lblActivationStateKey As System.Windows.Forms.Label
    Friend WithEvents lblProductVersionKey As System.Windows.Forms.Label
    Friend WithEvents lblActivationStateValue As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDetailInfo As System.Windows.Forms.Label
    Friend WithEvents btn_EntryRecovery As Welmero.Components.tbButton
    Friend WithEvents btn_ExitRecovery As Welmero.Components.tbButton
End Class
End Namespace
