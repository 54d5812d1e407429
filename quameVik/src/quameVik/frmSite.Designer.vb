Namespace quameVik
Partial Class frmSite
    Inherits quameVik.frmDeviceBase

    Private components As System.ComponentModel.IContainer
    Public WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents munSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents munSearchArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents munSearchAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSearch As Welmero.Components.tbPanel
    Friend WithEvents lblResInfo As System.Windows.Forms.Label
    Friend WithEvents lblNoneResult As System.Windows.Forms.Label
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlDgv As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents btnReturn As Welmero.Components.tbButton
    Friend WithEvents pnlWebBrowser As System.Windows.Forms.Panel
    Friend WithEvents pnlDevice As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tvwDevice = New Welmero.Components.tbTreeView()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlWebBrowser = New System.Windows.Forms.Panel()
        Me.pnlDevice = New System.Windows.Forms.Panel()
        Me.pnlSearch = New Welmero.Components.tbPanel()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.pnlDgv = New System.Windows.Forms.Panel()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.btnReturn = New Welmero.Components.tbButton()
        Me.lblResInfo = New System.Windows.Forms.Label()
        Me.lblNoneResult = New System.Windows.Forms.Label()
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker()
        Me.munSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.munSearchArtist = New System.Windows.Forms.ToolStripMenuItem()
        Me.munSearchAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlContainer.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.munSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvwDevice
        '
        Me.tvwDevice.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvwDevice.Name = "tvwDevice"
        Me.tvwDevice.Size = New System.Drawing.Size(200, 645)
        Me.tvwDevice.TabIndex = 0
        '
        'pnlContainer
        '
        Me.pnlContainer.Controls.Add(Me.pnlWebBrowser)
        Me.pnlContainer.Controls.Add(Me.pnlDevice)
        Me.pnlContainer.Controls.Add(Me.pnlSearch)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.TabIndex = 1
        '
        'pnlWebBrowser
        '
        Me.pnlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWebBrowser.Name = "pnlWebBrowser"
        Me.pnlWebBrowser.TabIndex = 0
        '
        'pnlDevice
        '
        Me.pnlDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDevice.Name = "pnlDevice"
        Me.pnlDevice.TabIndex = 1
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.pnlDetail)
        Me.pnlSearch.Controls.Add(Me.pnlDgv)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.TabIndex = 2
        '
        'pnlDgv
        '
        Me.pnlDgv.ContextMenuStrip = Me.munSearch
        Me.pnlDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDgv.Name = "pnlDgv"
        Me.pnlDgv.TabIndex = 1
        '
        'pnlDetail
        '
        Me.pnlDetail.Controls.Add(Me.txtSearch)
        Me.pnlDetail.Controls.Add(Me.btnReturn)
        Me.pnlDetail.Controls.Add(Me.lblResInfo)
        Me.pnlDetail.Controls.Add(Me.lblNoneResult)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(752, 60)
        Me.pnlDetail.TabIndex = 0
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(10, 8)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(220, 24)
        Me.txtSearch.TabIndex = 0
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(240, 8)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(70, 24)
        Me.btnReturn.TabIndex = 1
        '
        'lblResInfo
        '
        Me.lblResInfo.AutoSize = True
        Me.lblResInfo.Location = New System.Drawing.Point(10, 38)
        Me.lblResInfo.Name = "lblResInfo"
        Me.lblResInfo.TabIndex = 2
        '
        'lblNoneResult
        '
        Me.lblNoneResult.AutoSize = True
        Me.lblNoneResult.Location = New System.Drawing.Point(320, 12)
        Me.lblNoneResult.Name = "lblNoneResult"
        Me.lblNoneResult.TabIndex = 3
        Me.lblNoneResult.Visible = False
        '
        'bgwSearch
        '
        Me.bgwSearch.WorkerSupportsCancellation = True
        '
        'munSearch
        '
        Me.munSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.munSearchArtist, Me.munSearchAlbum})
        Me.munSearch.Name = "munSearch"
        '
        'munSearchArtist
        '
        Me.munSearchArtist.Name = "munSearchArtist"
        '
        'munSearchAlbum
        '
        Me.munSearchAlbum.Name = "munSearchAlbum"
        '
        'frmSite
        '
        Me.ClientSize = New System.Drawing.Size(952, 645)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.tvwDevice)
        Me.Name = "frmSite"
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetail.PerformLayout()
        Me.munSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
