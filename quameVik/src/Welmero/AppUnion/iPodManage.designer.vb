Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Namespace Welmero.AppUnion
Partial Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnReload As Welmero.Components.tbButton
    Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents PicIBooks As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCorrectionMusicLRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAddToPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFromPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents munOperate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnliBooks As Welmero.Components.tbPanel
    Friend WithEvents pbarShowProgress As Welmero.Components.tbProgressBar
    Friend WithEvents bgwCheckFilesExist As System.ComponentModel.BackgroundWorker
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiDelPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEdit As Welmero.Components.tbButton
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnCheck As Welmero.Components.tbButton
    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents btnSync As Welmero.Components.tbButton
    Friend WithEvents btnGetIBooks As Welmero.Components.tbButton
    Friend WithEvents lblBooksDescription As System.Windows.Forms.Label
    Friend WithEvents lblBooksTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransSize As Welmero.Components.tbLabel
    Friend WithEvents pnlShowProgress As Welmero.Components.tbPanel
    Friend WithEvents lblTotalCount As Welmero.Components.tbLabel
    Friend WithEvents lblFilePath As Welmero.Components.tbLabel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblBook As System.Windows.Forms.Label
    Friend WithEvents btnNewPlaylist As Welmero.Components.tbButton
    Friend WithEvents lblGetIBooks As System.Windows.Forms.Label



#Region "原为Ptr版本所签名-初始化一些类与控件"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(iPodManage))
        Me.pnlBottom = New Welmero.Components.tbPanel
        Me.pnlTop = New Welmero.Components.tbPanel
        Me.pbarShowProgress = New Welmero.Components.tbProgressBar
        Me.lblTransSize = New Welmero.Components.tbLabel
        Me.lblCurrentFile = New Welmero.Components.tbLabel
        Me.lblFilePath = New Welmero.Components.tbLabel
        Me.lblTotalCount = New Welmero.Components.tbLabel
        Me.btnAbrot = New Welmero.Components.tbButton
        Me.btnSync = New Welmero.Components.tbButton
        Me.pnl_Container = New Welmero.Components.tbPanel
        Me.munOperate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCorrectionMusicLRC = New System.Windows.Forms.ToolStripMenuItem
        Me.tssl2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAddToPlaylist = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRemoveFromPlaylist = New System.Windows.Forms.ToolStripMenuItem
        Me.ttss4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSelectInv = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.tssl3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiProperty = New System.Windows.Forms.ToolStripMenuItem
        Me.pnliBooks = New Welmero.Components.tbPanel
        Me.lblGetIBooks = New System.Windows.Forms.Label
        Me.lblBooksDescription = New System.Windows.Forms.Label
        Me.lblBooksTitle = New System.Windows.Forms.Label
        Me.btnCheckEBooks = New Welmero.Components.tbButton
        Me.btnGetIBooks = New Welmero.Components.tbButton
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblBook = New System.Windows.Forms.Label
        Me.PicIBooks = New System.Windows.Forms.PictureBox
        Me.Spliter2 = New System.Windows.Forms.Panel
        Me.Spliter1 = New System.Windows.Forms.Panel
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.tvwDevice = New Welmero.Components.tbTreeView
        Me.mnuMusic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelPlaylist = New System.Windows.Forms.ToolStripMenuItem
        Me.imlSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlShowProgress = New Welmero.Components.tbPanel
        Me.btnEdit = New Welmero.Components.tbButton
        Me.btnCheck = New Welmero.Components.tbButton
        Me.btnAdd = New Welmero.Components.tbButton
        Me.btnNewPlaylist = New Welmero.Components.tbButton
        Me.btnDelete = New Welmero.Components.tbButton
        Me.btnReload = New Welmero.Components.tbButton
        Me.btnExport = New Welmero.Components.tbButton
        Me.bgwCheckFilesExist = New System.ComponentModel.BackgroundWorker
        Me.pnlBottom.SuspendLayout()
        Me.pnlShowProgress.SuspendLayout()
        Me.pnl_Container.SuspendLayout()
        Me.munOperate.SuspendLayout()
        Me.pnliBooks.SuspendLayout()
        CType(Me.PicIBooks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Spliter2.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.mnuMusic.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Gray
        Me.tlpMain.SetColumnSpan(Me.pnlBottom, 3)
        Me.pnlBottom.Controls.Add(Me.pnlShowProgress)
        Me.pnlBottom.Controls.Add(Me.lblFilePath)
        Me.pnlBottom.Controls.Add(Me.lblTotalCount)
        Me.pnlBottom.Controls.Add(Me.btnAbrot)
        Me.pnlBottom.Controls.Add(Me.btnSync)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 543)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(810, 60)
        Me.pnlBottom.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Scaled
        Me.pnlBottom.TabIndex = 11
        Me.pnlBottom.tbBackgroundImage = Global.My.Resources.Resources.panel_bg
        Me.pnlBottom.tbShowBorder = False
        Me.pnlBottom.tbSplit = "Top|False|13485281"
        Me.pnlBottom.tbWatermark = Nothing
        Me.pnlBottom.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlBottom.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlShowProgress
        '
        Me.pnlShowProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShowProgress.BackColor = System.Drawing.Color.Transparent
        Me.pnlShowProgress.Controls.Add(Me.pbarShowProgress)
        Me.pnlShowProgress.Controls.Add(Me.lblTransSize)
        Me.pnlShowProgress.Controls.Add(Me.lblCurrentFile)
        Me.pnlShowProgress.Location = New System.Drawing.Point(0, 0)
        Me.pnlShowProgress.Name = "pnlShowProgress"
        Me.pnlShowProgress.Size = New System.Drawing.Size(651, 60)
        Me.pnlShowProgress.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Scaled
        Me.pnlShowProgress.TabIndex = 15
        Me.pnlShowProgress.tbBackgroundImage = Nothing
        Me.pnlShowProgress.tbShowBorder = False
        Me.pnlShowProgress.tbSplit = ""
        Me.pnlShowProgress.tbWatermark = Nothing
        Me.pnlShowProgress.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlShowProgress.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlShowProgress.Visible = False
        '
        'pbarShowProgress
        '
        Me.pbarShowProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarShowProgress.BackColor = System.Drawing.Color.Transparent
        Me.pbarShowProgress.HighlightColor = System.Drawing.Color.Silver
        Me.pbarShowProgress.Location = New System.Drawing.Point(16, 27)
        Me.pbarShowProgress.Maximum = 100L
        Me.pbarShowProgress.Minimum = 0L
        Me.pbarShowProgress.Name = "pbarShowProgress"
        Me.pbarShowProgress.Size = New System.Drawing.Size(626, 16)
        Me.pbarShowProgress.StateText = ""
        Me.pbarShowProgress.StateTextTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.pbarShowProgress.TabIndex = 15
        Me.pbarShowProgress.Text = ""
        Me.pbarShowProgress.Value = 60L
        '
        'lblTransSize
        '
        Me.lblTransSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTransSize.BackColor = System.Drawing.Color.Transparent
        Me.lblTransSize.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblTransSize.ForeColor = System.Drawing.Color.Black
        Me.lblTransSize.Location = New System.Drawing.Point(410, 9)
        Me.lblTransSize.Name = "lblTransSize"
        Me.lblTransSize.Size = New System.Drawing.Size(230, 14)
        Me.lblTransSize.TabIndex = 17
        Me.lblTransSize.tbAdriftWhenHover = False
        Me.lblTransSize.tbAutoEllipsis = False
        Me.lblTransSize.tbAutoSize = False
        Me.lblTransSize.tbHideImage = False
        Me.lblTransSize.tbIconImage = Nothing
        Me.lblTransSize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTransSize.tbIconPlaceText = 5
        Me.lblTransSize.tbShadow = False
        Me.lblTransSize.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblTransSize.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblTransSize.tbShowScrolling = False
        Me.lblTransSize.Text = "26.8MB/100MB"
        Me.lblTransSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentFile.AutoEllipsis = True
        Me.lblCurrentFile.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentFile.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.lblCurrentFile.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentFile.Location = New System.Drawing.Point(16, 9)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(388, 14)
        Me.lblCurrentFile.TabIndex = 16
        Me.lblCurrentFile.tbAdriftWhenHover = False
        Me.lblCurrentFile.tbAutoEllipsis = True
        Me.lblCurrentFile.tbAutoSize = False
        Me.lblCurrentFile.tbHideImage = False
        Me.lblCurrentFile.tbIconImage = Nothing
        Me.lblCurrentFile.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCurrentFile.tbIconPlaceText = 5
        Me.lblCurrentFile.tbShadow = False
        Me.lblCurrentFile.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblCurrentFile.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblCurrentFile.tbShowScrolling = False
        Me.lblCurrentFile.Text = "current file.money"
        '
        'lblFilePath
        '
        Me.lblFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.BackColor = System.Drawing.Color.Transparent
        Me.lblFilePath.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblFilePath.ForeColor = System.Drawing.Color.Black
        Me.lblFilePath.Location = New System.Drawing.Point(12, 10)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(53, 12)
        Me.lblFilePath.TabIndex = 0
        Me.lblFilePath.tbAdriftWhenHover = False
        Me.lblFilePath.tbAutoEllipsis = False
        Me.lblFilePath.tbAutoSize = True
        Me.lblFilePath.tbHideImage = False
        Me.lblFilePath.tbIconImage = Nothing
        Me.lblFilePath.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFilePath.tbIconPlaceText = 5
        Me.lblFilePath.tbShadow = False
        Me.lblFilePath.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblFilePath.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblFilePath.tbShowScrolling = False
        Me.lblFilePath.Text = "path/"
        '
        'lblTotalCount
        '
        Me.lblTotalCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCount.AutoSize = True
        Me.lblTotalCount.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCount.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTotalCount.ForeColor = System.Drawing.Color.Black
        Me.lblTotalCount.Location = New System.Drawing.Point(13, 36)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Size = New System.Drawing.Size(71, 12)
        Me.lblTotalCount.TabIndex = 1
        Me.lblTotalCount.tbAdriftWhenHover = False
        Me.lblTotalCount.tbAutoEllipsis = False
        Me.lblTotalCount.tbAutoSize = True
        Me.lblTotalCount.tbHideImage = False
        Me.lblTotalCount.tbIconImage = Nothing
        Me.lblTotalCount.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalCount.tbIconPlaceText = 5
        Me.lblTotalCount.tbShadow = False
        Me.lblTotalCount.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblTotalCount.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblTotalCount.tbShowScrolling = False
        Me.lblTotalCount.Text = "共 1 首音乐"
        '
        'btnAbrot
        '
        Me.btnAbrot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbrot.AutoSize = True
        Me.btnAbrot.BackColor = System.Drawing.Color.Transparent
        Me.btnAbrot.BindingForm = Nothing
        Me.btnAbrot.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrot.Location = New System.Drawing.Point(689, 19)
        Me.btnAbrot.Name = "btnAbrot"
        Me.btnAbrot.Padding = New System.Windows.Forms.Padding(5, 1, 0, 0)
        Me.btnAbrot.Selectable = True
        Me.btnAbrot.Size = New System.Drawing.Size(87, 25)
        Me.btnAbrot.TabIndex = 14
        Me.btnAbrot.TabStop = False
        Me.btnAbrot.tbAdriftIconWhenHover = False
        Me.btnAbrot.tbAutoSize = True
        Me.btnAbrot.tbAutoSizeEx = False
        Me.btnAbrot.tbBackgroundImage = Nothing
        Me.btnAbrot.tbBackgroundImageState = Welmero.Components.ImageState.Opacity30Percent
        Me.btnAbrot.tbBadgeNumber = 0
        Me.btnAbrot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAbrot.tbIconHoldPlace = True
        Me.btnAbrot.tbIconImage = Nothing
        Me.btnAbrot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAbrot.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnAbrot.tbIconMore = False
        Me.btnAbrot.tbIconMouseDown = Nothing
        Me.btnAbrot.tbIconMouseHover = Nothing
        Me.btnAbrot.tbIconMouseLeave = Nothing
        Me.btnAbrot.tbIconPlaceText = 2
        Me.btnAbrot.tbImageDisabled = Nothing
        Me.btnAbrot.tbImageMouseDown = Nothing
        Me.btnAbrot.tbImageMouseHover = Nothing
        Me.btnAbrot.tbImageMouseLeave = Nothing
        Me.btnAbrot.tbShadow = False
        Me.btnAbrot.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAbrot.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAbrot.tbShowToolTipOnButton = False
        Me.btnAbrot.tbSplit = "Left|True|13485281"
        Me.btnAbrot.tbText = "关于"
        Me.btnAbrot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAbrot.tbTextColor = System.Drawing.Color.Black
        Me.btnAbrot.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAbrot.tbTextColorDown = System.Drawing.Color.Black
        Me.btnAbrot.tbTextColorHover = System.Drawing.Color.Black
        Me.btnAbrot.tbTextEnable = False
        Me.btnAbrot.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrot.tbToolTip = ""
        Me.btnAbrot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAbrot.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.btnAbrot.Visible = False
        '
        'btnSync
        '
        Me.btnSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSync.BackColor = System.Drawing.Color.Transparent
        Me.btnSync.BindingForm = Nothing
        Me.btnSync.Font = New System.Drawing.Font("微软雅黑", 9.25!)
        Me.btnSync.ForeColor = System.Drawing.Color.White
        Me.btnSync.Location = New System.Drawing.Point(668, 12)
        Me.btnSync.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSync.Selectable = True
        Me.btnSync.Size = New System.Drawing.Size(122, 41)
        Me.btnSync.TabIndex = 17
        Me.btnSync.tbAdriftIconWhenHover = False
        Me.btnSync.tbAutoSize = False
        Me.btnSync.tbAutoSizeEx = True
        Me.btnSync.tbBackgroundImage = Global.My.Resources.Resources.btn_white_41
        Me.btnSync.tbBackgroundImageState = Welmero.Components.ImageState.Opacity30Percent
        Me.btnSync.tbBadgeNumber = 0
        Me.btnSync.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSync.tbIconHoldPlace = True
        Me.btnSync.tbIconImage = Global.My.Resources.Resources.icon_sync
        Me.btnSync.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSync.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnSync.tbIconMore = False
        Me.btnSync.tbIconMouseDown = Nothing
        Me.btnSync.tbIconMouseHover = Nothing
        Me.btnSync.tbIconMouseLeave = Global.My.Resources.Resources.icon_sync
        Me.btnSync.tbIconPlaceText = 2
        Me.btnSync.tbImageDisabled = Nothing
        Me.btnSync.tbImageMouseDown = Nothing
        Me.btnSync.tbImageMouseHover = Nothing
        Me.btnSync.tbImageMouseLeave = Nothing
        Me.btnSync.tbShadow = False
        Me.btnSync.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnSync.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSync.tbShowToolTipOnButton = False
        Me.btnSync.tbSplit = ""
        Me.btnSync.tbText = "同步到"
        Me.btnSync.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSync.tbTextColor = System.Drawing.Color.Black
        Me.btnSync.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnSync.tbTextColorDown = System.Drawing.Color.Black
        Me.btnSync.tbTextColorHover = System.Drawing.Color.Black
        Me.btnSync.tbTextEnable = False
        Me.btnSync.tbTextFont = New System.Drawing.Font("微软雅黑", 9.25!)
        Me.btnSync.tbToolTip = ""
        Me.btnSync.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSync.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'pnl_Container
        '
        Me.pnl_Container.BackColor = System.Drawing.Color.White
        Me.pnl_Container.ContextMenuStrip = Me.munOperate
        Me.pnl_Container.Controls.Add(Me.pnliBooks)
        Me.pnl_Container.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Container.Location = New System.Drawing.Point(193, 0)
        Me.pnl_Container.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(617, 543)
        Me.pnl_Container.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Scaled
        Me.pnl_Container.TabIndex = 3
        Me.pnl_Container.tbBackgroundImage = Nothing
        Me.pnl_Container.tbShowWatermark = False
        Me.pnl_Container.tbSplit = ""
        Me.pnl_Container.tbWatermark = Nothing
        Me.pnl_Container.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnl_Container.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'munOperate
        '
        Me.munOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAdd, Me.tsmiDelete, Me.ToolStripSeparator1, Me.tsmiExport, Me.tsmiCorrectionMusicLRC, Me.tssl2, Me.tsmiAddToPlaylist, Me.tsmiRemoveFromPlaylist, Me.ttss4, Me.tsmiSelectAll, Me.tsmiSelectInv, Me.tsmiSelectNone, Me.tssl3, Me.tsmiProperty})
        Me.munOperate.Name = "munOperate"
        Me.munOperate.Size = New System.Drawing.Size(161, 248)
        '
        'tsmiAdd
        '
        Me.tsmiAdd.Image = Global.My.Resources.Resources.button_add
        Me.tsmiAdd.Name = "tsmiAdd"
        Me.tsmiAdd.Size = New System.Drawing.Size(160, 22)
        Me.tsmiAdd.Text = "添加文件"
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Image = Global.My.Resources.Resources.button_clear
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(160, 22)
        Me.tsmiDelete.Text = "删除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'tsmiExport
        '
        Me.tsmiExport.Image = Global.My.Resources.Resources.FileManage_Download
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(160, 22)
        Me.tsmiExport.Text = "导出(下载)到本地"
        '
        'tsmiCorrectionMusicLRC
        '
        Me.tsmiCorrectionMusicLRC.Name = "tsmiCorrectionMusicLRC"
        Me.tsmiCorrectionMusicLRC.Size = New System.Drawing.Size(160, 22)
        Me.tsmiCorrectionMusicLRC.Text = "编辑歌曲信息"
        '
        'tssl2
        '
        Me.tssl2.Name = "tssl2"
        Me.tssl2.Size = New System.Drawing.Size(157, 6)
        '
        'tsmiAddToPlaylist
        '
        Me.tsmiAddToPlaylist.Name = "tsmiAddToPlaylist"
        Me.tsmiAddToPlaylist.Size = New System.Drawing.Size(160, 22)
        Me.tsmiAddToPlaylist.Text = "添加到"
        '
        'tsmiRemoveFromPlaylist
        '
        Me.tsmiRemoveFromPlaylist.Name = "tsmiRemoveFromPlaylist"
        Me.tsmiRemoveFromPlaylist.Size = New System.Drawing.Size(160, 22)
        Me.tsmiRemoveFromPlaylist.Text = "从列表中移除"
        '
        'ttss4
        '
        Me.ttss4.Name = "ttss4"
        Me.ttss4.Size = New System.Drawing.Size(157, 6)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Image = Global.My.Resources.Resources.button_selectall
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(160, 22)
        Me.tsmiSelectAll.Text = "全选(Ctrl+A)"
        '
        'tsmiSelectInv
        '
        Me.tsmiSelectInv.Image = Global.My.Resources.Resources.button_reselect
        Me.tsmiSelectInv.Name = "tsmiSelectInv"
        Me.tsmiSelectInv.Size = New System.Drawing.Size(160, 22)
        Me.tsmiSelectInv.Text = "反选(Ctrl+R)"
        '
        'tsmiSelectNone
        '
        Me.tsmiSelectNone.Image = CType(resources.GetObject("tsmiSelectNone.Image"), System.Drawing.Image)
        Me.tsmiSelectNone.Name = "tsmiSelectNone"
        Me.tsmiSelectNone.Size = New System.Drawing.Size(160, 22)
        Me.tsmiSelectNone.Text = "清除所有选择"
        '
        'tssl3
        '
        Me.tssl3.Name = "tssl3"
        Me.tssl3.Size = New System.Drawing.Size(157, 6)
        '
        'tsmiProperty
        '
        Me.tsmiProperty.Name = "tsmiProperty"
        Me.tsmiProperty.Size = New System.Drawing.Size(160, 22)
        Me.tsmiProperty.Text = "文件属性"
        '
        'pnliBooks
        '
        Me.pnliBooks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnliBooks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnliBooks.Controls.Add(Me.lblGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblBooksDescription)
        Me.pnliBooks.Controls.Add(Me.lblBooksTitle)
        Me.pnliBooks.Controls.Add(Me.btnCheckEBooks)
        Me.pnliBooks.Controls.Add(Me.btnGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblMessage)
        Me.pnliBooks.Controls.Add(Me.lblBook)
        Me.pnliBooks.Controls.Add(Me.PicIBooks)
        Me.pnliBooks.Location = New System.Drawing.Point(23, 43)
        Me.pnliBooks.Name = "pnliBooks"
        Me.pnliBooks.Size = New System.Drawing.Size(571, 381)
        Me.pnliBooks.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Scaled
        Me.pnliBooks.TabIndex = 0
        Me.pnliBooks.tbBackgroundImage = Global.My.Resources.Resources.panel_iBooks_bg
        Me.pnliBooks.tbShowBorder = False
        Me.pnliBooks.tbSplit = ""
        Me.pnliBooks.tbWatermark = Nothing
        Me.pnliBooks.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnliBooks.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnliBooks.Visible = False
        '
        'lblGetIBooks
        '
        Me.lblGetIBooks.AutoSize = True
        Me.lblGetIBooks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetIBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetIBooks.Location = New System.Drawing.Point(146, 265)
        Me.lblGetIBooks.Name = "lblGetIBooks"
        Me.lblGetIBooks.Size = New System.Drawing.Size(185, 12)
        Me.lblGetIBooks.TabIndex = 11
        Me.lblGetIBooks.Text = ""
        '
        'lblBooksDescription
        '
        Me.lblBooksDescription.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBooksDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblBooksDescription.Location = New System.Drawing.Point(39, 88)
        Me.lblBooksDescription.Name = "lblBooksDescription"
        Me.lblBooksDescription.Size = New System.Drawing.Size(478, 52)
        Me.lblBooksDescription.TabIndex = 10
        Me.lblBooksDescription.Text = ""
        '
        'lblBooksTitle
        '
        Me.lblBooksTitle.AutoSize = True
        Me.lblBooksTitle.Location = New System.Drawing.Point(32, 32)
        Me.lblBooksTitle.Name = "lblBooksTitle"
        Me.lblBooksTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblBooksTitle.TabIndex = 9
        Me.lblBooksTitle.Text = ""
        '
        'btnCheckEBooks
        '
        Me.btnCheckEBooks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckEBooks.BackColor = System.Drawing.Color.White
        Me.btnCheckEBooks.BindingForm = Nothing
        Me.btnCheckEBooks.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckEBooks.Location = New System.Drawing.Point(440, 328)
        Me.btnCheckEBooks.Name = "btnCheckEBooks"
        Me.btnCheckEBooks.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCheckEBooks.Selectable = True
        Me.btnCheckEBooks.Size = New System.Drawing.Size(100, 25)
        Me.btnCheckEBooks.TabIndex = 8
        Me.btnCheckEBooks.tbAdriftIconWhenHover = False
        Me.btnCheckEBooks.tbAutoSize = False
        Me.btnCheckEBooks.tbAutoSizeEx = False
        Me.btnCheckEBooks.tbBackgroundImageState = Welmero.Components.ImageState.Opacity30Percent
        Me.btnCheckEBooks.tbBadgeNumber = 0
        Me.btnCheckEBooks.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheckEBooks.tbIconHoldPlace = True
        Me.btnCheckEBooks.tbIconImage = Nothing
        Me.btnCheckEBooks.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheckEBooks.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnCheckEBooks.tbIconMore = False
        Me.btnCheckEBooks.tbIconMouseDown = Nothing
        Me.btnCheckEBooks.tbIconMouseHover = Nothing
        Me.btnCheckEBooks.tbIconMouseLeave = Nothing
        Me.btnCheckEBooks.tbIconPlaceText = 2
        Me.btnCheckEBooks.tbImageDisabled = Nothing
        Me.btnCheckEBooks.tbImageMouseDown = Nothing
        Me.btnCheckEBooks.tbImageMouseHover = Nothing
        Me.btnCheckEBooks.tbImageMouseLeave = Nothing
        Me.btnCheckEBooks.tbShadow = True
        Me.btnCheckEBooks.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnCheckEBooks.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCheckEBooks.tbShowToolTipOnButton = False
        Me.btnCheckEBooks.tbSplit = ""
        Me.btnCheckEBooks.tbText = ""
        Me.btnCheckEBooks.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheckEBooks.tbTextColor = System.Drawing.Color.White
        Me.btnCheckEBooks.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCheckEBooks.tbTextColorDown = System.Drawing.Color.White
        Me.btnCheckEBooks.tbTextColorHover = System.Drawing.Color.White
        Me.btnCheckEBooks.tbTextEnable = False
        Me.btnCheckEBooks.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckEBooks.tbToolTip = ""
        Me.btnCheckEBooks.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCheckEBooks.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnGetIBooks
        '
        Me.btnGetIBooks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetIBooks.BackColor = System.Drawing.Color.Transparent
        Me.btnGetIBooks.BindingForm = Nothing
        Me.btnGetIBooks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetIBooks.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIBooks.Location = New System.Drawing.Point(337, 265)
        Me.btnGetIBooks.Name = "btnGetIBooks"
        Me.btnGetIBooks.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGetIBooks.Selectable = True
        Me.btnGetIBooks.Size = New System.Drawing.Size(12, 12)
        Me.btnGetIBooks.TabIndex = 7
        Me.btnGetIBooks.TabStop = False
        Me.btnGetIBooks.tbAdriftIconWhenHover = False
        Me.btnGetIBooks.tbAutoSize = False
        Me.btnGetIBooks.tbAutoSizeEx = False
        Me.btnGetIBooks.tbBackgroundImage = Global.My.Resources.Resources.icon_arrow
        Me.btnGetIBooks.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnGetIBooks.tbBadgeNumber = 0
        Me.btnGetIBooks.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGetIBooks.tbIconHoldPlace = True
        Me.btnGetIBooks.tbIconImage = Nothing
        Me.btnGetIBooks.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetIBooks.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnGetIBooks.tbIconMore = False
        Me.btnGetIBooks.tbIconMouseDown = Nothing
        Me.btnGetIBooks.tbIconMouseHover = Nothing
        Me.btnGetIBooks.tbIconMouseLeave = Nothing
        Me.btnGetIBooks.tbIconPlaceText = 2
        Me.btnGetIBooks.tbImageDisabled = Nothing
        Me.btnGetIBooks.tbImageMouseDown = Nothing
        Me.btnGetIBooks.tbImageMouseHover = Nothing
        Me.btnGetIBooks.tbImageMouseLeave = Nothing
        Me.btnGetIBooks.tbShadow = False
        Me.btnGetIBooks.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnGetIBooks.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGetIBooks.tbShowToolTipOnButton = False
        Me.btnGetIBooks.tbSplit = ""
        Me.btnGetIBooks.tbText = "获取最新"
        Me.btnGetIBooks.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGetIBooks.tbTextColor = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorDown = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorHover = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextEnable = False
        Me.btnGetIBooks.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIBooks.tbToolTip = ""
        Me.btnGetIBooks.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGetIBooks.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(146, 197)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(321, 43)
        Me.lblMessage.TabIndex = 2
        Me.lblMessage.Text = ""
        '
        'lblBook
        '
        Me.lblBook.AutoSize = True
        Me.lblBook.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblBook.Location = New System.Drawing.Point(145, 170)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.Size = New System.Drawing.Size(139, 16)
        Me.lblBook.TabIndex = 1
        Me.lblBook.Text = ""
        '
        'PicIBooks
        '
        Me.PicIBooks.Image = Global.My.Resources.Resources.FM_BooksLargeIcon
        Me.PicIBooks.Location = New System.Drawing.Point(53, 166)
        Me.PicIBooks.Name = "PicIBooks"
        Me.PicIBooks.Size = New System.Drawing.Size(75, 75)
        Me.PicIBooks.TabIndex = 0
        Me.PicIBooks.TabStop = False
        '
        'Spliter2
        '
        Me.Spliter2.Controls.Add(Me.Spliter1)
        Me.Spliter2.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Spliter2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Spliter2.Location = New System.Drawing.Point(192, 0)
        Me.Spliter2.Margin = New System.Windows.Forms.Padding(0)
        Me.Spliter2.Name = "Spliter2"
        Me.Spliter2.Size = New System.Drawing.Size(1, 543)
        Me.Spliter2.TabIndex = 2
        '
        'Spliter1
        '
        Me.Spliter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Spliter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Spliter1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Spliter1.Location = New System.Drawing.Point(0, 0)
        Me.Spliter1.Margin = New System.Windows.Forms.Padding(0)
        Me.Spliter1.Name = "Spliter1"
        Me.Spliter1.Size = New System.Drawing.Size(6, 543)
        Me.Spliter1.TabIndex = 2
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.BackColor = System.Drawing.Color.Transparent
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 192.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnlBottom, 0, 1)
        Me.tlpMain.Controls.Add(Me.Spliter2, 1, 0)
        Me.tlpMain.Controls.Add(Me.pnl_Container, 2, 0)
        Me.tlpMain.Controls.Add(Me.tvwDevice, 0, 0)
        Me.tlpMain.Location = New System.Drawing.Point(0, 27)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Size = New System.Drawing.Size(810, 603)
        Me.tlpMain.TabIndex = 13
        '
        'tvwDevice
        '
        Me.tvwDevice.AutoScroll = True
        Me.tvwDevice.BackColor = System.Drawing.Color.Transparent
        Me.tvwDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwDevice.ImageList = Nothing
        Me.tvwDevice.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.tvwDevice.Indent = 19
        Me.tvwDevice.Location = New System.Drawing.Point(0, 0)
        Me.tvwDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.tvwDevice.Name = "tvwDevice"
        Me.tvwDevice.Size = New System.Drawing.Size(192, 543)
        Me.tvwDevice.TabIndex = 4
        Me.tvwDevice.tbBackgroundImage = Global.My.Resources.Resources.treeview_Backgroundimage
        Me.tvwDevice.tbSplit = ""
        Me.tvwDevice.WrapContents = False
        '
        'mnuMusic
        '
        Me.mnuMusic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelPlaylist})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(149, 26)
        '
        'tsmiDelPlaylist
        '
        Me.tsmiDelPlaylist.Name = "tsmiDelPlaylist"
        Me.tsmiDelPlaylist.Size = New System.Drawing.Size(148, 22)
        Me.tsmiDelPlaylist.Text = ""
        '
        'imlSmall
        '
        Me.imlSmall.ImageStream = CType(resources.GetObject("imlSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSmall.Images.SetKeyName(0, "Folder_Playlist.bmp")
        Me.imlSmall.Images.SetKeyName(1, "Device_16.bmp")
        Me.imlSmall.Images.SetKeyName(2, "album.png")
        Me.imlSmall.Images.SetKeyName(3, "aur.png")
        Me.imlSmall.Images.SetKeyName(4, "abr.png")
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.btnEdit)
        Me.pnlTop.Controls.Add(Me.btnCheck)
        Me.pnlTop.Controls.Add(Me.btnAdd)
        Me.pnlTop.Controls.Add(Me.btnNewPlaylist)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnReload)
        Me.pnlTop.Controls.Add(Me.btnExport)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(810, 27)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Scaled
        Me.pnlTop.TabIndex = 14
        Me.pnlTop.tbBackgroundImage = Nothing
        Me.pnlTop.tbShowBorder = False
        Me.pnlTop.tbSplit = ""
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BindingForm = Nothing
        Me.btnEdit.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(394, 2)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Padding = New System.Windows.Forms.Padding(2)
        Me.btnEdit.Selectable = True
        Me.btnEdit.Size = New System.Drawing.Size(53, 23)
        Me.btnEdit.TabIndex = 26
        Me.btnEdit.tbAdriftIconWhenHover = False
        Me.btnEdit.tbAutoSize = False
        Me.btnEdit.tbAutoSizeEx = True
        Me.btnEdit.tbBackgroundImage = Nothing
        Me.btnEdit.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnEdit.tbBadgeNumber = 0
        Me.btnEdit.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnEdit.tbIconHoldPlace = True
        Me.btnEdit.tbIconImage = Global.My.Resources.Resources.button_edit
        Me.btnEdit.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnEdit.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnEdit.tbIconMore = False
        Me.btnEdit.tbIconMouseDown = Nothing
        Me.btnEdit.tbIconMouseHover = Nothing
        Me.btnEdit.tbIconMouseLeave = Global.My.Resources.Resources.button_edit
        Me.btnEdit.tbIconPlaceText = 2
        Me.btnEdit.tbImageDisabled = Nothing
        Me.btnEdit.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnEdit.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnEdit.tbImageMouseLeave = Nothing
        Me.btnEdit.tbShadow = False
        Me.btnEdit.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnEdit.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnEdit.tbShowToolTipOnButton = False
        Me.btnEdit.tbSplit = ""
        Me.btnEdit.tbText = "编辑"
        Me.btnEdit.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.tbTextColor = System.Drawing.Color.Black
        Me.btnEdit.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnEdit.tbTextColorDown = System.Drawing.Color.Black
        Me.btnEdit.tbTextColorHover = System.Drawing.Color.Black
        Me.btnEdit.tbTextEnable = False
        Me.btnEdit.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnEdit.tbToolTip = ""
        Me.btnEdit.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnEdit.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.BackColor = System.Drawing.Color.Transparent
        Me.btnCheck.BindingForm = Nothing
        Me.btnCheck.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(510, 2)
        Me.btnCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCheck.Selectable = True
        Me.btnCheck.Size = New System.Drawing.Size(77, 23)
        Me.btnCheck.TabIndex = 25
        Me.btnCheck.tbAdriftIconWhenHover = False
        Me.btnCheck.tbAutoSize = False
        Me.btnCheck.tbAutoSizeEx = True
        Me.btnCheck.tbBackgroundImage = Nothing
        Me.btnCheck.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnCheck.tbBadgeNumber = 0
        Me.btnCheck.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheck.tbIconHoldPlace = True
        Me.btnCheck.tbIconImage = Global.My.Resources.Resources.check_exception_icon
        Me.btnCheck.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheck.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnCheck.tbIconMore = False
        Me.btnCheck.tbIconMouseDown = Nothing
        Me.btnCheck.tbIconMouseHover = Nothing
        Me.btnCheck.tbIconMouseLeave = Global.My.Resources.Resources.check_exception_icon
        Me.btnCheck.tbIconPlaceText = 2
        Me.btnCheck.tbImageDisabled = Nothing
        Me.btnCheck.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnCheck.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnCheck.tbImageMouseLeave = Nothing
        Me.btnCheck.tbShadow = False
        Me.btnCheck.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCheck.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCheck.tbShowToolTipOnButton = False
        Me.btnCheck.tbSplit = ""
        Me.btnCheck.tbText = "检查备份"
        Me.btnCheck.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheck.tbTextColor = System.Drawing.Color.Black
        Me.btnCheck.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCheck.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCheck.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCheck.tbTextEnable = False
        Me.btnCheck.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCheck.tbToolTip = ""
        Me.btnCheck.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCheck.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.BindingForm = Nothing
        Me.btnAdd.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(192, 2)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Selectable = True
        Me.btnAdd.Size = New System.Drawing.Size(101, 23)
        Me.btnAdd.TabIndex = 24
        Me.btnAdd.tbAdriftIconWhenHover = False
        Me.btnAdd.tbAutoSize = False
        Me.btnAdd.tbAutoSizeEx = True
        Me.btnAdd.tbBackgroundImage = Nothing
        Me.btnAdd.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnAdd.tbBadgeNumber = 0
        Me.btnAdd.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAdd.tbIconHoldPlace = True
        Me.btnAdd.tbIconImage = Global.My.Resources.Resources.button_add
        Me.btnAdd.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnAdd.tbIconMore = False
        Me.btnAdd.tbIconMouseDown = Nothing
        Me.btnAdd.tbIconMouseHover = Nothing
        Me.btnAdd.tbIconMouseLeave = Global.My.Resources.Resources.button_add
        Me.btnAdd.tbIconPlaceText = 2
        Me.btnAdd.tbImageDisabled = Nothing
        Me.btnAdd.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnAdd.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnAdd.tbImageMouseLeave = Nothing
        Me.btnAdd.tbShadow = False
        Me.btnAdd.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnAdd.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnAdd.tbShowToolTipOnButton = False
        Me.btnAdd.tbSplit = ""
        Me.btnAdd.tbText = "添加"
        Me.btnAdd.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbTextColor = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorDown = System.Drawing.Color.Black
        Me.btnAdd.tbTextColorHover = System.Drawing.Color.Black
        Me.btnAdd.tbTextEnable = False
        Me.btnAdd.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.tbToolTip = ""
        Me.btnAdd.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAdd.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnNewPlaylist
        '
        Me.btnNewPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.btnNewPlaylist.BindingForm = Nothing
        Me.btnNewPlaylist.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNewPlaylist.Location = New System.Drawing.Point(9, 2)
        Me.btnNewPlaylist.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNewPlaylist.Name = "btnNewPlaylist"
        Me.btnNewPlaylist.Padding = New System.Windows.Forms.Padding(2)
        Me.btnNewPlaylist.Selectable = True
        Me.btnNewPlaylist.Size = New System.Drawing.Size(101, 23)
        Me.btnNewPlaylist.TabIndex = 24
        Me.btnNewPlaylist.tbAdriftIconWhenHover = False
        Me.btnNewPlaylist.tbAutoSize = False
        Me.btnNewPlaylist.tbAutoSizeEx = True
        Me.btnNewPlaylist.tbBackgroundImage = Nothing
        Me.btnNewPlaylist.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnNewPlaylist.tbBadgeNumber = 0
        Me.btnNewPlaylist.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNewPlaylist.tbIconHoldPlace = True
        Me.btnNewPlaylist.tbIconImage = Global.My.Resources.Resources.button_add
        Me.btnNewPlaylist.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewPlaylist.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnNewPlaylist.tbIconMore = False
        Me.btnNewPlaylist.tbIconMouseDown = Nothing
        Me.btnNewPlaylist.tbIconMouseHover = Nothing
        Me.btnNewPlaylist.tbIconMouseLeave = Global.My.Resources.Resources.button_add
        Me.btnNewPlaylist.tbIconPlaceText = 2
        Me.btnNewPlaylist.tbImageDisabled = Nothing
        Me.btnNewPlaylist.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnNewPlaylist.tbImageMouseHover = CType(Global.My.Resources.Resources.button_mousemove, System.Drawing.Image)
        Me.btnNewPlaylist.tbImageMouseLeave = Nothing
        Me.btnNewPlaylist.tbShadow = False
        Me.btnNewPlaylist.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnNewPlaylist.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNewPlaylist.tbShowToolTipOnButton = False
        Me.btnNewPlaylist.tbSplit = ""
        Me.btnNewPlaylist.tbText = "新建列表"
        Me.btnNewPlaylist.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewPlaylist.tbTextColor = System.Drawing.Color.Black
        Me.btnNewPlaylist.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnNewPlaylist.tbTextColorDown = System.Drawing.Color.Black
        Me.btnNewPlaylist.tbTextColorHover = System.Drawing.Color.Black
        Me.btnNewPlaylist.tbTextEnable = False
        Me.btnNewPlaylist.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNewPlaylist.tbToolTip = ""
        Me.btnNewPlaylist.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNewPlaylist.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(296, 2)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(77, 23)
        Me.btnDelete.TabIndex = 19
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = Global.My.Resources.Resources.button_clear
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Global.My.Resources.Resources.button_clear
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnDelete.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.Black
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.Black
        Me.btnDelete.tbTextEnable = False
        Me.btnDelete.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BindingForm = Nothing
        Me.btnReload.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.Location = New System.Drawing.Point(721, 2)
        Me.btnReload.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Padding = New System.Windows.Forms.Padding(2)
        Me.btnReload.Selectable = True
        Me.btnReload.Size = New System.Drawing.Size(77, 23)
        Me.btnReload.TabIndex = 20
        Me.btnReload.tbAdriftIconWhenHover = False
        Me.btnReload.tbAutoSize = False
        Me.btnReload.tbAutoSizeEx = True
        Me.btnReload.tbBackgroundImage = Nothing
        Me.btnReload.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnReload.tbBadgeNumber = 0
        Me.btnReload.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnReload.tbIconHoldPlace = True
        Me.btnReload.tbIconImage = Global.My.Resources.Resources.button_refresh
        Me.btnReload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnReload.tbIconMore = False
        Me.btnReload.tbIconMouseDown = Nothing
        Me.btnReload.tbIconMouseHover = Nothing
        Me.btnReload.tbIconMouseLeave = Global.My.Resources.Resources.button_refresh
        Me.btnReload.tbIconPlaceText = 2
        Me.btnReload.tbImageDisabled = Nothing
        Me.btnReload.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnReload.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnReload.tbImageMouseLeave = Nothing
        Me.btnReload.tbShadow = False
        Me.btnReload.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnReload.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnReload.tbShowToolTipOnButton = False
        Me.btnReload.tbSplit = ""
        Me.btnReload.tbText = "刷新"
        Me.btnReload.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.tbTextColor = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnReload.tbTextColorDown = System.Drawing.Color.Black
        Me.btnReload.tbTextColorHover = System.Drawing.Color.Black
        Me.btnReload.tbTextEnable = False
        Me.btnReload.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnReload.tbToolTip = ""
        Me.btnReload.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnReload.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BindingForm = Nothing
        Me.btnExport.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExport.Location = New System.Drawing.Point(619, 2)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Padding = New System.Windows.Forms.Padding(2)
        Me.btnExport.Selectable = True
        Me.btnExport.Size = New System.Drawing.Size(77, 23)
        Me.btnExport.TabIndex = 18
        Me.btnExport.tbAdriftIconWhenHover = False
        Me.btnExport.tbAutoSize = False
        Me.btnExport.tbAutoSizeEx = True
        Me.btnExport.tbBackgroundImage = Nothing
        Me.btnExport.tbBackgroundImageState = Welmero.Components.ImageState.Normal
        Me.btnExport.tbBadgeNumber = 0
        Me.btnExport.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnExport.tbIconHoldPlace = True
        Me.btnExport.tbIconImage = Global.My.Resources.Resources.FileManage_Download
        Me.btnExport.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.tbIconImageState = Welmero.Components.ImageState.Normal
        Me.btnExport.tbIconMore = False
        Me.btnExport.tbIconMouseDown = Nothing
        Me.btnExport.tbIconMouseHover = Nothing
        Me.btnExport.tbIconMouseLeave = Global.My.Resources.Resources.FileManage_Download
        Me.btnExport.tbIconPlaceText = 2
        Me.btnExport.tbImageDisabled = Nothing
        Me.btnExport.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnExport.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnExport.tbImageMouseLeave = Nothing
        Me.btnExport.tbShadow = False
        Me.btnExport.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnExport.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnExport.tbShowToolTipOnButton = False
        Me.btnExport.tbSplit = "Top|True|13485281"
        Me.btnExport.tbText = "导出"
        Me.btnExport.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.tbTextColor = System.Drawing.Color.Black
        Me.btnExport.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnExport.tbTextColorDown = System.Drawing.Color.Black
        Me.btnExport.tbTextColorHover = System.Drawing.Color.Black
        Me.btnExport.tbTextEnable = False
        Me.btnExport.tbTextFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExport.tbToolTip = ""
        Me.btnExport.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnExport.tbToolTipFont = New System.Drawing.Font("微软雅黑", 9.0!)
        '
        'bgwCheckFilesExist
        '
        Me.bgwCheckFilesExist.WorkerSupportsCancellation = True
        '
        'iPodManage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(810, 630)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.tlpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "iPodManage"
        Me.Text = "iPod管理"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlShowProgress.ResumeLayout(False)
        Me.pnl_Container.ResumeLayout(False)
        Me.munOperate.ResumeLayout(False)
        Me.pnliBooks.ResumeLayout(False)
        Me.pnliBooks.PerformLayout()
        CType(Me.PicIBooks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Spliter2.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.mnuMusic.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
