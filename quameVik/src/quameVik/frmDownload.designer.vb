Namespace quameVik
Partial Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

#Region " 窗体设计器生成的代码 "

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents menuDownload As Welmero.Components.tbContextMenuStrip
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Public Property mApplication As Welmero.Components.IApplication

#End Region
    Friend WithEvents dgvTask As quameVik.tbDataGridViewEx

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.container = Me.components
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlBottom = New Welmero.Components.tbPanel()
        Me.dgvTask = New quameVik.tbDataGridViewEx()
        Me.btnStart = New Welmero.Components.tbButton()
        Me.btnStop = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnMoveUp = New Welmero.Components.tbButton()
        Me.btnMoveDown = New Welmero.Components.tbButton()
        Me.btn_Visible = New Welmero.Components.tbButton()
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.btnApp = New Welmero.Components.tbButton()
        Me.btnWallpaper = New Welmero.Components.tbButton()
        Me.btnRingtone = New Welmero.Components.tbButton()
        Me.btnMusic = New Welmero.Components.tbButton()
        Me.btnOpen = New Welmero.Components.tbButton()
        Me.menuDownload = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tipDgvCell = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.menuDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnStart)
        Me.pnlTop.Controls.Add(Me.btnStop)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnMoveUp)
        Me.pnlTop.Controls.Add(Me.btnMoveDown)
        Me.pnlTop.Controls.Add(Me.btn_Visible)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(780, 36)
        Me.pnlTop.TabIndex = 0
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(10, 6)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(70, 24)
        Me.btnStart.TabIndex = 0
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(90, 6)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(70, 24)
        Me.btnStop.TabIndex = 1
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(170, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(70, 24)
        Me.btnDelete.TabIndex = 2
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(260, 6)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveUp.TabIndex = 3
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(290, 6)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveDown.TabIndex = 4
        '
        'btn_Visible
        '
        Me.btn_Visible.Location = New System.Drawing.Point(330, 6)
        Me.btn_Visible.Name = "btn_Visible"
        Me.btn_Visible.Size = New System.Drawing.Size(24, 24)
        Me.btn_Visible.TabIndex = 5
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtSearch.Location = New System.Drawing.Point(580, 6)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(190, 24)
        Me.txtSearch.TabIndex = 6
        '
        'pnlMain
        '
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.TabIndex = 1
        '
        'dgvTask
        '
        Me.dgvTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTask.Name = "dgvTask"
        Me.dgvTask.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnApp)
        Me.pnlBottom.Controls.Add(Me.btnWallpaper)
        Me.pnlBottom.Controls.Add(Me.btnRingtone)
        Me.pnlBottom.Controls.Add(Me.btnMusic)
        Me.pnlBottom.Controls.Add(Me.btnOpen)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(780, 34)
        Me.pnlBottom.TabIndex = 2
        '
        'btnApp
        '
        Me.btnApp.Location = New System.Drawing.Point(10, 5)
        Me.btnApp.Name = "btnApp"
        Me.btnApp.Size = New System.Drawing.Size(80, 24)
        Me.btnApp.TabIndex = 0
        '
        'btnWallpaper
        '
        Me.btnWallpaper.Location = New System.Drawing.Point(100, 5)
        Me.btnWallpaper.Name = "btnWallpaper"
        Me.btnWallpaper.Size = New System.Drawing.Size(80, 24)
        Me.btnWallpaper.TabIndex = 1
        '
        'btnRingtone
        '
        Me.btnRingtone.Location = New System.Drawing.Point(190, 5)
        Me.btnRingtone.Name = "btnRingtone"
        Me.btnRingtone.Size = New System.Drawing.Size(80, 24)
        Me.btnRingtone.TabIndex = 2
        '
        'btnMusic
        '
        Me.btnMusic.Location = New System.Drawing.Point(280, 5)
        Me.btnMusic.Name = "btnMusic"
        Me.btnMusic.Size = New System.Drawing.Size(80, 24)
        Me.btnMusic.TabIndex = 3
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOpen.Location = New System.Drawing.Point(690, 5)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(80, 24)
        Me.btnOpen.TabIndex = 4
        '
        'menuDownload
        '
        Me.menuDownload.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenExplorer, Me.tsmiDeleteItem})
        Me.menuDownload.Name = "menuDownload"
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        '
        'tsmiDeleteItem
        '
        Me.tsmiDeleteItem.Name = "tsmiDeleteItem"
        '
        'frmDownload
        '
        Me.ClientSize = New System.Drawing.Size(780, 520)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmDownload"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.menuDownload.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
