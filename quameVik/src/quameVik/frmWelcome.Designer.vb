Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWelcome
    Inherits frmDeviceBase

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

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents webRecommend As Welmero.Components.tbWebBrowserEx
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents pnlWeb As System.Windows.Forms.Panel
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents pnlWebLoading As Welmero.Components.tbPanel
    Friend WithEvents lblWebLoading As System.Windows.Forms.Label
    Friend WithEvents pbWebLoading As System.Windows.Forms.PictureBox

    '可以使用 Windows 窗体设计器编辑此过程。
    '使用代码编辑器修改它可能会将它损坏。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelcome))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlLoading = New Welmero.Components.tbPanel
        Me.lblLoading = New System.Windows.Forms.Label
        Me.pbLoading = New System.Windows.Forms.PictureBox
        Me.webRecommend = New Welmero.Components.tbWebBrowserEx
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pnlWeb = New System.Windows.Forms.Panel
        Me.pnlWebLoading = New Welmero.Components.tbPanel
        Me.lblWebLoading = New System.Windows.Forms.Label
        Me.pbWebLoading = New System.Windows.Forms.PictureBox
        Me.pnlMain.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWeb.SuspendLayout()
        Me.pnlWebLoading.SuspendLayout()
        CType(Me.pbWebLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(776, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(752, 0)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(728, 0)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlLoading)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(540, 600)
        Me.pnlMain.TabIndex = 0
        '
        'pnlLoading
        '
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.pbLoading)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(0, 0)
        Me.pnlLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(540, 600)
        Me.pnlLoading.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlLoading.TabIndex = 0
        Me.pnlLoading.tbBackgroundImage = Nothing
        Me.pnlLoading.tbShowWatermark = False
        Me.pnlLoading.tbSplit = ".png,.jpg,.jpeg,.bmp,tif,.gif"
        Me.pnlLoading.tbWatermark = Nothing
        Me.pnlLoading.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlLoading.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(228, 274)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(231, 45)
        Me.lblLoading.TabIndex = 12
        Me.lblLoading.Text = "Loading ..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLoading
        '
        Me.pbLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbLoading.Image = Global.My.Resources.Resources.pnl_loading
        Me.pbLoading.Location = New System.Drawing.Point(125, 249)
        Me.pbLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(90, 94)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbLoading.TabIndex = 11
        Me.pbLoading.TabStop = False
        '
        'webRecommend
        '
        Me.webRecommend.AllowWebBrowserDrop = False
        Me.webRecommend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.webRecommend.IsWebBrowserContextMenuEnabled = False
        Me.webRecommend.LoadingColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.webRecommend.LoadingFont = Nothing
        Me.webRecommend.LoadingGif = CType(resources.GetObject("webRecommend.LoadingGif"), System.Drawing.Image)
        Me.webRecommend.Location = New System.Drawing.Point(-2, -2)
        Me.webRecommend.Margin = New System.Windows.Forms.Padding(0)
        Me.webRecommend.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webRecommend.Name = "webRecommend"
        Me.webRecommend.ScriptErrorsSuppressed = True
        Me.webRecommend.ScrollBarsEnabled = False
        Me.webRecommend.ShowLoadingWait = False
        Me.webRecommend.ShowNavigateErrorPage = True
        Me.webRecommend.Size = New System.Drawing.Size(263, 604)
        Me.webRecommend.TabIndex = 1
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 90000
        '
        'pnlWeb
        '
        Me.pnlWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlWeb.Controls.Add(Me.pnlWebLoading)
        Me.pnlWeb.Controls.Add(Me.webRecommend)
        Me.pnlWeb.Location = New System.Drawing.Point(541, 0)
        Me.pnlWeb.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlWeb.Name = "pnlWeb"
        Me.pnlWeb.Size = New System.Drawing.Size(259, 600)
        Me.pnlWeb.TabIndex = 0
        '
        'pnlWebLoading
        '
        Me.pnlWebLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.pnlWebLoading.Controls.Add(Me.lblWebLoading)
        Me.pnlWebLoading.Controls.Add(Me.pbWebLoading)
        Me.pnlWebLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWebLoading.Location = New System.Drawing.Point(0, 0)
        Me.pnlWebLoading.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.pnlWebLoading.Name = "pnlWebLoading"
        Me.pnlWebLoading.Size = New System.Drawing.Size(259, 600)
        Me.pnlWebLoading.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlWebLoading.TabIndex = 2
        Me.pnlWebLoading.tbBackgroundImage = Nothing
        Me.pnlWebLoading.tbShowWatermark = False
        Me.pnlWebLoading.tbSplit = ".png,.jpg,.jpeg,.bmp,tif,.gif"
        Me.pnlWebLoading.tbWatermark = Nothing
        Me.pnlWebLoading.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlWebLoading.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblWebLoading
        '
        Me.lblWebLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblWebLoading.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblWebLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblWebLoading.Location = New System.Drawing.Point(112, 273)
        Me.lblWebLoading.Name = "lblWebLoading"
        Me.lblWebLoading.Size = New System.Drawing.Size(115, 45)
        Me.lblWebLoading.TabIndex = 12
        Me.lblWebLoading.Text = "Loading ..."
        Me.lblWebLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWebLoading.Visible = False
        '
        'pbWebLoading
        '
        Me.pbWebLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbWebLoading.Image = Global.My.Resources.Resources.pnl_loading_small
        Me.pbWebLoading.Location = New System.Drawing.Point(63, 272)
        Me.pbWebLoading.Margin = New System.Windows.Forms.Padding(0)
        Me.pbWebLoading.Name = "pbWebLoading"
        Me.pbWebLoading.Size = New System.Drawing.Size(45, 47)
        Me.pbWebLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbWebLoading.TabIndex = 11
        Me.pbWebLoading.TabStop = False
        Me.pbWebLoading.Visible = False
        '
        'frmWelcome
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnlWeb)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmWelcome"
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.Controls.SetChildIndex(Me.pnlWeb, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWeb.ResumeLayout(False)
        Me.pnlWebLoading.ResumeLayout(False)
        Me.pnlWebLoading.PerformLayout()
        CType(Me.pbWebLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
