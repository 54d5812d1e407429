Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMini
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

    '注意: 以下例程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMini))
        Me.btnNext = New Welmero.Components.tbButton
        Me.btnPrevious = New Welmero.Components.tbButton
        Me.btnPlay = New Welmero.Components.tbButton
        Me.btnClose = New Welmero.Components.tbButton
        Me.btnMinimize = New Welmero.Components.tbButton
        Me.btnShowMainForm = New Welmero.Components.tbButton
        Me.proVoice = New Welmero.Components.tbControlBar
        Me.lblShowTitleAndSinger = New Welmero.Components.tbLabel
        Me.btnPlayMode = New Welmero.Components.tbButton
        Me.menuPlayMode = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuPlaySingle = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPlaySequence = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPlayCycle = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPlayRandom = New System.Windows.Forms.ToolStripMenuItem
        Me.cbxShowLyric = New Welmero.Components.tbImageCheckBox
        Me.picRadio = New System.Windows.Forms.PictureBox
        Me.lblLRC = New System.Windows.Forms.Label
        Me.pnlLrcAndPlayMode = New System.Windows.Forms.Panel
        Me.pnlDownload = New System.Windows.Forms.Panel
        Me.btnDownLoad = New Welmero.Components.tbButton
        Me.menuPlayMode.SuspendLayout()
        CType(Me.picRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLrcAndPlayMode.SuspendLayout()
        Me.pnlDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BindingForm = Nothing
        Me.btnNext.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.Location = New System.Drawing.Point(83, 4)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNext.Selectable = True
        Me.btnNext.Size = New System.Drawing.Size(21, 21)
        Me.btnNext.TabIndex = 17
        Me.btnNext.tbAdriftIconWhenHover = False
        Me.btnNext.tbAutoSize = False
        Me.btnNext.tbAutoSizeEx = False
        Me.btnNext.tbBadgeNumber = 0
        Me.btnNext.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNext.tbIconHoldPlace = True
        Me.btnNext.tbIconImage = Nothing
        Me.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbIconMore = False
        Me.btnNext.tbIconMouseDown = Nothing
        Me.btnNext.tbIconMouseHover = Nothing
        Me.btnNext.tbIconMouseLeave = Nothing
        Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnNext.tbBackgroundImage = My.Resources.mini_next
        Me.btnNext.tbShadow = False
        Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnNext.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnNext.tbShowToolTipOnButton = False
        Me.btnNext.tbSplit = "$download"
        Me.btnNext.tbText = ""
        Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbTextColor = System.Drawing.Color.White
        Me.btnNext.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.tbToolTip = "播放下一首(Ctrl+→)"
        Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNext.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BindingForm = Nothing
        Me.btnPrevious.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrevious.Location = New System.Drawing.Point(35, 4)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPrevious.Selectable = True
        Me.btnPrevious.Size = New System.Drawing.Size(21, 21)
        Me.btnPrevious.TabIndex = 15
        Me.btnPrevious.tbAdriftIconWhenHover = False
        Me.btnPrevious.tbAutoSize = False
        Me.btnPrevious.tbAutoSizeEx = False
        Me.btnPrevious.tbBadgeNumber = 0
        Me.btnPrevious.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPrevious.tbIconHoldPlace = True
        Me.btnPrevious.tbIconImage = Nothing
        Me.btnPrevious.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrevious.tbIconMore = False
        Me.btnPrevious.tbIconMouseDown = Nothing
        Me.btnPrevious.tbIconMouseHover = Nothing
        Me.btnPrevious.tbIconMouseLeave = Nothing
        Me.btnPrevious.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnPrevious.tbBackgroundImage = My.Resources.mini_previous
        Me.btnPrevious.tbShadow = False
        Me.btnPrevious.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPrevious.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPrevious.tbShowToolTipOnButton = False
        Me.btnPrevious.tbSplit = "$download"
        Me.btnPrevious.tbText = ""
        Me.btnPrevious.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPrevious.tbTextColor = System.Drawing.Color.White
        Me.btnPrevious.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrevious.tbToolTip = "播放上一首(Ctrl+←)"
        Me.btnPrevious.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPrevious.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnPlay
        '
        Me.btnPlay.BackColor = System.Drawing.Color.Transparent
        Me.btnPlay.BindingForm = Nothing
        Me.btnPlay.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPlay.Location = New System.Drawing.Point(59, 4)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPlay.Selectable = True
        Me.btnPlay.Size = New System.Drawing.Size(21, 21)
        Me.btnPlay.TabIndex = 16
        Me.btnPlay.tbAdriftIconWhenHover = False
        Me.btnPlay.tbAutoSize = False
        Me.btnPlay.tbAutoSizeEx = False
        Me.btnPlay.tbBadgeNumber = 0
        Me.btnPlay.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPlay.tbIconHoldPlace = True
        Me.btnPlay.tbIconImage = Nothing
        Me.btnPlay.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPlay.tbIconMore = False
        Me.btnPlay.tbIconMouseDown = Nothing
        Me.btnPlay.tbIconMouseHover = Nothing
        Me.btnPlay.tbIconMouseLeave = Nothing
        Me.btnPlay.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnPlay.tbBackgroundImage = My.Resources.mini_stop
        Me.btnPlay.tbShadow = False
        Me.btnPlay.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPlay.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPlay.tbShowToolTipOnButton = False
        Me.btnPlay.tbSplit = "$download"
        Me.btnPlay.tbText = ""
        Me.btnPlay.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPlay.tbTextColor = System.Drawing.Color.White
        Me.btnPlay.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPlay.tbToolTip = "播放"
        Me.btnPlay.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPlay.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BindingForm = Nothing
        Me.btnClose.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClose.Location = New System.Drawing.Point(425, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnClose.Selectable = True
        Me.btnClose.Size = New System.Drawing.Size(21, 21)
        Me.btnClose.TabIndex = 14
        Me.btnClose.tbAdriftIconWhenHover = False
        Me.btnClose.tbAutoSize = False
        Me.btnClose.tbAutoSizeEx = False
        Me.btnClose.tbBadgeNumber = 0
        Me.btnClose.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnClose.tbIconHoldPlace = True
        Me.btnClose.tbIconImage = Nothing
        Me.btnClose.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnClose.tbIconMore = False
        Me.btnClose.tbIconMouseDown = Nothing
        Me.btnClose.tbIconMouseHover = Nothing
        Me.btnClose.tbIconMouseLeave = Nothing
        Me.btnClose.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnClose.tbBackgroundImage = My.Resources.mini_btn_close
        Me.btnClose.tbShadow = False
        Me.btnClose.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnClose.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnClose.tbShowToolTipOnButton = False
        Me.btnClose.tbSplit = "$download"
        Me.btnClose.tbText = ""
        Me.btnClose.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnClose.tbTextColor = System.Drawing.Color.White
        Me.btnClose.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClose.tbToolTip = ""
        Me.btnClose.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnClose.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnMinimize
        '
        Me.btnMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinimize.AutoSize = True
        Me.btnMinimize.BackColor = System.Drawing.Color.Transparent
        Me.btnMinimize.BindingForm = Nothing
        Me.btnMinimize.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMinimize.Location = New System.Drawing.Point(383, 4)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnMinimize.Selectable = True
        Me.btnMinimize.Size = New System.Drawing.Size(21, 21)
        Me.btnMinimize.TabIndex = 18
        Me.btnMinimize.TabStop = False
        Me.btnMinimize.tbAdriftIconWhenHover = False
        Me.btnMinimize.tbAutoSize = True
        Me.btnMinimize.tbAutoSizeEx = False
        Me.btnMinimize.tbBadgeNumber = 0
        Me.btnMinimize.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnMinimize.tbIconHoldPlace = True
        Me.btnMinimize.tbIconImage = Nothing
        Me.btnMinimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMinimize.tbIconMore = False
        Me.btnMinimize.tbIconMouseDown = Nothing
        Me.btnMinimize.tbIconMouseHover = Nothing
        Me.btnMinimize.tbIconMouseLeave = Nothing
        Me.btnMinimize.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnMinimize.tbBackgroundImage = My.Resources.mini_btn_minimize
        Me.btnMinimize.tbShadow = False
        Me.btnMinimize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnMinimize.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnMinimize.tbShowToolTipOnButton = False
        Me.btnMinimize.tbSplit = "$download"
        Me.btnMinimize.tbText = ""
        Me.btnMinimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMinimize.tbTextColor = System.Drawing.Color.White
        Me.btnMinimize.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMinimize.tbToolTip = ""
        Me.btnMinimize.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnMinimize.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnShowMainForm
        '
        Me.btnShowMainForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowMainForm.AutoSize = True
        Me.btnShowMainForm.BackColor = System.Drawing.Color.Transparent
        Me.btnShowMainForm.BindingForm = Nothing
        Me.btnShowMainForm.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnShowMainForm.Location = New System.Drawing.Point(404, 4)
        Me.btnShowMainForm.Name = "btnShowMainForm"
        Me.btnShowMainForm.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnShowMainForm.Selectable = True
        Me.btnShowMainForm.Size = New System.Drawing.Size(21, 21)
        Me.btnShowMainForm.TabIndex = 19
        Me.btnShowMainForm.TabStop = False
        Me.btnShowMainForm.tbAdriftIconWhenHover = False
        Me.btnShowMainForm.tbAutoSize = True
        Me.btnShowMainForm.tbAutoSizeEx = False
        Me.btnShowMainForm.tbBadgeNumber = 0
        Me.btnShowMainForm.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnShowMainForm.tbIconHoldPlace = True
        Me.btnShowMainForm.tbIconImage = Nothing
        Me.btnShowMainForm.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnShowMainForm.tbIconMore = False
        Me.btnShowMainForm.tbIconMouseDown = Nothing
        Me.btnShowMainForm.tbIconMouseHover = Nothing
        Me.btnShowMainForm.tbIconMouseLeave = Nothing
        Me.btnShowMainForm.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnShowMainForm.tbBackgroundImage = My.Resources.btn_mini2normal
        Me.btnShowMainForm.tbShadow = False
        Me.btnShowMainForm.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnShowMainForm.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnShowMainForm.tbShowToolTipOnButton = False
        Me.btnShowMainForm.tbSplit = "$download"
        Me.btnShowMainForm.tbText = ""
        Me.btnShowMainForm.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnShowMainForm.tbTextColor = System.Drawing.Color.White
        Me.btnShowMainForm.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnShowMainForm.tbToolTip = ""
        Me.btnShowMainForm.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnShowMainForm.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'proVoice
        '
        Me.proVoice.BackColor = System.Drawing.Color.Transparent
        Me.proVoice.Location = New System.Drawing.Point(237, 8)
        Me.proVoice.Margin = New System.Windows.Forms.Padding(0)
        Me.proVoice.Name = "proVoice"
        Me.proVoice.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.proVoice.Size = New System.Drawing.Size(56, 13)
        Me.proVoice.TabIndex = 20
        Me.proVoice.tbDotImage = My.Resources.player_progress_dot1
        Me.proVoice.tbDotImageState = Welmero.Components.ImageState.During
        Me.proVoice.tbDownMax = 100
        Me.proVoice.tbDownMin = 0
        Me.proVoice.tbDownValue = 0
        Me.proVoice.tbPlayMax = 100
        Me.proVoice.tbPlayMin = 0
        Me.proVoice.tbPlayValue = 50
        Me.proVoice.tbShowDot = True
        Me.proVoice.tbSplit = "$download"
        Me.proVoice.Text = "proVoice"
        '
        'lblShowTitleAndSinger
        '
        Me.lblShowTitleAndSinger.BackColor = System.Drawing.Color.Transparent
        Me.lblShowTitleAndSinger.ForeColor = System.Drawing.Color.White
        Me.lblShowTitleAndSinger.Location = New System.Drawing.Point(118, 6)
        Me.lblShowTitleAndSinger.Name = "lblShowTitleAndSinger"
        Me.lblShowTitleAndSinger.Size = New System.Drawing.Size(95, 16)
        Me.lblShowTitleAndSinger.TabIndex = 24
        Me.lblShowTitleAndSinger.tbAdriftWhenHover = False
        Me.lblShowTitleAndSinger.tbAutoEllipsis = False
        Me.lblShowTitleAndSinger.tbAutoSize = False
        Me.lblShowTitleAndSinger.tbHideImage = False
        Me.lblShowTitleAndSinger.tbIconImage = My.Resources.mini_radio
        Me.lblShowTitleAndSinger.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShowTitleAndSinger.tbShadow = False
        Me.lblShowTitleAndSinger.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblShowTitleAndSinger.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblShowTitleAndSinger.tbShowScrolling = True
        Me.lblShowTitleAndSinger.Text = "歌手 - 歌曲名称"
        Me.lblShowTitleAndSinger.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPlayMode
        '
        Me.btnPlayMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlayMode.BackColor = System.Drawing.Color.Transparent
        Me.btnPlayMode.BindingForm = Nothing
        Me.btnPlayMode.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPlayMode.Location = New System.Drawing.Point(60, 2)
        Me.btnPlayMode.Name = "btnPlayMode"
        Me.btnPlayMode.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnPlayMode.Selectable = True
        Me.btnPlayMode.Size = New System.Drawing.Size(21, 21)
        Me.btnPlayMode.TabIndex = 27
        Me.btnPlayMode.tbAdriftIconWhenHover = False
        Me.btnPlayMode.tbAutoSize = False
        Me.btnPlayMode.tbAutoSizeEx = False
        Me.btnPlayMode.tbBadgeNumber = 0
        Me.btnPlayMode.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnPlayMode.tbIconHoldPlace = True
        Me.btnPlayMode.tbIconImage = Nothing
        Me.btnPlayMode.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPlayMode.tbIconMore = False
        Me.btnPlayMode.tbIconMouseDown = Nothing
        Me.btnPlayMode.tbIconMouseHover = Nothing
        Me.btnPlayMode.tbIconMouseLeave = Nothing
        Me.btnPlayMode.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnPlayMode.tbBackgroundImage = My.Resources.mini_player_loop
        Me.btnPlayMode.tbShadow = False
        Me.btnPlayMode.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnPlayMode.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnPlayMode.tbShowToolTipOnButton = False
        Me.btnPlayMode.tbSplit = "$download"
        Me.btnPlayMode.tbText = ""
        Me.btnPlayMode.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPlayMode.tbTextColor = System.Drawing.Color.White
        Me.btnPlayMode.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPlayMode.tbToolTip = ""
        Me.btnPlayMode.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnPlayMode.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'menuPlayMode
        '
        Me.menuPlayMode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPlaySingle, Me.menuPlaySequence, Me.menuPlayCycle, Me.menuPlayRandom})
        Me.menuPlayMode.Name = "menuPlayMode"
        Me.menuPlayMode.Size = New System.Drawing.Size(168, 92)
        '
        'menuPlaySingle
        '
        Me.menuPlaySingle.Name = "menuPlaySingle"
        Me.menuPlaySingle.Size = New System.Drawing.Size(167, 22)
        Me.menuPlaySingle.Text = "单曲播放"
        '
        'menuPlaySequence
        '
        Me.menuPlaySequence.Name = "menuPlaySequence"
        Me.menuPlaySequence.Size = New System.Drawing.Size(167, 22)
        Me.menuPlaySequence.Text = "顺序播放"
        '
        'menuPlayCycle
        '
        Me.menuPlayCycle.Name = "menuPlayCycle"
        Me.menuPlayCycle.Size = New System.Drawing.Size(167, 22)
        Me.menuPlayCycle.Text = "列表循环"
        '
        'menuPlayRandom
        '
        Me.menuPlayRandom.Name = "menuPlayRandom"
        Me.menuPlayRandom.Size = New System.Drawing.Size(167, 22)
        Me.menuPlayRandom.Text = "随机播放"
        '
        'cbxShowLyric
        '
        Me.cbxShowLyric.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxShowLyric.BackColor = System.Drawing.Color.Transparent
        Me.cbxShowLyric.Checked = True
        Me.cbxShowLyric.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbxShowLyric.Location = New System.Drawing.Point(28, 6)
        Me.cbxShowLyric.Name = "cbxShowLyric"
        Me.cbxShowLyric.Size = New System.Drawing.Size(26, 13)
        Me.cbxShowLyric.TabIndex = 28
        Me.cbxShowLyric.tbSplit = "$download"
        '
        'picRadio
        '
        Me.picRadio.BackColor = System.Drawing.Color.Transparent
        Me.picRadio.Image = My.Resources.player_vol
        Me.picRadio.InitialImage = Nothing
        Me.picRadio.Location = New System.Drawing.Point(219, 7)
        Me.picRadio.Margin = New System.Windows.Forms.Padding(0)
        Me.picRadio.Name = "picRadio"
        Me.picRadio.Size = New System.Drawing.Size(15, 15)
        Me.picRadio.TabIndex = 29
        Me.picRadio.TabStop = False
        '
        'lblLRC
        '
        Me.lblLRC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLRC.AutoSize = True
        Me.lblLRC.BackColor = System.Drawing.Color.Transparent
        Me.lblLRC.ForeColor = System.Drawing.Color.White
        Me.lblLRC.Location = New System.Drawing.Point(4, 6)
        Me.lblLRC.Name = "lblLRC"
        Me.lblLRC.Size = New System.Drawing.Size(23, 12)
        Me.lblLRC.TabIndex = 30
        Me.lblLRC.Text = "LRC"
        '
        'pnlLrcAndPlayMode
        '
        Me.pnlLrcAndPlayMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLrcAndPlayMode.BackColor = System.Drawing.Color.Transparent
        Me.pnlLrcAndPlayMode.Controls.Add(Me.cbxShowLyric)
        Me.pnlLrcAndPlayMode.Controls.Add(Me.lblLRC)
        Me.pnlLrcAndPlayMode.Controls.Add(Me.btnPlayMode)
        Me.pnlLrcAndPlayMode.Location = New System.Drawing.Point(293, 2)
        Me.pnlLrcAndPlayMode.Name = "pnlLrcAndPlayMode"
        Me.pnlLrcAndPlayMode.Size = New System.Drawing.Size(87, 24)
        Me.pnlLrcAndPlayMode.TabIndex = 31
        '
        'pnlDownload
        '
        Me.pnlDownload.BackColor = System.Drawing.Color.Transparent
        Me.pnlDownload.Controls.Add(Me.btnDownLoad)
        Me.pnlDownload.Location = New System.Drawing.Point(293, 3)
        Me.pnlDownload.Name = "pnlDownload"
        Me.pnlDownload.Size = New System.Drawing.Size(87, 23)
        Me.pnlDownload.TabIndex = 32
        '
        'btnDownLoad
        '
        Me.btnDownLoad.BackColor = System.Drawing.Color.Transparent
        Me.btnDownLoad.BindingForm = Nothing
        Me.btnDownLoad.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDownLoad.Location = New System.Drawing.Point(24, 1)
        Me.btnDownLoad.Name = "btnDownLoad"
        Me.btnDownLoad.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDownLoad.Selectable = True
        Me.btnDownLoad.Size = New System.Drawing.Size(41, 21)
        Me.btnDownLoad.TabIndex = 28
        Me.btnDownLoad.tbAdriftIconWhenHover = False
        Me.btnDownLoad.tbAutoSize = False
        Me.btnDownLoad.tbAutoSizeEx = False
        Me.btnDownLoad.tbBadgeNumber = 0
        Me.btnDownLoad.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDownLoad.tbIconHoldPlace = True
        Me.btnDownLoad.tbIconImage = Nothing
        Me.btnDownLoad.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDownLoad.tbIconMore = False
        Me.btnDownLoad.tbIconMouseDown = Nothing
        Me.btnDownLoad.tbIconMouseHover = Nothing
        Me.btnDownLoad.tbIconMouseLeave = Nothing
        Me.btnDownLoad.tbBackgroundImageState = Welmero.Components.ImageState.During
        Me.btnDownLoad.tbBackgroundImage = My.Resources.mini_download
        Me.btnDownLoad.tbShadow = False
        Me.btnDownLoad.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDownLoad.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDownLoad.tbShowToolTipOnButton = False
        Me.btnDownLoad.tbSplit = "|"
        Me.btnDownLoad.tbText = ""
        Me.btnDownLoad.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDownLoad.tbTextColor = System.Drawing.Color.White
        Me.btnDownLoad.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDownLoad.tbToolTip = ""
        Me.btnDownLoad.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDownLoad.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'frmMini
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.mini_bg
        Me.ClientSize = New System.Drawing.Size(450, 29)
        Me.Controls.Add(Me.pnlLrcAndPlayMode)
        Me.Controls.Add(Me.picRadio)
        Me.Controls.Add(Me.btnShowMainForm)
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.proVoice)
        Me.Controls.Add(Me.lblShowTitleAndSinger)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Name = "frmMini"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tbGuiBackground = My.Resources.mini_bg
        Me.tbSplit = "$download"
        Me.Text = "迷你播放器"
        Me.TopMost = True
        Me.menuPlayMode.ResumeLayout(False)
        CType(Me.picRadio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLrcAndPlayMode.ResumeLayout(False)
        Me.pnlLrcAndPlayMode.PerformLayout()
        Me.pnlDownload.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNext As Welmero.Components.tbButton
    Friend WithEvents btnPrevious As Welmero.Components.tbButton
    Friend WithEvents btnPlay As Welmero.Components.tbButton
    Friend WithEvents btnClose As Welmero.Components.tbButton
    Friend WithEvents btnMinimize As Welmero.Components.tbButton
    Friend WithEvents btnShowMainForm As Welmero.Components.tbButton
    Friend WithEvents proVoice As Welmero.Components.tbControlBar
    Friend WithEvents lblShowTitleAndSinger As Welmero.Components.tbLabel
    Friend WithEvents btnPlayMode As Welmero.Components.tbButton
    Friend WithEvents menuPlayMode As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuPlaySingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPlaySequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPlayCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPlayRandom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbxShowLyric As Welmero.Components.tbImageCheckBox
    Friend WithEvents picRadio As System.Windows.Forms.PictureBox
    Friend WithEvents lblLRC As System.Windows.Forms.Label
    Friend WithEvents pnlLrcAndPlayMode As System.Windows.Forms.Panel
    Friend WithEvents pnlDownload As System.Windows.Forms.Panel
    Friend WithEvents btnDownLoad As Welmero.Components.tbButton
End Class
End Namespace
