Imports Welmero.Components
Imports quameVik.CoreAudio
Imports System.Threading
Imports System.ComponentModel
Imports System.Data.OleDb
Imports quameVik.Android.SQLite
Imports quameVik.Android

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicLocal))
        Me.txtSearch = New Welmero.Components.tbSearch()
        Me.cmsSearch = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtist = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSyncToDevice = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.tlpMain = New System.Windows.Forms.Panel()
        Me.pnlNoMusic = New Welmero.Components.tbPanel()
        Me.btnImportMusicFolders = New Welmero.Components.tbButton()
        Me.btnImportMusic = New Welmero.Components.tbButton()
        Me.lblImportMusicFolders = New Welmero.Components.tbLabel()
        Me.lblImportMusic = New Welmero.Components.tbLabel()
        Me.picImportMusicFolders = New System.Windows.Forms.PictureBox()
        Me.picImportMusic = New System.Windows.Forms.PictureBox()
        Me.btnSplit = New Welmero.Components.tbButton()
        Me.lblUsbDescription = New Welmero.Components.tbLabel()
        Me.lblNoMusic = New Welmero.Components.tbLabel()
        Me.tlpMusic = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlStatus = New Welmero.Components.tbPanel()
        Me.btnAbrot = New Welmero.Components.tbButton()
        Me.lblMessage = New Welmero.Components.tbLabel()
        Me.tbPlayer = New Welmero.Components.tbMusicPlayer()
        Me.pnlGrid = New Welmero.Components.tbPanel()
        Me.pnlDownloadRingtone = New System.Windows.Forms.Panel()
        Me.picImportRingtone = New System.Windows.Forms.PictureBox()
        Me.TbButton1 = New Welmero.Components.tbButton()
        Me.lblRingtonesDescription = New Welmero.Components.tbLabel()
        Me.lblRingtoneTitle = New Welmero.Components.tbLabel()
        Me.btnGotoSite = New Welmero.Components.tbButton()
        Me.lblGetRingtones = New System.Windows.Forms.Label()
        Me.lblRingtone = New System.Windows.Forms.Label()
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.btnRingMaker = New Welmero.Components.tbButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnImportTo = New Welmero.Components.tbButton()
        Me.btnAddMusic = New Welmero.Components.tbButton()
        Me.cmsImport = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiImportFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwLoad = New System.ComponentModel.BackgroundWorker()
        Me.btnOrder = New Welmero.Components.tbButton()
        Me.btnImportToAndroid = New Welmero.Components.tbButton()
        Me.quameVikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCloudMusic = New Welmero.Components.tbPanel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.lblLocal = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label8 = New System.Windows.Forms.Label()
        Me.cmsSearch.SuspendLayout()
        Me.pnlLoading.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMain.SuspendLayout()
        Me.pnlNoMusic.SuspendLayout()
        CType(Me.picImportMusicFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picImportMusic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMusic.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlDownloadRingtone.SuspendLayout()
        CType(Me.picImportRingtone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.cmsImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(1443, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(1419, 0)
        Me.btn_normal.tbBackgroundImage = CType(resources.GetObject(Global.TagStr.kIQaBPVHk(207852)), System.Drawing.Image)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(1395, 0)
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.ContextMenuStrip = Me.cmsSearch
        Me.txtSearch.Location = New System.Drawing.Point(1298, 5)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = Global.TagStr.kIQaBPVHk(207912)
        Me.txtSearch.Padding = New System.Windows.Forms.Padding(5)
        Me.txtSearch.ReadOnly = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = Global.TagStr.kIQaBPVHk(207934)
        Me.txtSearch.ShowClear = True
        Me.txtSearch.ShowMore = True
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(160, 23)
        Me.txtSearch.TabIndex = 22
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5R
        '
        'cmsSearch
        '
        Me.cmsSearch.DropShadowEnabled = False
        Me.cmsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAll, Me.tsmiTitle, Me.tsmiArtist, Me.tsmiAlbum})
        Me.cmsSearch.Name = Global.TagStr.kIQaBPVHk(207942)
        Me.cmsSearch.Size = New System.Drawing.Size(111, 92)
        Me.cmsSearch.tbBackColor = System.Drawing.Color.White
        Me.cmsSearch.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.cmsSearch.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cmsSearch.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmiAll
        '
        Me.tsmiAll.Checked = True
        Me.tsmiAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiAll.Name = Global.TagStr.kIQaBPVHk(207966)
        Me.tsmiAll.Size = New System.Drawing.Size(110, 22)
        Me.tsmiAll.Text = Global.TagStr.kIQaBPVHk(207984)
        '
        'tsmiTitle
        '
        Me.tsmiTitle.Name = Global.TagStr.kIQaBPVHk(207992)
        Me.tsmiTitle.Size = New System.Drawing.Size(110, 22)
        Me.tsmiTitle.Text = Global.TagStr.kIQaBPVHk(208014)
        '
        'tsmiArtist
        '
        Me.tsmiArtist.Name = Global.TagStr.kIQaBPVHk(208022)
        Me.tsmiArtist.Size = New System.Drawing.Size(110, 22)
        Me.tsmiArtist.Text = Global.TagStr.kIQaBPVHk(208046)
        '
        'tsmiAlbum
        '
        Me.tsmiAlbum.Name = Global.TagStr.kIQaBPVHk(208056)
        Me.tsmiAlbum.Size = New System.Drawing.Size(110, 22)
        Me.tsmiAlbum.Text = Global.TagStr.kIQaBPVHk(208078)
        '
        'cmsSyncToDevice
        '
        Me.cmsSyncToDevice.DropShadowEnabled = False
        Me.cmsSyncToDevice.Name = Global.TagStr.kIQaBPVHk(208086)
        Me.cmsSyncToDevice.Size = New System.Drawing.Size(61, 4)
        Me.cmsSyncToDevice.tbBackColor = System.Drawing.Color.White
        Me.cmsSyncToDevice.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.cmsSyncToDevice.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cmsSyncToDevice.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'pnlLoading
        '
        Me.pnlLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoading.Controls.Add(Me.lblLoading)
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Location = New System.Drawing.Point(637, 198)
        Me.pnlLoading.Name = Global.TagStr.kIQaBPVHk(208110)
        Me.pnlLoading.Size = New System.Drawing.Size(192, 142)
        Me.pnlLoading.TabIndex = 33
        Me.pnlLoading.Visible = False
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.ForeColor = System.Drawing.Color.Black
        Me.lblLoading.Location = New System.Drawing.Point(10, 87)
        Me.lblLoading.Name = Global.TagStr.kIQaBPVHk(208134)
        Me.lblLoading.Size = New System.Drawing.Size(171, 49)
        Me.lblLoading.TabIndex = 1
        Me.lblLoading.Text = Global.TagStr.kIQaBPVHk(208158)
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLoading.Image = My.Resources.Resources.gif_loading_32
        Me.picLoading.Location = New System.Drawing.Point(83, 38)
        Me.picLoading.Name = Global.TagStr.kIQaBPVHk(208186)
        Me.picLoading.Size = New System.Drawing.Size(32, 32)
        Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLoading.TabIndex = 0
        Me.picLoading.TabStop = False
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.Controls.Add(Me.pnlNoMusic)
        Me.tlpMain.Controls.Add(Me.tlpMusic)
        Me.tlpMain.Controls.Add(Me.pnlDownloadRingtone)
        Me.tlpMain.Location = New System.Drawing.Point(0, 32)
        Me.tlpMain.Name = Global.TagStr.kIQaBPVHk(208210)
        Me.tlpMain.Size = New System.Drawing.Size(1467, 506)
        Me.tlpMain.TabIndex = 36
        '
        'pnlNoMusic
        '
        Me.pnlNoMusic.AllowDrop = True
        Me.pnlNoMusic.Controls.Add(Me.btnImportMusicFolders)
        Me.pnlNoMusic.Controls.Add(Me.btnImportMusic)
        Me.pnlNoMusic.Controls.Add(Me.lblImportMusicFolders)
        Me.pnlNoMusic.Controls.Add(Me.lblImportMusic)
        Me.pnlNoMusic.Controls.Add(Me.picImportMusicFolders)
        Me.pnlNoMusic.Controls.Add(Me.picImportMusic)
        Me.pnlNoMusic.Controls.Add(Me.btnSplit)
        Me.pnlNoMusic.Controls.Add(Me.lblUsbDescription)
        Me.pnlNoMusic.Controls.Add(Me.lblNoMusic)
        Me.pnlNoMusic.Location = New System.Drawing.Point(0, 0)
        Me.pnlNoMusic.Name = Global.TagStr.kIQaBPVHk(208228)
        Me.pnlNoMusic.Size = New System.Drawing.Size(484, 495)
        Me.pnlNoMusic.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlNoMusic.TabIndex = 0
        Me.pnlNoMusic.tbBackgroundImage = Nothing
        Me.pnlNoMusic.tbShowWatermark = False
        Me.pnlNoMusic.tbSplit = Global.TagStr.kIQaBPVHk(208252)
        Me.pnlNoMusic.tbWatermark = Nothing
        Me.pnlNoMusic.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlNoMusic.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnImportMusicFolders
        '
        Me.btnImportMusicFolders.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImportMusicFolders.BackColor = System.Drawing.Color.Transparent
        Me.btnImportMusicFolders.BindingForm = Nothing
        Me.btnImportMusicFolders.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208270), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportMusicFolders.Location = New System.Drawing.Point(334, 327)
        Me.btnImportMusicFolders.Name = Global.TagStr.kIQaBPVHk(208278)
        Me.btnImportMusicFolders.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportMusicFolders.Selectable = True
        Me.btnImportMusicFolders.Size = New System.Drawing.Size(108, 25)
        Me.btnImportMusicFolders.TabIndex = 21
        Me.btnImportMusicFolders.tbAdriftIconWhenHover = False
        Me.btnImportMusicFolders.tbAutoSize = False
        Me.btnImportMusicFolders.tbAutoSizeEx = False
        Me.btnImportMusicFolders.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnImportMusicFolders.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnImportMusicFolders.tbBadgeNumber = 0
        Me.btnImportMusicFolders.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportMusicFolders.tbEndEllipsis = False
        Me.btnImportMusicFolders.tbIconHoldPlace = True
        Me.btnImportMusicFolders.tbIconImage = Nothing
        Me.btnImportMusicFolders.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportMusicFolders.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportMusicFolders.tbIconMore = False
        Me.btnImportMusicFolders.tbIconMouseDown = Nothing
        Me.btnImportMusicFolders.tbIconMouseHover = Nothing
        Me.btnImportMusicFolders.tbIconMouseLeave = Nothing
        Me.btnImportMusicFolders.tbIconPlaceText = 2
        Me.btnImportMusicFolders.tbIconReadOnly = Nothing
        Me.btnImportMusicFolders.tbImageMouseDown = Nothing
        Me.btnImportMusicFolders.tbImageMouseHover = Nothing
        Me.btnImportMusicFolders.tbImageMouseLeave = Nothing
        Me.btnImportMusicFolders.tbReadOnly = False
        Me.btnImportMusicFolders.tbShadow = False
        Me.btnImportMusicFolders.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportMusicFolders.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportMusicFolders.tbShowToolTipOnButton = False
        Me.btnImportMusicFolders.tbSplit = Global.TagStr.kIQaBPVHk(208324)
        Me.btnImportMusicFolders.tbText = Global.TagStr.kIQaBPVHk(208350)
        Me.btnImportMusicFolders.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportMusicFolders.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusicFolders.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusicFolders.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusicFolders.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusicFolders.tbTextMouseDownPlace = 0
        Me.btnImportMusicFolders.tbToolTip = ""
        Me.btnImportMusicFolders.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportMusicFolders.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208374), 9.0!)
        Me.btnImportMusicFolders.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImportMusic
        '
        Me.btnImportMusic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImportMusic.BackColor = System.Drawing.Color.Transparent
        Me.btnImportMusic.BindingForm = Nothing
        Me.btnImportMusic.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208382), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportMusic.Location = New System.Drawing.Point(43, 327)
        Me.btnImportMusic.Name = Global.TagStr.kIQaBPVHk(208390)
        Me.btnImportMusic.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportMusic.Selectable = True
        Me.btnImportMusic.Size = New System.Drawing.Size(108, 25)
        Me.btnImportMusic.TabIndex = 20
        Me.btnImportMusic.tbAdriftIconWhenHover = False
        Me.btnImportMusic.tbAutoSize = False
        Me.btnImportMusic.tbAutoSizeEx = False
        Me.btnImportMusic.tbBackgroundImage = My.Resources.Resources.btn_4_white
        Me.btnImportMusic.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnImportMusic.tbBadgeNumber = 0
        Me.btnImportMusic.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportMusic.tbEndEllipsis = False
        Me.btnImportMusic.tbIconHoldPlace = True
        Me.btnImportMusic.tbIconImage = Nothing
        Me.btnImportMusic.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportMusic.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnImportMusic.tbIconMore = False
        Me.btnImportMusic.tbIconMouseDown = Nothing
        Me.btnImportMusic.tbIconMouseHover = Nothing
        Me.btnImportMusic.tbIconMouseLeave = Nothing
        Me.btnImportMusic.tbIconPlaceText = 2
        Me.btnImportMusic.tbIconReadOnly = Nothing
        Me.btnImportMusic.tbImageMouseDown = Nothing
        Me.btnImportMusic.tbImageMouseHover = Nothing
        Me.btnImportMusic.tbImageMouseLeave = Nothing
        Me.btnImportMusic.tbReadOnly = False
        Me.btnImportMusic.tbShadow = False
        Me.btnImportMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportMusic.tbShowToolTipOnButton = False
        Me.btnImportMusic.tbSplit = Global.TagStr.kIQaBPVHk(208422)
        Me.btnImportMusic.tbText = Global.TagStr.kIQaBPVHk(208448)
        Me.btnImportMusic.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportMusic.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusic.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusic.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusic.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.btnImportMusic.tbTextMouseDownPlace = 0
        Me.btnImportMusic.tbToolTip = ""
        Me.btnImportMusic.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportMusic.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208472), 9.0!)
        Me.btnImportMusic.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblImportMusicFolders
        '
        Me.lblImportMusicFolders.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblImportMusicFolders.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208480), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblImportMusicFolders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblImportMusicFolders.Location = New System.Drawing.Point(289, 285)
        Me.lblImportMusicFolders.Name = Global.TagStr.kIQaBPVHk(208488)
        Me.lblImportMusicFolders.Size = New System.Drawing.Size(198, 31)
        Me.lblImportMusicFolders.TabIndex = 19
        Me.lblImportMusicFolders.tbAdriftWhenHover = False
        Me.lblImportMusicFolders.tbAutoEllipsis = False
        Me.lblImportMusicFolders.tbAutoSize = False
        Me.lblImportMusicFolders.tbHideImage = False
        Me.lblImportMusicFolders.tbIconImage = Nothing
        Me.lblImportMusicFolders.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblImportMusicFolders.tbIconPlaceText = 5
        Me.lblImportMusicFolders.tbShadow = False
        Me.lblImportMusicFolders.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblImportMusicFolders.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblImportMusicFolders.tbShowScrolling = False
        Me.lblImportMusicFolders.Text = Global.TagStr.kIQaBPVHk(208534)
        Me.lblImportMusicFolders.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblImportMusic
        '
        Me.lblImportMusic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblImportMusic.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208578), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblImportMusic.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblImportMusic.Location = New System.Drawing.Point(-11, 285)
        Me.lblImportMusic.Name = Global.TagStr.kIQaBPVHk(208586)
        Me.lblImportMusic.Size = New System.Drawing.Size(216, 31)
        Me.lblImportMusic.TabIndex = 18
        Me.lblImportMusic.tbAdriftWhenHover = False
        Me.lblImportMusic.tbAutoEllipsis = False
        Me.lblImportMusic.tbAutoSize = False
        Me.lblImportMusic.tbHideImage = False
        Me.lblImportMusic.tbIconImage = Nothing
        Me.lblImportMusic.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblImportMusic.tbIconPlaceText = 5
        Me.lblImportMusic.tbShadow = False
        Me.lblImportMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblImportMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblImportMusic.tbShowScrolling = False
        Me.lblImportMusic.Text = Global.TagStr.kIQaBPVHk(208618)
        Me.lblImportMusic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picImportMusicFolders
        '
        Me.picImportMusicFolders.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picImportMusicFolders.Image = My.Resources.Resources.app_pic_importFolder
        Me.picImportMusicFolders.Location = New System.Drawing.Point(349, 193)
        Me.picImportMusicFolders.Name = Global.TagStr.kIQaBPVHk(208646)
        Me.picImportMusicFolders.Size = New System.Drawing.Size(78, 80)
        Me.picImportMusicFolders.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImportMusicFolders.TabIndex = 17
        Me.picImportMusicFolders.TabStop = False
        '
        'picImportMusic
        '
        Me.picImportMusic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picImportMusic.Image = My.Resources.Resources.app_pic_importFiles
        Me.picImportMusic.Location = New System.Drawing.Point(58, 193)
        Me.picImportMusic.Name = Global.TagStr.kIQaBPVHk(208692)
        Me.picImportMusic.Size = New System.Drawing.Size(78, 80)
        Me.picImportMusic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImportMusic.TabIndex = 16
        Me.picImportMusic.TabStop = False
        '
        'btnSplit
        '
        Me.btnSplit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplit.BackColor = System.Drawing.Color.Transparent
        Me.btnSplit.BindingForm = Nothing
        Me.btnSplit.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208724), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSplit.Location = New System.Drawing.Point(9, 117)
        Me.btnSplit.Name = Global.TagStr.kIQaBPVHk(208732)
        Me.btnSplit.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSplit.Selectable = True
        Me.btnSplit.Size = New System.Drawing.Size(465, 2)
        Me.btnSplit.TabIndex = 11
        Me.btnSplit.tbAdriftIconWhenHover = False
        Me.btnSplit.tbAutoSize = False
        Me.btnSplit.tbAutoSizeEx = False
        Me.btnSplit.tbBackgroundImage = My.Resources.Resources.welcome_btn_split
        Me.btnSplit.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnSplit.tbBadgeNumber = 0
        Me.btnSplit.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSplit.tbEndEllipsis = False
        Me.btnSplit.tbIconHoldPlace = True
        Me.btnSplit.tbIconImage = Nothing
        Me.btnSplit.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSplit.tbIconMore = False
        Me.btnSplit.tbIconMouseDown = Nothing
        Me.btnSplit.tbIconMouseHover = Nothing
        Me.btnSplit.tbIconMouseLeave = Nothing
        Me.btnSplit.tbIconPlaceText = 2
        Me.btnSplit.tbIconReadOnly = Nothing
        Me.btnSplit.tbImageMouseDown = Nothing
        Me.btnSplit.tbImageMouseHover = Nothing
        Me.btnSplit.tbImageMouseLeave = Nothing
        Me.btnSplit.tbReadOnly = False
        Me.btnSplit.tbShadow = False
        Me.btnSplit.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSplit.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSplit.tbShowToolTipOnButton = False
        Me.btnSplit.tbSplit = Global.TagStr.kIQaBPVHk(208752)
        Me.btnSplit.tbText = ""
        Me.btnSplit.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSplit.tbTextColor = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSplit.tbTextColorDown = System.Drawing.Color.White
        Me.btnSplit.tbTextColorHover = System.Drawing.Color.White
        Me.btnSplit.tbTextMouseDownPlace = 0
        Me.btnSplit.tbToolTip = ""
        Me.btnSplit.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSplit.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208774), 9.0!)
        Me.btnSplit.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUsbDescription
        '
        Me.lblUsbDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUsbDescription.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208782), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblUsbDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblUsbDescription.Location = New System.Drawing.Point(44, 72)
        Me.lblUsbDescription.Name = Global.TagStr.kIQaBPVHk(208790)
        Me.lblUsbDescription.Size = New System.Drawing.Size(406, 23)
        Me.lblUsbDescription.TabIndex = 10
        Me.lblUsbDescription.tbAdriftWhenHover = False
        Me.lblUsbDescription.tbAutoEllipsis = False
        Me.lblUsbDescription.tbAutoSize = False
        Me.lblUsbDescription.tbHideImage = False
        Me.lblUsbDescription.tbIconImage = Nothing
        Me.lblUsbDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUsbDescription.tbIconPlaceText = 5
        Me.lblUsbDescription.tbShadow = False
        Me.lblUsbDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblUsbDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblUsbDescription.tbShowScrolling = False
        Me.lblUsbDescription.Text = Global.TagStr.kIQaBPVHk(208828)
        '
        'lblNoMusic
        '
        Me.lblNoMusic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoMusic.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(208936), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNoMusic.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblNoMusic.Location = New System.Drawing.Point(44, 11)
        Me.lblNoMusic.Name = Global.TagStr.kIQaBPVHk(208944)
        Me.lblNoMusic.Size = New System.Drawing.Size(381, 46)
        Me.lblNoMusic.TabIndex = 9
        Me.lblNoMusic.tbAdriftWhenHover = False
        Me.lblNoMusic.tbAutoEllipsis = False
        Me.lblNoMusic.tbAutoSize = False
        Me.lblNoMusic.tbHideImage = False
        Me.lblNoMusic.tbIconImage = Nothing
        Me.lblNoMusic.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNoMusic.tbIconPlaceText = 5
        Me.lblNoMusic.tbShadow = False
        Me.lblNoMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblNoMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblNoMusic.tbShowScrolling = False
        Me.lblNoMusic.Text = Global.TagStr.kIQaBPVHk(208968)
        '
        'tlpMusic
        '
        Me.tlpMusic.ColumnCount = 1
        Me.tlpMusic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMusic.Controls.Add(Me.pnlStatus, 0, 1)
        Me.tlpMusic.Controls.Add(Me.tbPlayer, 0, 2)
        Me.tlpMusic.Controls.Add(Me.pnlGrid, 0, 0)
        Me.tlpMusic.Location = New System.Drawing.Point(487, 0)
        Me.tlpMusic.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMusic.Name = Global.TagStr.kIQaBPVHk(208988)
        Me.tlpMusic.RowCount = 3
        Me.tlpMusic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMusic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMusic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.tlpMusic.Size = New System.Drawing.Size(484, 495)
        Me.tlpMusic.TabIndex = 1
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlStatus.Controls.Add(Me.btnAbrot)
        Me.pnlStatus.Controls.Add(Me.lblMessage)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStatus.Location = New System.Drawing.Point(0, 423)
        Me.pnlStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlStatus.Name = Global.TagStr.kIQaBPVHk(209008)
        Me.pnlStatus.Size = New System.Drawing.Size(484, 30)
        Me.pnlStatus.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlStatus.TabIndex = 0
        Me.pnlStatus.tbBackgroundImage = Nothing
        Me.pnlStatus.tbShowWatermark = False
        Me.pnlStatus.tbSplit = Global.TagStr.kIQaBPVHk(209030)
        Me.pnlStatus.tbWatermark = Nothing
        Me.pnlStatus.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlStatus.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnAbrot
        '
        Me.btnAbrot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAbrot.BackColor = System.Drawing.Color.Transparent
        Me.btnAbrot.BindingForm = Nothing
        Me.btnAbrot.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209048), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAbrot.Location = New System.Drawing.Point(459, 8)
        Me.btnAbrot.Name = Global.TagStr.kIQaBPVHk(209056)
        Me.btnAbrot.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAbrot.Selectable = True
        Me.btnAbrot.Size = New System.Drawing.Size(15, 15)
        Me.btnAbrot.TabIndex = 15
        Me.btnAbrot.tbAdriftIconWhenHover = False
        Me.btnAbrot.tbAutoSize = False
        Me.btnAbrot.tbAutoSizeEx = True
        Me.btnAbrot.tbBackgroundImage = My.Resources.Resources.btn_3_close
        Me.btnAbrot.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnAbrot.tbBadgeNumber = 0
        Me.btnAbrot.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAbrot.tbEndEllipsis = False
        Me.btnAbrot.tbIconHoldPlace = True
        Me.btnAbrot.tbIconImage = Nothing
        Me.btnAbrot.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAbrot.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnAbrot.tbIconMore = False
        Me.btnAbrot.tbIconMouseDown = Nothing
        Me.btnAbrot.tbIconMouseHover = Nothing
        Me.btnAbrot.tbIconMouseLeave = Nothing
        Me.btnAbrot.tbIconPlaceText = 2
        Me.btnAbrot.tbIconReadOnly = Nothing
        Me.btnAbrot.tbImageMouseDown = Nothing
        Me.btnAbrot.tbImageMouseHover = Nothing
        Me.btnAbrot.tbImageMouseLeave = Nothing
        Me.btnAbrot.tbReadOnly = False
        Me.btnAbrot.tbShadow = False
        Me.btnAbrot.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAbrot.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnAbrot.tbShowToolTipOnButton = False
        Me.btnAbrot.tbSplit = Global.TagStr.kIQaBPVHk(209076)
        Me.btnAbrot.tbText = ""
        Me.btnAbrot.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAbrot.tbTextColor = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorDisable = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorDown = System.Drawing.Color.White
        Me.btnAbrot.tbTextColorHover = System.Drawing.Color.White
        Me.btnAbrot.tbTextMouseDownPlace = 0
        Me.btnAbrot.tbToolTip = ""
        Me.btnAbrot.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAbrot.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209094), 9.0!)
        Me.btnAbrot.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.AutoEllipsis = True
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(14, 5)
        Me.lblMessage.Name = Global.TagStr.kIQaBPVHk(209102)
        Me.lblMessage.Size = New System.Drawing.Size(436, 21)
        Me.lblMessage.TabIndex = 14
        Me.lblMessage.tbAdriftWhenHover = False
        Me.lblMessage.tbAutoEllipsis = True
        Me.lblMessage.tbAutoSize = False
        Me.lblMessage.tbHideImage = False
        Me.lblMessage.tbIconImage = Nothing
        Me.lblMessage.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.tbIconPlaceText = 5
        Me.lblMessage.tbShadow = False
        Me.lblMessage.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblMessage.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblMessage.tbShowScrolling = False
        Me.lblMessage.Text = Global.TagStr.kIQaBPVHk(209126)
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPlayer
        '
        Me.tbPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.tbPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbPlayer.ForeColor = System.Drawing.Color.White
        Me.tbPlayer.Location = New System.Drawing.Point(0, 453)
        Me.tbPlayer.Margin = New System.Windows.Forms.Padding(0)
        Me.tbPlayer.Name = Global.TagStr.kIQaBPVHk(209146)
        Me.tbPlayer.Size = New System.Drawing.Size(484, 42)
        Me.tbPlayer.TabIndex = 1
        Me.tbPlayer.tbArtist = Global.TagStr.kIQaBPVHk(209166)
        Me.tbPlayer.tbButtonState = PlayStatus.Ready
        Me.tbPlayer.tbDownMax = 100
        Me.tbPlayer.tbDownMin = 0
        Me.tbPlayer.tbDownValue = 0
        Me.tbPlayer.tbListCycleText = Global.TagStr.kIQaBPVHk(209176)
        Me.tbPlayer.tbOrderPlayText = Global.TagStr.kIQaBPVHk(209188)
        Me.tbPlayer.tbPlayMax = 100
        Me.tbPlayer.tbPlayMin = 0
        Me.tbPlayer.tbPlayMode = Welmero.Components.UserPlayMode.None
        Me.tbPlayer.tbPlaySource = Welmero.Components.PlaySource.Other
        Me.tbPlayer.tbPlayTime = Global.TagStr.kIQaBPVHk(209200)
        Me.tbPlayer.tbPlayValue = 0
        Me.tbPlayer.tbRandomPlayText = Global.TagStr.kIQaBPVHk(209226)
        Me.tbPlayer.tbSingleCycleText = Global.TagStr.kIQaBPVHk(209238)
        Me.tbPlayer.tbTitle = Global.TagStr.kIQaBPVHk(209250)
        '
        'pnlGrid
        '
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 0)
        Me.pnlGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlGrid.Name = Global.TagStr.kIQaBPVHk(209260)
        Me.pnlGrid.Size = New System.Drawing.Size(484, 423)
        Me.pnlGrid.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlGrid.TabIndex = 2
        Me.pnlGrid.tbBackgroundImage = Nothing
        Me.pnlGrid.tbShowWatermark = False
        Me.pnlGrid.tbSplit = Global.TagStr.kIQaBPVHk(209278)
        Me.pnlGrid.tbWatermark = Nothing
        Me.pnlGrid.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlGrid.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlDownloadRingtone
        '
        Me.pnlDownloadRingtone.BackColor = System.Drawing.Color.Transparent
        Me.pnlDownloadRingtone.Controls.Add(Me.picImportRingtone)
        Me.pnlDownloadRingtone.Controls.Add(Me.TbButton1)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtonesDescription)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtoneTitle)
        Me.pnlDownloadRingtone.Controls.Add(Me.btnGotoSite)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblGetRingtones)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblRingtone)
        Me.pnlDownloadRingtone.Location = New System.Drawing.Point(974, 0)
        Me.pnlDownloadRingtone.Name = Global.TagStr.kIQaBPVHk(209296)
        Me.pnlDownloadRingtone.Size = New System.Drawing.Size(484, 495)
        Me.pnlDownloadRingtone.TabIndex = 39
        '
        'picImportRingtone
        '
        Me.picImportRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picImportRingtone.Image = My.Resources.Resources.media_pic_importringtone
        Me.picImportRingtone.Location = New System.Drawing.Point(91, 205)
        Me.picImportRingtone.Name = Global.TagStr.kIQaBPVHk(209338)
        Me.picImportRingtone.Size = New System.Drawing.Size(78, 80)
        Me.picImportRingtone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImportRingtone.TabIndex = 40
        Me.picImportRingtone.TabStop = False
        '
        'TbButton1
        '
        Me.TbButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbButton1.BackColor = System.Drawing.Color.Transparent
        Me.TbButton1.BindingForm = Nothing
        Me.TbButton1.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209376), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TbButton1.Location = New System.Drawing.Point(10, 121)
        Me.TbButton1.Name = Global.TagStr.kIQaBPVHk(209384)
        Me.TbButton1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TbButton1.Selectable = True
        Me.TbButton1.Size = New System.Drawing.Size(465, 2)
        Me.TbButton1.TabIndex = 39
        Me.TbButton1.tbAdriftIconWhenHover = False
        Me.TbButton1.tbAutoSize = False
        Me.TbButton1.tbAutoSizeEx = False
        Me.TbButton1.tbBackgroundImage = My.Resources.Resources.welcome_btn_split
        Me.TbButton1.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.TbButton1.tbBadgeNumber = 0
        Me.TbButton1.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.TbButton1.tbEndEllipsis = False
        Me.TbButton1.tbIconHoldPlace = True
        Me.TbButton1.tbIconImage = Nothing
        Me.TbButton1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.TbButton1.tbIconMore = False
        Me.TbButton1.tbIconMouseDown = Nothing
        Me.TbButton1.tbIconMouseHover = Nothing
        Me.TbButton1.tbIconMouseLeave = Nothing
        Me.TbButton1.tbIconPlaceText = 2
        Me.TbButton1.tbIconReadOnly = Nothing
        Me.TbButton1.tbImageMouseDown = Nothing
        Me.TbButton1.tbImageMouseHover = Nothing
        Me.TbButton1.tbImageMouseLeave = Nothing
        Me.TbButton1.tbReadOnly = False
        Me.TbButton1.tbShadow = False
        Me.TbButton1.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.TbButton1.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.TbButton1.tbShowToolTipOnButton = False
        Me.TbButton1.tbSplit = Global.TagStr.kIQaBPVHk(209406)
        Me.TbButton1.tbText = ""
        Me.TbButton1.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbTextColor = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDisable = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDown = System.Drawing.Color.White
        Me.TbButton1.tbTextColorHover = System.Drawing.Color.White
        Me.TbButton1.tbTextMouseDownPlace = 0
        Me.TbButton1.tbToolTip = ""
        Me.TbButton1.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TbButton1.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209428), 9.0!)
        Me.TbButton1.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRingtonesDescription
        '
        Me.lblRingtonesDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRingtonesDescription.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209436), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRingtonesDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblRingtonesDescription.Location = New System.Drawing.Point(45, 76)
        Me.lblRingtonesDescription.Name = Global.TagStr.kIQaBPVHk(209444)
        Me.lblRingtonesDescription.Size = New System.Drawing.Size(406, 23)
        Me.lblRingtonesDescription.TabIndex = 38
        Me.lblRingtonesDescription.tbAdriftWhenHover = False
        Me.lblRingtonesDescription.tbAutoEllipsis = False
        Me.lblRingtonesDescription.tbAutoSize = False
        Me.lblRingtonesDescription.tbHideImage = False
        Me.lblRingtonesDescription.tbIconImage = Nothing
        Me.lblRingtonesDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRingtonesDescription.tbIconPlaceText = 5
        Me.lblRingtonesDescription.tbShadow = False
        Me.lblRingtonesDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblRingtonesDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblRingtonesDescription.tbShowScrolling = False
        Me.lblRingtonesDescription.Text = Global.TagStr.kIQaBPVHk(209494)
        '
        'lblRingtoneTitle
        '
        Me.lblRingtoneTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRingtoneTitle.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209552), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRingtoneTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblRingtoneTitle.Location = New System.Drawing.Point(45, 15)
        Me.lblRingtoneTitle.Name = Global.TagStr.kIQaBPVHk(209560)
        Me.lblRingtoneTitle.Size = New System.Drawing.Size(381, 46)
        Me.lblRingtoneTitle.TabIndex = 37
        Me.lblRingtoneTitle.tbAdriftWhenHover = False
        Me.lblRingtoneTitle.tbAutoEllipsis = False
        Me.lblRingtoneTitle.tbAutoSize = False
        Me.lblRingtoneTitle.tbHideImage = False
        Me.lblRingtoneTitle.tbIconImage = Nothing
        Me.lblRingtoneTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRingtoneTitle.tbIconPlaceText = 5
        Me.lblRingtoneTitle.tbShadow = False
        Me.lblRingtoneTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblRingtoneTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblRingtoneTitle.tbShowScrolling = False
        Me.lblRingtoneTitle.Text = Global.TagStr.kIQaBPVHk(209596)
        '
        'btnGotoSite
        '
        Me.btnGotoSite.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGotoSite.BackColor = System.Drawing.Color.Transparent
        Me.btnGotoSite.BindingForm = Nothing
        Me.btnGotoSite.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209616), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGotoSite.Location = New System.Drawing.Point(382, 261)
        Me.btnGotoSite.Name = Global.TagStr.kIQaBPVHk(209624)
        Me.btnGotoSite.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGotoSite.Selectable = True
        Me.btnGotoSite.Size = New System.Drawing.Size(12, 12)
        Me.btnGotoSite.TabIndex = 36
        Me.btnGotoSite.tbAdriftIconWhenHover = False
        Me.btnGotoSite.tbAutoSize = False
        Me.btnGotoSite.tbAutoSizeEx = True
        Me.btnGotoSite.tbBackgroundImage = My.Resources.Resources.btn_3_goto
        Me.btnGotoSite.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnGotoSite.tbBadgeNumber = 0
        Me.btnGotoSite.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGotoSite.tbEndEllipsis = False
        Me.btnGotoSite.tbIconHoldPlace = True
        Me.btnGotoSite.tbIconImage = Nothing
        Me.btnGotoSite.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGotoSite.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnGotoSite.tbIconMore = False
        Me.btnGotoSite.tbIconMouseDown = Nothing
        Me.btnGotoSite.tbIconMouseHover = Nothing
        Me.btnGotoSite.tbIconMouseLeave = Nothing
        Me.btnGotoSite.tbIconPlaceText = 2
        Me.btnGotoSite.tbIconReadOnly = Nothing
        Me.btnGotoSite.tbImageMouseDown = Nothing
        Me.btnGotoSite.tbImageMouseHover = Nothing
        Me.btnGotoSite.tbImageMouseLeave = Nothing
        Me.btnGotoSite.tbReadOnly = False
        Me.btnGotoSite.tbShadow = False
        Me.btnGotoSite.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnGotoSite.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnGotoSite.tbShowToolTipOnButton = False
        Me.btnGotoSite.tbSplit = Global.TagStr.kIQaBPVHk(209650)
        Me.btnGotoSite.tbText = ""
        Me.btnGotoSite.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGotoSite.tbTextColor = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorDisable = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorDown = System.Drawing.Color.White
        Me.btnGotoSite.tbTextColorHover = System.Drawing.Color.White
        Me.btnGotoSite.tbTextMouseDownPlace = 0
        Me.btnGotoSite.tbToolTip = ""
        Me.btnGotoSite.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGotoSite.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209668), 9.0!)
        Me.btnGotoSite.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetRingtones
        '
        Me.lblGetRingtones.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblGetRingtones.AutoSize = True
        Me.lblGetRingtones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetRingtones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetRingtones.Location = New System.Drawing.Point(203, 261)
        Me.lblGetRingtones.Name = Global.TagStr.kIQaBPVHk(209676)
        Me.lblGetRingtones.Size = New System.Drawing.Size(173, 12)
        Me.lblGetRingtones.TabIndex = 34
        Me.lblGetRingtones.Text = Global.TagStr.kIQaBPVHk(209710)
        '
        'lblRingtone
        '
        Me.lblRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRingtone.AutoSize = True
        Me.lblRingtone.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209744), 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRingtone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblRingtone.Location = New System.Drawing.Point(200, 217)
        Me.lblRingtone.Name = Global.TagStr.kIQaBPVHk(209752)
        Me.lblRingtone.Size = New System.Drawing.Size(76, 16)
        Me.lblRingtone.TabIndex = 32
        Me.lblRingtone.Text = Global.TagStr.kIQaBPVHk(209778)
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnRingMaker)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnImportTo)
        Me.pnlTop.Controls.Add(Me.btnAddMusic)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = Global.TagStr.kIQaBPVHk(209790)
        Me.pnlTop.Size = New System.Drawing.Size(1467, 32)
        Me.pnlTop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlTop.TabIndex = 22
        Me.pnlTop.tbBackgroundImage = My.Resources.Resources.app_bg_header
        Me.pnlTop.tbShowWatermark = False
        Me.pnlTop.tbSplit = Global.TagStr.kIQaBPVHk(209806)
        Me.pnlTop.tbWatermark = Nothing
        Me.pnlTop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlTop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnlTop.Visible = False
        '
        'btnRingMaker
        '
        Me.btnRingMaker.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRingMaker.BackColor = System.Drawing.Color.Transparent
        Me.btnRingMaker.BindingForm = Nothing
        Me.btnRingMaker.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209824), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRingMaker.Location = New System.Drawing.Point(278, 5)
        Me.btnRingMaker.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRingMaker.Name = Global.TagStr.kIQaBPVHk(209832)
        Me.btnRingMaker.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRingMaker.Selectable = True
        Me.btnRingMaker.Size = New System.Drawing.Size(113, 23)
        Me.btnRingMaker.TabIndex = 24
        Me.btnRingMaker.tbAdriftIconWhenHover = False
        Me.btnRingMaker.tbAutoSize = False
        Me.btnRingMaker.tbAutoSizeEx = True
        Me.btnRingMaker.tbBackgroundImage = Nothing
        Me.btnRingMaker.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnRingMaker.tbBadgeNumber = 0
        Me.btnRingMaker.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRingMaker.tbEndEllipsis = False
        Me.btnRingMaker.tbIconHoldPlace = True
        Me.btnRingMaker.tbIconImage = My.Resources.Resources.btn_ringmaker_4
        Me.btnRingMaker.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRingMaker.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnRingMaker.tbIconMore = False
        Me.btnRingMaker.tbIconMouseDown = Nothing
        Me.btnRingMaker.tbIconMouseHover = Nothing
        Me.btnRingMaker.tbIconMouseLeave = Nothing
        Me.btnRingMaker.tbIconPlaceText = 2
        Me.btnRingMaker.tbIconReadOnly = Nothing
        Me.btnRingMaker.tbImageMouseDown = Nothing
        Me.btnRingMaker.tbImageMouseHover = Nothing
        Me.btnRingMaker.tbImageMouseLeave = Nothing
        Me.btnRingMaker.tbReadOnly = False
        Me.btnRingMaker.tbShadow = False
        Me.btnRingMaker.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRingMaker.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRingMaker.tbShowToolTipOnButton = False
        Me.btnRingMaker.tbSplit = Global.TagStr.kIQaBPVHk(209860)
        Me.btnRingMaker.tbText = Global.TagStr.kIQaBPVHk(209878)
        Me.btnRingMaker.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRingMaker.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRingMaker.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnRingMaker.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRingMaker.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnRingMaker.tbTextMouseDownPlace = 2
        Me.btnRingMaker.tbToolTip = ""
        Me.btnRingMaker.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRingMaker.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209910), 9.0!)
        Me.btnRingMaker.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BindingForm = Nothing
        Me.btnRefresh.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209918), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(1272, 8)
        Me.btnRefresh.Name = Global.TagStr.kIQaBPVHk(209926)
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnRefresh.Selectable = True
        Me.btnRefresh.Size = New System.Drawing.Size(16, 16)
        Me.btnRefresh.TabIndex = 20
        Me.btnRefresh.tbAdriftIconWhenHover = False
        Me.btnRefresh.tbAutoSize = False
        Me.btnRefresh.tbAutoSizeEx = True
        Me.btnRefresh.tbBackgroundImage = My.Resources.Resources.btn_9_refresh
        Me.btnRefresh.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnRefresh.tbBadgeNumber = 0
        Me.btnRefresh.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnRefresh.tbEndEllipsis = False
        Me.btnRefresh.tbIconHoldPlace = True
        Me.btnRefresh.tbIconImage = Nothing
        Me.btnRefresh.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnRefresh.tbIconMore = False
        Me.btnRefresh.tbIconMouseDown = Nothing
        Me.btnRefresh.tbIconMouseHover = Nothing
        Me.btnRefresh.tbIconMouseLeave = Nothing
        Me.btnRefresh.tbIconPlaceText = 2
        Me.btnRefresh.tbIconReadOnly = Nothing
        Me.btnRefresh.tbImageMouseDown = Nothing
        Me.btnRefresh.tbImageMouseHover = Nothing
        Me.btnRefresh.tbImageMouseLeave = Nothing
        Me.btnRefresh.tbReadOnly = False
        Me.btnRefresh.tbShadow = False
        Me.btnRefresh.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnRefresh.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnRefresh.tbShowToolTipOnButton = False
        Me.btnRefresh.tbSplit = Global.TagStr.kIQaBPVHk(209950)
        Me.btnRefresh.tbText = ""
        Me.btnRefresh.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.tbTextColor = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorDown = System.Drawing.Color.Black
        Me.btnRefresh.tbTextColorHover = System.Drawing.Color.Black
        Me.btnRefresh.tbTextMouseDownPlace = 0
        Me.btnRefresh.tbToolTip = ""
        Me.btnRefresh.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnRefresh.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209968), 9.0!)
        Me.btnRefresh.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(209976), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(213, 5)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = Global.TagStr.kIQaBPVHk(209984)
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbAutoSizeEx = True
        Me.btnDelete.tbBackgroundImage = Nothing
        Me.btnDelete.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbEndEllipsis = False
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = My.Resources.Resources.btn_delete_4
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Nothing
        Me.btnDelete.tbIconPlaceText = 2
        Me.btnDelete.tbIconReadOnly = Nothing
        Me.btnDelete.tbImageMouseDown = Nothing
        Me.btnDelete.tbImageMouseHover = Nothing
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbReadOnly = False
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = Global.TagStr.kIQaBPVHk(210006)
        Me.btnDelete.tbText = Global.TagStr.kIQaBPVHk(210024)
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelete.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnDelete.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnDelete.tbTextMouseDownPlace = 2
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(210040), 9.0!)
        Me.btnDelete.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImportTo
        '
        Me.btnImportTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnImportTo.BackColor = System.Drawing.Color.Transparent
        Me.btnImportTo.BindingForm = Nothing
        Me.btnImportTo.Enabled = False
        Me.btnImportTo.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(210048), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnImportTo.Location = New System.Drawing.Point(118, 5)
        Me.btnImportTo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImportTo.Name = Global.TagStr.kIQaBPVHk(210056)
        Me.btnImportTo.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnImportTo.Selectable = True
        Me.btnImportTo.Size = New System.Drawing.Size(96, 23)
        Me.btnImportTo.TabIndex = 6
        Me.btnImportTo.tbAdriftIconWhenHover = False
        Me.btnImportTo.tbAutoSize = False
        Me.btnImportTo.tbAutoSizeEx = True
        Me.btnImportTo.tbBackgroundImage = Nothing
        Me.btnImportTo.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnImportTo.tbBadgeNumber = 0
        Me.btnImportTo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnImportTo.tbEndEllipsis = False
        Me.btnImportTo.tbIconHoldPlace = True
        Me.btnImportTo.tbIconImage = My.Resources.Resources.btn_import_4
        Me.btnImportTo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportTo.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnImportTo.tbIconMore = False
        Me.btnImportTo.tbIconMouseDown = Nothing
        Me.btnImportTo.tbIconMouseHover = Nothing
        Me.btnImportTo.tbIconMouseLeave = Nothing
        Me.btnImportTo.tbIconPlaceText = 2
        Me.btnImportTo.tbIconReadOnly = Nothing
        Me.btnImportTo.tbImageMouseDown = Nothing
        Me.btnImportTo.tbImageMouseHover = Nothing
        Me.btnImportTo.tbImageMouseLeave = Nothing
        Me.btnImportTo.tbReadOnly = False
        Me.btnImportTo.tbShadow = False
        Me.btnImportTo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnImportTo.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnImportTo.tbShowToolTipOnButton = False
        Me.btnImportTo.tbSplit = Global.TagStr.kIQaBPVHk(210082)
        Me.btnImportTo.tbText = Global.TagStr.kIQaBPVHk(210100)
        Me.btnImportTo.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportTo.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnImportTo.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnImportTo.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImportTo.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnImportTo.tbTextMouseDownPlace = 2
        Me.btnImportTo.tbToolTip = ""
        Me.btnImportTo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnImportTo.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(210122), 9.0!)
        Me.btnImportTo.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddMusic
        '
        Me.btnAddMusic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddMusic.BackColor = System.Drawing.Color.Transparent
        Me.btnAddMusic.BindingForm = Nothing
        Me.btnAddMusic.Font = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(210130), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAddMusic.Location = New System.Drawing.Point(10, 5)
        Me.btnAddMusic.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAddMusic.Name = Global.TagStr.kIQaBPVHk(210138)
        Me.btnAddMusic.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnAddMusic.Selectable = True
        Me.btnAddMusic.Size = New System.Drawing.Size(110, 23)
        Me.btnAddMusic.TabIndex = 5
        Me.btnAddMusic.tbAdriftIconWhenHover = False
        Me.btnAddMusic.tbAutoSize = False
        Me.btnAddMusic.tbAutoSizeEx = True
        Me.btnAddMusic.tbBackgroundImage = Nothing
        Me.btnAddMusic.tbBackgroundImageState = Welmero.Components.ImageState.OneState
        Me.btnAddMusic.tbBadgeNumber = 0
        Me.btnAddMusic.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnAddMusic.tbEndEllipsis = False
        Me.btnAddMusic.tbIconHoldPlace = True
        Me.btnAddMusic.tbIconImage = My.Resources.Resources.btn_add_4
        Me.btnAddMusic.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddMusic.tbIconImageState = Welmero.Components.ImageState.FourState
        Me.btnAddMusic.tbIconMore = True
        Me.btnAddMusic.tbIconMouseDown = Nothing
        Me.btnAddMusic.tbIconMouseHover = Nothing
        Me.btnAddMusic.tbIconMouseLeave = Nothing
        Me.btnAddMusic.tbIconPlaceText = 2
        Me.btnAddMusic.tbIconReadOnly = Nothing
        Me.btnAddMusic.tbImageMouseDown = Nothing
        Me.btnAddMusic.tbImageMouseHover = Nothing
        Me.btnAddMusic.tbImageMouseLeave = Nothing
        Me.btnAddMusic.tbReadOnly = False
        Me.btnAddMusic.tbShadow = False
        Me.btnAddMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnAddMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnAddMusic.tbShowToolTipOnButton = False
        Me.btnAddMusic.tbSplit = Global.TagStr.kIQaBPVHk(210164)
        Me.btnAddMusic.tbText = Global.TagStr.kIQaBPVHk(210182)
        Me.btnAddMusic.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddMusic.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAddMusic.tbTextColorDisable = System.Drawing.Color.LightGray
        Me.btnAddMusic.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnAddMusic.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.btnAddMusic.tbTextMouseDownPlace = 2
        Me.btnAddMusic.tbToolTip = ""
        Me.btnAddMusic.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnAddMusic.tbToolTipFont = New System.Drawing.Font(Global.TagStr.kIQaBPVHk(210204), 9.0!)
        Me.btnAddMusic.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmsImport
        '
        Me.cmsImport.DropShadowEnabled = False
        Me.cmsImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportFiles, Me.tsmiImportFolder})
        Me.cmsImport.Name = Global.TagStr.kIQaBPVHk(210212)
        Me.cmsImport.Size = New System.Drawing.Size(174, 48)
        Me.cmsImport.tbBackColor = System.Drawing.Color.White
        Me.cmsImport.tbBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.cmsImport.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cmsImport.tbSelectedItemForeColor = System.Drawing.Color.White
        '
        'tsmiImportFiles
        '
        Me.tsmiImportFiles.Name = Global.TagStr.kIQaBPVHk(210234)
        Me.tsmiImportFiles.Size = New System.Drawing.Size(173, 22)
        Me.tsmiImportFiles.Text = Global.TagStr.kIQaBPVHk(210268)
        '
        'tsmiImportFolder
        '
        Me.tsmiImportFolder.Name = Global.TagStr.kIQaBPVHk(210296)
        Me.tsmiImportFolder.Size = New System.Drawing.Size(173, 22)
        Me.tsmiImportFolder.Text = Global.TagStr.kIQaBPVHk(210332)
        '
        'bgwLoad
        '
        Me.bgwLoad.WorkerSupportsCancellation = True
        '
        'btnOrder
        '
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(75, 23)
        Me.btnOrder.Visible = False
        Me.pnlTop.Controls.Add(Me.btnOrder)
        '
        'btnImportToAndroid
        '
        Me.btnImportToAndroid.Name = "btnImportToAndroid"
        Me.btnImportToAndroid.Size = New System.Drawing.Size(75, 23)
        Me.btnImportToAndroid.Visible = False
        Me.pnlTop.Controls.Add(Me.btnImportToAndroid)
        '
        'quameVikToolStripMenuItem
        '
        Me.quameVikToolStripMenuItem.Name = "quameVikToolStripMenuItem"
        '
        'pnlCloudMusic
        '
        Me.pnlCloudMusic.Name = "pnlCloudMusic"
        Me.pnlCloudMusic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Controls.Add(Me.pnlCloudMusic)
        '
        'lblTitle, lblAlbum, label1, lblLocal, label4, label8
        '
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Visible = False
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Visible = False
        Me.label1.Name = "label1"
        Me.label1.Visible = False
        Me.lblLocal.Name = "lblLocal"
        Me.lblLocal.Visible = False
        Me.label4.Name = "label4"
        Me.label4.Visible = False
        Me.label8.Name = "label8"
        Me.label8.Visible = False
        Me.pnlDownloadRingtone.Controls.Add(Me.lblTitle)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblAlbum)
        Me.pnlDownloadRingtone.Controls.Add(Me.label1)
        Me.pnlDownloadRingtone.Controls.Add(Me.lblLocal)
        Me.pnlDownloadRingtone.Controls.Add(Me.label4)
        Me.pnlDownloadRingtone.Controls.Add(Me.label8)
        '
        'frmMusicLocal
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(1467, 538)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.pnlLoading)
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = Global.TagStr.kIQaBPVHk(210376)
        Me.TabText = Global.TagStr.kIQaBPVHk(210406)
        Me.Controls.SetChildIndex(Me.pnlLoading, 0)
        Me.Controls.SetChildIndex(Me.tlpMain, 0)
        Me.Controls.SetChildIndex(Me.pnlTop, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.cmsSearch.ResumeLayout(False)
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMain.ResumeLayout(False)
        Me.pnlNoMusic.ResumeLayout(False)
        CType(Me.picImportMusicFolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picImportMusic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMusic.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlDownloadRingtone.ResumeLayout(False)
        Me.pnlDownloadRingtone.PerformLayout()
        CType(Me.picImportRingtone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.cmsImport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
