Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Analyse115DownloadUrlForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Analyse115DownloadUrlForm))
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.pnlWebSite = New System.Windows.Forms.FlowLayoutPanel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btn_close = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnGoToUrl = New Welmero.Components.tbButton
        Me.picSearching = New System.Windows.Forms.PictureBox
        Me.pnlMain.SuspendLayout()
        Me.pnlWebSite.SuspendLayout()
        CType(Me.picSearching, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = (CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.pnlWebSite)
        Me.pnlMain.Controls.Add(Me.lblInfo)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(381, 192)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Fill
        Me.pnlMain.TabIndex = 1
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbSplit = "4,11,119,70"
        '
        'pnlWebSite
        '
        Me.pnlWebSite.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlWebSite.Controls.Add(Me.picSearching)
        Me.pnlWebSite.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlWebSite.Location = New System.Drawing.Point(98, 93)
        Me.pnlWebSite.Name = "pnlWebSite"
        Me.pnlWebSite.Size = New System.Drawing.Size(184, 97)
        Me.pnlWebSite.TabIndex = 9
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = (CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft YaHei", 9.25!)
        Me.lblInfo.Location = New System.Drawing.Point(57, 31)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(266, 29)
        Me.lblInfo.TabIndex = 7
        Me.lblInfo.Text = "123123"
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Webdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(359, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 10
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 5
        Me.btn_close.tbIconThreeState = Nothing
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = CType(resources.GetObject("btn_close.tbImageMouseDown"), System.Drawing.Image)
        Me.btn_close.tbImageMouseHover = CType(resources.GetObject("btn_close.tbImageMouseHover"), System.Drawing.Image)
        Me.btn_close.tbImageMouseLeave = CType(resources.GetObject("btn_close.tbImageMouseLeave"), System.Drawing.Image)
        Me.btn_close.tbMouseImageFourState = Nothing
        Me.btn_close.tbMouseImageThreeState = My.Resources.btn_close
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "4,11,119,70"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextFont = New System.Drawing.Font("Webdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Webdings", 9.0!)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(301, 226)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 5
        Me.btnCancel.tbIconThreeState = Nothing
        Me.btnCancel.tbImageDisabled = CType(resources.GetObject("btnCancel.tbImageDisabled"), System.Drawing.Image)
        Me.btnCancel.tbImageMouseDown = CType(resources.GetObject("btnCancel.tbImageMouseDown"), System.Drawing.Image)
        Me.btnCancel.tbImageMouseHover = CType(resources.GetObject("btnCancel.tbImageMouseHover"), System.Drawing.Image)
        Me.btnCancel.tbImageMouseLeave = CType(resources.GetObject("btnCancel.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnCancel.tbMouseImageFourState = My.Resources.ButtonStyle_White
        Me.btnCancel.tbMouseImageThreeState = Nothing
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "4,11,119,70"
        Me.btnCancel.tbText = Nothing
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Webdings", 9.0!)
        '
        'btnGoToUrl
        '
        Me.btnGoToUrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoToUrl.BackColor = System.Drawing.Color.Transparent
        Me.btnGoToUrl.BindingForm = Nothing
        Me.btnGoToUrl.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGoToUrl.Location = New System.Drawing.Point(201, 226)
        Me.btnGoToUrl.Name = "btnGoToUrl"
        Me.btnGoToUrl.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnGoToUrl.Selectable = True
        Me.btnGoToUrl.Size = New System.Drawing.Size(91, 25)
        Me.btnGoToUrl.TabIndex = 11
        Me.btnGoToUrl.tbAdriftIconWhenHover = False
        Me.btnGoToUrl.tbAutoSize = False
        Me.btnGoToUrl.tbAutoSizeEx = False
        Me.btnGoToUrl.tbBadgeNumber = 0
        Me.btnGoToUrl.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGoToUrl.tbIconHoldPlace = True
        Me.btnGoToUrl.tbIconImage = Nothing
        Me.btnGoToUrl.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGoToUrl.tbIconMore = False
        Me.btnGoToUrl.tbIconMouseDown = Nothing
        Me.btnGoToUrl.tbIconMouseHover = Nothing
        Me.btnGoToUrl.tbIconMouseLeave = Nothing
        Me.btnGoToUrl.tbIconPlaceText = 5
        Me.btnGoToUrl.tbIconThreeState = Nothing
        Me.btnGoToUrl.tbImageDisabled = CType(resources.GetObject("btnGoToUrl.tbImageDisabled"), System.Drawing.Image)
        Me.btnGoToUrl.tbImageMouseDown = CType(resources.GetObject("btnGoToUrl.tbImageMouseDown"), System.Drawing.Image)
        Me.btnGoToUrl.tbImageMouseHover = CType(resources.GetObject("btnGoToUrl.tbImageMouseHover"), System.Drawing.Image)
        Me.btnGoToUrl.tbImageMouseLeave = CType(resources.GetObject("btnGoToUrl.tbImageMouseLeave"), System.Drawing.Image)
        Me.btnGoToUrl.tbMouseImageFourState = My.Resources.ButtonStyle1
        Me.btnGoToUrl.tbMouseImageThreeState = Nothing
        Me.btnGoToUrl.tbShadow = False
        Me.btnGoToUrl.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnGoToUrl.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGoToUrl.tbShowToolTipOnButton = False
        Me.btnGoToUrl.tbSplit = "4,11,119,70"
        Me.btnGoToUrl.tbText = Nothing
        Me.btnGoToUrl.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGoToUrl.tbTextColor = System.Drawing.Color.White
        Me.btnGoToUrl.tbTextFont = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGoToUrl.tbToolTip = ""
        Me.btnGoToUrl.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGoToUrl.tbToolTipFont = New System.Drawing.Font("Webdings", 9.0!)
        '
        'picSearching
        '
        Me.picSearching.Image = My.Resources.downloadAddress_searching
        Me.picSearching.Location = New System.Drawing.Point(3, 3)
        Me.picSearching.Name = "picSearching"
        Me.picSearching.Size = New System.Drawing.Size(181, 50)
        Me.picSearching.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSearching.TabIndex = 10
        Me.picSearching.TabStop = False
        '
        'Analyse115DownloadUrlForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(383, 264)
        Me.Controls.Add(Me.btnGoToUrl)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Analyse115DownloadUrlForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "获取下载地址"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlWebSite.ResumeLayout(False)
        CType(Me.picSearching, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlWebSite As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnGoToUrl As Welmero.Components.tbButton
    Friend WithEvents picSearching As System.Windows.Forms.PictureBox
End Class
End Namespace
