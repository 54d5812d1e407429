Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits tbBaseGuiForm

#Region "窗体"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportMusic))
        Me.btn_close = New Welmero.Components.tbButton
        Me.pnlBg = New Welmero.Components.tbPanel
        Me.pnlGuide = New System.Windows.Forms.Panel
        Me.lblImportMusic = New System.Windows.Forms.Label
        Me.picImportMusic = New Welmero.Components.tbPictureBox
        Me.pnlDescription = New System.Windows.Forms.Panel
        Me.picIcon2 = New Welmero.Components.tbPictureBox
        Me.picIcon1 = New Welmero.Components.tbPictureBox
        Me.lblGuideDescription2 = New System.Windows.Forms.Label
        Me.lblGuideDescription1 = New System.Windows.Forms.Label
        Me.btnCancelGuide = New Welmero.Components.tbButton
        Me.btnNext = New Welmero.Components.tbButton
        Me.pnlImport = New System.Windows.Forms.Panel
        Me.btnResacn = New Welmero.Components.tbButton
        Me.pnlGrid = New Welmero.Components.tbPanel
        Me.lblState = New System.Windows.Forms.Label
        Me.pnlImportMusicTop = New Welmero.Components.tbPanel
        Me.btnDel = New Welmero.Components.tbButton
        Me.btnAdd = New Welmero.Components.tbButton
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnFinish = New Welmero.Components.tbButton
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker
        Me.imgLstIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.bgwSearchMusicFolder = New System.ComponentModel.BackgroundWorker
        Me.pnlBg.SuspendLayout()
        Me.pnlGuide.SuspendLayout()
        CType(Me.picImportMusic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDescription.SuspendLayout()
        CType(Me.picIcon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIcon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlImport.SuspendLayout()
        Me.pnlImportMusicTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(541, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 3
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
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'pnlBg
        '
        Me.pnlBg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlBg.BackColor = System.Drawing.Color.White
        Me.pnlBg.Controls.Add(Me.pnlGuide)
        Me.pnlBg.Controls.Add(Me.pnlImport)
        Me.pnlBg.Location = New System.Drawing.Point(1, 31)
        Me.pnlBg.Name = "pnlBg"
        Me.pnlBg.Size = New System.Drawing.Size(563, 754)
        Me.pnlBg.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoSizeExHeight
        Me.pnlBg.TabIndex = 12
        Me.pnlBg.tbBackgroundImage = Nothing
        Me.pnlBg.tbSplit = "1,0,1,1"
        '
        'pnlGuide
        '
        Me.pnlGuide.Controls.Add(Me.lblImportMusic)
        Me.pnlGuide.Controls.Add(Me.picImportMusic)
        Me.pnlGuide.Controls.Add(Me.pnlDescription)
        Me.pnlGuide.Controls.Add(Me.btnCancelGuide)
        Me.pnlGuide.Controls.Add(Me.btnNext)
        Me.pnlGuide.Location = New System.Drawing.Point(9, 8)
        Me.pnlGuide.Name = "pnlGuide"
        Me.pnlGuide.Size = New System.Drawing.Size(550, 359)
        Me.pnlGuide.TabIndex = 6
        '
        'lblImportMusic
        '
        Me.lblImportMusic.Font = New System.Drawing.Font("宋体", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblImportMusic.Location = New System.Drawing.Point(220, 51)
        Me.lblImportMusic.Name = "lblImportMusic"
        Me.lblImportMusic.Size = New System.Drawing.Size(256, 101)
        Me.lblImportMusic.TabIndex = 24
        Me.lblImportMusic.Text = "导入电脑中的美女图片非常简单。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "您只要告诉之家"
        '
        'picImportMusic
        '
        Me.picImportMusic.Image = Global.My.Resources.Resources.MusicImport_BigFolder
        Me.picImportMusic.Location = New System.Drawing.Point(65, 24)
        Me.picImportMusic.Name = "picImportMusic"
        Me.picImportMusic.Size = New System.Drawing.Size(128, 128)
        Me.picImportMusic.TabIndex = 19
        Me.picImportMusic.TabStop = False
        Me.picImportMusic.tbAutoSize = False
        Me.picImportMusic.tbBackgroundImage = Nothing
        Me.picImportMusic.tbSplit = ""
        '
        'pnlDescription
        '
        Me.pnlDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlDescription.Controls.Add(Me.picIcon2)
        Me.pnlDescription.Controls.Add(Me.picIcon1)
        Me.pnlDescription.Controls.Add(Me.lblGuideDescription2)
        Me.pnlDescription.Controls.Add(Me.lblGuideDescription1)
        Me.pnlDescription.Location = New System.Drawing.Point(0, 163)
        Me.pnlDescription.Name = "pnlDescription"
        Me.pnlDescription.Size = New System.Drawing.Size(550, 140)
        Me.pnlDescription.TabIndex = 18
        '
        'picIcon2
        '
        Me.picIcon2.Image = Global.My.Resources.Resources.MusicImport_Triangle_Icon
        Me.picIcon2.Location = New System.Drawing.Point(34, 76)
        Me.picIcon2.Name = "picIcon2"
        Me.picIcon2.Size = New System.Drawing.Size(18, 18)
        Me.picIcon2.TabIndex = 23
        Me.picIcon2.TabStop = False
        Me.picIcon2.tbAutoSize = False
        Me.picIcon2.tbBackgroundImage = Nothing
        Me.picIcon2.tbSplit = ""
        '
        'picIcon1
        '
        Me.picIcon1.Image = Global.My.Resources.Resources.MusicImport_Triangle_Icon
        Me.picIcon1.Location = New System.Drawing.Point(34, 21)
        Me.picIcon1.Name = "picIcon1"
        Me.picIcon1.Size = New System.Drawing.Size(18, 18)
        Me.picIcon1.TabIndex = 22
        Me.picIcon1.TabStop = False
        Me.picIcon1.tbAutoSize = False
        Me.picIcon1.tbBackgroundImage = Nothing
        Me.picIcon1.tbSplit = ""
        '
        'lblGuideDescription2
        '
        Me.lblGuideDescription2.Location = New System.Drawing.Point(54, 76)
        Me.lblGuideDescription2.Name = "lblGuideDescription2"
        Me.lblGuideDescription2.Size = New System.Drawing.Size(450, 43)
        Me.lblGuideDescription2.TabIndex = 21
        Me.lblGuideDescription2.Text = "放置了若干张美女图片!"
        '
        'lblGuideDescription1
        '
        Me.lblGuideDescription1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblGuideDescription1.Location = New System.Drawing.Point(54, 21)
        Me.lblGuideDescription1.Name = "lblGuideDescription1"
        Me.lblGuideDescription1.Size = New System.Drawing.Size(450, 43)
        Me.lblGuideDescription1.TabIndex = 20
        Me.lblGuideDescription1.Text = "你的计算机上有一个名为：我的图片的文件夹"
        '
        'btnCancelGuide
        '
        Me.btnCancelGuide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelGuide.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelGuide.BindingForm = Nothing
        Me.btnCancelGuide.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancelGuide.Location = New System.Drawing.Point(465, 316)
        Me.btnCancelGuide.Name = "btnCancelGuide"
        Me.btnCancelGuide.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancelGuide.Selectable = True
        Me.btnCancelGuide.Size = New System.Drawing.Size(68, 25)
        Me.btnCancelGuide.TabIndex = 16
        Me.btnCancelGuide.tbAdriftIconWhenHover = False
        Me.btnCancelGuide.tbAutoSize = False
        Me.btnCancelGuide.tbAutoSizeEx = False
        Me.btnCancelGuide.tbBadgeNumber = 0
        Me.btnCancelGuide.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancelGuide.tbIconHoldPlace = True
        Me.btnCancelGuide.tbIconImage = Nothing
        Me.btnCancelGuide.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancelGuide.tbIconMore = False
        Me.btnCancelGuide.tbIconMouseDown = Nothing
        Me.btnCancelGuide.tbIconMouseHover = Nothing
        Me.btnCancelGuide.tbIconMouseLeave = Nothing
        Me.btnCancelGuide.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_White
        Me.btnCancelGuide.tbBackgroundImageState = Welmero.Components.ImageState.ThreeSliceVertical
        Me.btnCancelGuide.tbShadow = False
        Me.btnCancelGuide.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancelGuide.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancelGuide.tbShowToolTipOnButton = False
        Me.btnCancelGuide.tbSplit = "3,0,3,0"
        Me.btnCancelGuide.tbText = "取消"
        Me.btnCancelGuide.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancelGuide.tbTextColor = System.Drawing.Color.Black
        Me.btnCancelGuide.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancelGuide.tbToolTip = ""
        Me.btnCancelGuide.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancelGuide.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BindingForm = Nothing
        Me.btnNext.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.Location = New System.Drawing.Point(364, 316)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnNext.Selectable = True
        Me.btnNext.Size = New System.Drawing.Size(95, 25)
        Me.btnNext.TabIndex = 15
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
        Me.btnNext.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_Green
        Me.btnNext.tbBackgroundImageState = Welmero.Components.ImageState.ThreeSliceVertical
        Me.btnNext.tbShadow = False
        Me.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnNext.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnNext.tbShowToolTipOnButton = False
        Me.btnNext.tbSplit = "3,0,3,0"
        Me.btnNext.tbText = "下一步"
        Me.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.tbTextColor = System.Drawing.Color.White
        Me.btnNext.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNext.tbToolTip = ""
        Me.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNext.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'pnlImport
        '
        Me.pnlImport.Controls.Add(Me.btnResacn)
        Me.pnlImport.Controls.Add(Me.pnlGrid)
        Me.pnlImport.Controls.Add(Me.lblState)
        Me.pnlImport.Controls.Add(Me.pnlImportMusicTop)
        Me.pnlImport.Controls.Add(Me.btnCancel)
        Me.pnlImport.Controls.Add(Me.btnFinish)
        Me.pnlImport.Location = New System.Drawing.Point(8, 381)
        Me.pnlImport.Name = "pnlImport"
        Me.pnlImport.Size = New System.Drawing.Size(550, 359)
        Me.pnlImport.TabIndex = 5
        '
        'btnResacn
        '
        Me.btnResacn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResacn.BackColor = System.Drawing.Color.Transparent
        Me.btnResacn.BindingForm = Nothing
        Me.btnResacn.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnResacn.Location = New System.Drawing.Point(21, 316)
        Me.btnResacn.Name = "btnResacn"
        Me.btnResacn.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnResacn.Selectable = True
        Me.btnResacn.Size = New System.Drawing.Size(95, 25)
        Me.btnResacn.TabIndex = 19
        Me.btnResacn.tbAdriftIconWhenHover = False
        Me.btnResacn.tbAutoSize = False
        Me.btnResacn.tbAutoSizeEx = False
        Me.btnResacn.tbBadgeNumber = 0
        Me.btnResacn.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnResacn.tbIconHoldPlace = True
        Me.btnResacn.tbIconImage = Nothing
        Me.btnResacn.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnResacn.tbIconMore = False
        Me.btnResacn.tbIconMouseDown = Nothing
        Me.btnResacn.tbIconMouseHover = Nothing
        Me.btnResacn.tbIconMouseLeave = Nothing
        Me.btnResacn.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_White
        Me.btnResacn.tbBackgroundImageState = Welmero.Components.ImageState.ThreeSliceVertical
        Me.btnResacn.tbShadow = False
        Me.btnResacn.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnResacn.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnResacn.tbShowToolTipOnButton = False
        Me.btnResacn.tbSplit = "3,0,3,0"
        Me.btnResacn.tbText = "重新扫描"
        Me.btnResacn.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnResacn.tbTextColor = System.Drawing.Color.Black
        Me.btnResacn.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnResacn.tbToolTip = ""
        Me.btnResacn.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnResacn.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'pnlGrid
        '
        Me.pnlGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGrid.Location = New System.Drawing.Point(1, 29)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(548, 281)
        Me.pnlGrid.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoSizeExHeight
        Me.pnlGrid.TabIndex = 18
        Me.pnlGrid.tbBackgroundImage = Nothing
        Me.pnlGrid.tbSplit = ""
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.ForeColor = System.Drawing.Color.Black
        Me.lblState.Location = New System.Drawing.Point(26, 322)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(337, 12)
        Me.lblState.TabIndex = 14
        Me.lblState.Text = ""
        '
        'pnlImportMusicTop
        '
        Me.pnlImportMusicTop.Controls.Add(Me.btnDel)
        Me.pnlImportMusicTop.Controls.Add(Me.btnAdd)
        Me.pnlImportMusicTop.Controls.Add(Me.lblTitle)
        Me.pnlImportMusicTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlImportMusicTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlImportMusicTop.Name = "pnlImportMusicTop"
        Me.pnlImportMusicTop.Size = New System.Drawing.Size(550, 29)
        Me.pnlImportMusicTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.AutoSizeExHeight
        Me.pnlImportMusicTop.TabIndex = 17
        Me.pnlImportMusicTop.tbBackgroundImage = Global.My.Resources.Resources.treenode_label_bg
        Me.pnlImportMusicTop.tbSplit = "0,0,1,1"
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.Transparent
        Me.btnDel.BindingForm = Nothing
        Me.btnDel.Enabled = False
        Me.btnDel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDel.Location = New System.Drawing.Point(438, 2)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDel.Selectable = True
        Me.btnDel.Size = New System.Drawing.Size(100, 23)
        Me.btnDel.TabIndex = 4
        Me.btnDel.tbAdriftIconWhenHover = False
        Me.btnDel.tbAutoSize = False
        Me.btnDel.tbAutoSizeEx = False
        Me.btnDel.tbBadgeNumber = 0
        Me.btnDel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDel.tbIconHoldPlace = True
        Me.btnDel.tbIconImage = Global.My.Resources.Resources.MusicImport_RemoveFolder
        Me.btnDel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDel.tbIconMore = False
        Me.btnDel.tbIconMouseDown = Nothing
        Me.btnDel.tbIconMouseHover = Nothing
        Me.btnDel.tbIconMouseLeave = Global.My.Resources.Resources.MusicImport_RemoveFolder
        Me.btnDel.tbImageDisabled = Nothing
        Me.btnDel.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnDel.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnDel.tbImageMouseLeave = Nothing
        Me.btnDel.tbShadow = False
        Me.btnDel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDel.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDel.tbShowToolTipOnButton = False
        Me.btnDel.tbSplit = ""
        Me.btnDel.tbText = ""
        Me.btnDel.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDel.tbTextColor = System.Drawing.Color.Black
        Me.btnDel.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDel.tbToolTip = ""
        Me.btnDel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDel.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.BindingForm = Nothing
        Me.btnAdd.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(334, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAdd.Selectable = True
        Me.btnAdd.Size = New System.Drawing.Size(100, 23)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.tbAdriftIconWhenHover = False
        Me.btnAdd.tbAutoSize = False
        Me.btnAdd.tbAutoSizeEx = False
        Me.btnAdd.tbBadgeNumber = 0
        Me.btnAdd.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAdd.tbIconHoldPlace = True
        Me.btnAdd.tbIconImage = Global.My.Resources.Resources.button_add
        Me.btnAdd.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbIconMore = False
        Me.btnAdd.tbIconMouseDown = Nothing
        Me.btnAdd.tbIconMouseHover = Nothing
        Me.btnAdd.tbIconMouseLeave = Global.My.Resources.Resources.button_add
        Me.btnAdd.tbImageDisabled = Nothing
        Me.btnAdd.tbImageMouseDown = Global.My.Resources.Resources.button_mousedown
        Me.btnAdd.tbImageMouseHover = Global.My.Resources.Resources.button_mousemove
        Me.btnAdd.tbImageMouseLeave = Nothing
        Me.btnAdd.tbShadow = False
        Me.btnAdd.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAdd.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnAdd.tbShowToolTipOnButton = False
        Me.btnAdd.tbSplit = ""
        Me.btnAdd.tbText = ""
        Me.btnAdd.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.tbTextColor = System.Drawing.Color.Black
        Me.btnAdd.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.tbToolTip = ""
        Me.btnAdd.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAdd.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(21, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(308, 14)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "美女搜索到了以下图片，请勾选要导入的图片"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(465, 316)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 16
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
        Me.btnCancel.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_White
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.ThreeSliceVertical
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = ""
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.BackColor = System.Drawing.Color.Transparent
        Me.btnFinish.BindingForm = Nothing
        Me.btnFinish.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFinish.Location = New System.Drawing.Point(364, 316)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnFinish.Selectable = True
        Me.btnFinish.Size = New System.Drawing.Size(95, 25)
        Me.btnFinish.TabIndex = 15
        Me.btnFinish.tbAdriftIconWhenHover = False
        Me.btnFinish.tbAutoSize = False
        Me.btnFinish.tbAutoSizeEx = False
        Me.btnFinish.tbBadgeNumber = 0
        Me.btnFinish.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnFinish.tbIconHoldPlace = True
        Me.btnFinish.tbIconImage = Nothing
        Me.btnFinish.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFinish.tbIconMore = False
        Me.btnFinish.tbIconMouseDown = Nothing
        Me.btnFinish.tbIconMouseHover = Nothing
        Me.btnFinish.tbIconMouseLeave = Nothing
        Me.btnFinish.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_Green
        Me.btnFinish.tbBackgroundImageState = Welmero.Components.ImageState.ThreeSliceVertical
        Me.btnFinish.tbShadow = False
        Me.btnFinish.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnFinish.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnFinish.tbShowToolTipOnButton = False
        Me.btnFinish.tbSplit = ""
        Me.btnFinish.tbText = ""
        Me.btnFinish.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFinish.tbTextColor = System.Drawing.Color.White
        Me.btnFinish.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFinish.tbToolTip = ""
        Me.btnFinish.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnFinish.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'bgwSearch
        '
        Me.bgwSearch.WorkerReportsProgress = True
        '
        'imgLstIcon
        '
        Me.imgLstIcon.ImageStream = CType(resources.GetObject("imgLstIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstIcon.Images.SetKeyName(0, "Native_Icon_before2010.ico")
        Me.imgLstIcon.Images.SetKeyName(1, "dhploc.dll_032_000.ico")
        '
        'bgwSearchMusicFolder
        '
        Me.bgwSearchMusicFolder.WorkerSupportsCancellation = True
        '
        'frmImportMusic
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(565, 801)
        Me.Controls.Add(Me.pnlBg)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FormRoundValue = 3
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(45, 140)
        Me.Name = "frmImportMusic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tbBackgroundImage = Global.My.Resources.Resources.subForm_bg
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "导入美女"
        Me.pnlBg.ResumeLayout(False)
        Me.pnlGuide.ResumeLayout(False)
        CType(Me.picImportMusic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDescription.ResumeLayout(False)
        CType(Me.picIcon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIcon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlImport.ResumeLayout(False)
        Me.pnlImportMusicTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
