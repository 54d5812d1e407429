Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

    ' The tip line under the panels.
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents pnlTip As System.Windows.Forms.Panel

    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey)
        MyBase.New()
        InitializeComponent()

        mApplication = application
        m_app = application
        _app = application
        Me.Language = application.Language
        Me.FunctionMappingKey = functionMappingKey

        mLyricsDraw = New LyricsDrawDouble()
        db = mLyricsDraw
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.btnOK = New Welmero.Components.tbButton()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.btnLyrics = New Welmero.Components.tbRadioButton()
        Me.btnMusic = New Welmero.Components.tbRadioButton()
        Me.btnCommon = New Welmero.Components.tbRadioButton()
        Me.pnlBg = New System.Windows.Forms.Panel()
        Me.pnlCommon = New System.Windows.Forms.Panel()
        Me.lblCommon = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.rdbExist = New System.Windows.Forms.RadioButton()
        Me.rdbMini = New System.Windows.Forms.RadioButton()
        Me.lbliTunes = New System.Windows.Forms.Label()
        Me.txtiTunes = New Welmero.Components.tbTextBox()
        Me.pnlMusic = New System.Windows.Forms.Panel()
        Me.txtOther = New Welmero.Components.tbTextBox()
        Me.lblOther = New System.Windows.Forms.Label()
        Me.lvwDetail = New System.Windows.Forms.ListView()
        Me.colPath = New System.Windows.Forms.ColumnHeader()
        Me.colInstruction = New System.Windows.Forms.ColumnHeader()
        Me.colCount = New System.Windows.Forms.ColumnHeader()
        Me.btnDel = New Welmero.Components.tbButton()
        Me.btnAdd = New Welmero.Components.tbButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlLyrics = New System.Windows.Forms.Panel()
        Me.btnFolderiTunes = New Welmero.Components.tbButton()
        Me.btnFolderOther = New Welmero.Components.tbButton()
        Me.btnDownloadMusic = New Welmero.Components.tbButton()
        Me.btnDownloadSoft = New Welmero.Components.tbButton()
        Me.txtDownloadSoftFolder = New Welmero.Components.tbTextBox()
        Me.txtDownloadMusicFolder = New Welmero.Components.tbTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        Me.lblOpacityBg = New System.Windows.Forms.Label()
        Me.lblOpacityFont = New System.Windows.Forms.Label()
        Me.tkbOpacityBg = New System.Windows.Forms.TrackBar()
        Me.tkbOpacityFont = New System.Windows.Forms.TrackBar()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.lblFontFamily = New System.Windows.Forms.Label()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.cboFontFamily = New System.Windows.Forms.ComboBox()
        Me.cboBolderColor = New System.Windows.Forms.ComboBox()
        Me.chkBackgroundColor = New System.Windows.Forms.CheckBox()
        Me.chkBolderColor = New System.Windows.Forms.CheckBox()
        Me.lblFontColor = New System.Windows.Forms.Label()
        Me.cboFontColor = New System.Windows.Forms.ComboBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.lblOpacity = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblDisplay = New System.Windows.Forms.Label()
        Me.cboBackgroundColor = New System.Windows.Forms.ComboBox()
        Me.btnDefault = New Welmero.Components.tbButton()
        Me.btnApply = New Welmero.Components.tbButton()
        Me.picSplitLeft = New System.Windows.Forms.PictureBox()
        Me.cbxLinkIPAPackage = New System.Windows.Forms.CheckBox()
        Me.chkRemember = New System.Windows.Forms.CheckBox()
        Me.btnApp = New Welmero.Components.tbRadioButton()
        Me.pnlApp = New System.Windows.Forms.Panel()
        Me.chkCheckDeviceAppUpdate = New System.Windows.Forms.CheckBox()
        Me.chkCheckLocalAppUpdate = New System.Windows.Forms.CheckBox()
        Me.btnRecreateIPATemp = New Welmero.Components.tbButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.lblSoftUpgrade = New System.Windows.Forms.Label()
        Me.lblRecreateMessage = New Welmero.Components.tbLabel()
        Me.gopRecreatePackageTemp = New System.Windows.Forms.GroupBox()
        Me.lblRecreateIPATempDescription = New System.Windows.Forms.Label()
        Me.rdbAllDirectory = New System.Windows.Forms.RadioButton()
        Me.rdbExceptiTunes = New System.Windows.Forms.RadioButton()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cbxLanguage = New System.Windows.Forms.ComboBox()
        Me.pnlSoftRemove = New System.Windows.Forms.Panel()
        Me.gbLocalSoftSetting = New System.Windows.Forms.GroupBox()
        Me.lblScanStatus = New System.Windows.Forms.Label()
        Me.lblcbHoldiTunesSoftDescription = New System.Windows.Forms.Label()
        Me.cbHoldiTunesSoft = New System.Windows.Forms.CheckBox()
        Me.btnClearLowVersionStartScan = New Welmero.Components.tbButton()
        Me.btnSoftRemove = New Welmero.Components.tbRadioButton()
        Me.lblClearLowVersionStatus = New System.Windows.Forms.Label()
        Me.lvwLowVersionResult = New System.Windows.Forms.ListView()
        Me.btnClearLowVersion = New Welmero.Components.tbButton()
        Me.imgLstIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlNetDisk = New System.Windows.Forms.Panel()
        Me.btnNetDisk = New Welmero.Components.tbRadioButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.lblDBank = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.lbl115 = New System.Windows.Forms.Label()
        Me.lbl115Account = New System.Windows.Forms.Label()
        Me.txtDBankPwd = New Welmero.Components.tbTextBox()
        Me.lblDBankPwd = New System.Windows.Forms.Label()
        Me.txtDBankAccount = New Welmero.Components.tbTextBox()
        Me.lblDBankAccount = New System.Windows.Forms.Label()
        Me.txt115Pwd = New Welmero.Components.tbTextBox()
        Me.lbl115Pwd = New System.Windows.Forms.Label()
        Me.txt115Account = New Welmero.Components.tbTextBox()
        Me.lblNetDiskDescription = New System.Windows.Forms.Label()
        Me.chkLoadAppIcon = New System.Windows.Forms.CheckBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.lblAppList = New System.Windows.Forms.Label()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.pnlTip = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Location = New System.Drawing.Point(12, 10)
        Me.lblTitle.Size = New System.Drawing.Size(300, 20)
        Me.lblTitle.Text = "设置"
        Me.Controls.Add(Me.lblTitle)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Location = New System.Drawing.Point(606, 6)
        Me.btn_close.Size = New System.Drawing.Size(26, 24)
        Me.btn_close.Text = "×"
        Me.Controls.Add(Me.btn_close)
        Me.pnlBg.Name = "pnlBg"
        Me.pnlBg.Location = New System.Drawing.Point(0, 36)
        Me.pnlBg.Size = New System.Drawing.Size(130, 410)
        Me.Controls.Add(Me.pnlBg)
        Me.picSplitLeft.Name = "picSplitLeft"
        Me.picSplitLeft.Location = New System.Drawing.Point(130, 36)
        Me.picSplitLeft.Size = New System.Drawing.Size(1, 410)
        Me.Controls.Add(Me.picSplitLeft)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Location = New System.Drawing.Point(140, 36)
        Me.pnlMain.Size = New System.Drawing.Size(490, 410)
        Me.Controls.Add(Me.pnlMain)
        Me.pnlTip.Name = "pnlTip"
        Me.pnlTip.Location = New System.Drawing.Point(250, 458)
        Me.pnlTip.Size = New System.Drawing.Size(120, 30)
        Me.Controls.Add(Me.pnlTip)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Location = New System.Drawing.Point(0, 6)
        Me.lblTip.Size = New System.Drawing.Size(120, 20)
        Me.pnlTip.Controls.Add(Me.lblTip)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Location = New System.Drawing.Point(140, 460)
        Me.btnDefault.Size = New System.Drawing.Size(100, 26)
        Me.btnDefault.Text = "恢复默认"
        Me.Controls.Add(Me.btnDefault)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Location = New System.Drawing.Point(380, 460)
        Me.btnOK.Size = New System.Drawing.Size(76, 26)
        Me.btnOK.Text = "确定"
        Me.Controls.Add(Me.btnOK)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Location = New System.Drawing.Point(462, 460)
        Me.btnCancel.Size = New System.Drawing.Size(76, 26)
        Me.btnCancel.Text = "取消"
        Me.Controls.Add(Me.btnCancel)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Location = New System.Drawing.Point(544, 460)
        Me.btnApply.Size = New System.Drawing.Size(76, 26)
        Me.btnApply.Text = "应用"
        Me.Controls.Add(Me.btnApply)
        Me.btnCommon.Name = "btnCommon"
        Me.btnCommon.Location = New System.Drawing.Point(10, 10)
        Me.btnCommon.Size = New System.Drawing.Size(110, 28)
        Me.btnCommon.Text = "常规"
        Me.pnlBg.Controls.Add(Me.btnCommon)
        Me.btnMusic.Name = "btnMusic"
        Me.btnMusic.Location = New System.Drawing.Point(10, 42)
        Me.btnMusic.Size = New System.Drawing.Size(110, 28)
        Me.btnMusic.Text = "音乐"
        Me.pnlBg.Controls.Add(Me.btnMusic)
        Me.btnLyrics.Name = "btnLyrics"
        Me.btnLyrics.Location = New System.Drawing.Point(10, 74)
        Me.btnLyrics.Size = New System.Drawing.Size(110, 28)
        Me.btnLyrics.Text = "歌词"
        Me.pnlBg.Controls.Add(Me.btnLyrics)
        Me.btnApp.Name = "btnApp"
        Me.btnApp.Location = New System.Drawing.Point(10, 106)
        Me.btnApp.Size = New System.Drawing.Size(110, 28)
        Me.btnApp.Text = "应用"
        Me.pnlBg.Controls.Add(Me.btnApp)
        Me.btnSoftRemove.Name = "btnSoftRemove"
        Me.btnSoftRemove.Location = New System.Drawing.Point(10, 138)
        Me.btnSoftRemove.Size = New System.Drawing.Size(110, 28)
        Me.btnSoftRemove.Text = "软件清理"
        Me.pnlBg.Controls.Add(Me.btnSoftRemove)
        Me.btnNetDisk.Name = "btnNetDisk"
        Me.btnNetDisk.Location = New System.Drawing.Point(10, 170)
        Me.btnNetDisk.Size = New System.Drawing.Size(110, 28)
        Me.btnNetDisk.Text = "网盘"
        Me.pnlBg.Controls.Add(Me.btnNetDisk)
        Me.pnlCommon.Name = "pnlCommon"
        Me.pnlCommon.Location = New System.Drawing.Point(0, 0)
        Me.pnlCommon.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlCommon)
        Me.pnlMusic.Name = "pnlMusic"
        Me.pnlMusic.Location = New System.Drawing.Point(0, 0)
        Me.pnlMusic.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlMusic)
        Me.pnlLyrics.Name = "pnlLyrics"
        Me.pnlLyrics.Location = New System.Drawing.Point(0, 0)
        Me.pnlLyrics.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlLyrics)
        Me.pnlApp.Name = "pnlApp"
        Me.pnlApp.Location = New System.Drawing.Point(0, 0)
        Me.pnlApp.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlApp)
        Me.pnlSoftRemove.Name = "pnlSoftRemove"
        Me.pnlSoftRemove.Location = New System.Drawing.Point(0, 0)
        Me.pnlSoftRemove.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlSoftRemove)
        Me.pnlNetDisk.Name = "pnlNetDisk"
        Me.pnlNetDisk.Location = New System.Drawing.Point(0, 0)
        Me.pnlNetDisk.Size = New System.Drawing.Size(490, 410)
        Me.pnlMain.Controls.Add(Me.pnlNetDisk)
        Me.lblCommon.Name = "lblCommon"
        Me.lblCommon.Location = New System.Drawing.Point(10, 8)
        Me.lblCommon.Size = New System.Drawing.Size(200, 20)
        Me.lblCommon.Text = "常规"
        Me.pnlCommon.Controls.Add(Me.lblCommon)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox1.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.pnlCommon.Controls.Add(Me.PictureBox1)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Location = New System.Drawing.Point(20, 42)
        Me.lblLanguage.Size = New System.Drawing.Size(90, 20)
        Me.lblLanguage.Text = "语言"
        Me.pnlCommon.Controls.Add(Me.lblLanguage)
        Me.cbxLanguage.Name = "cbxLanguage"
        Me.cbxLanguage.Location = New System.Drawing.Point(120, 40)
        Me.cbxLanguage.Size = New System.Drawing.Size(200, 22)
        Me.pnlCommon.Controls.Add(Me.cbxLanguage)
        Me.rdbExist.Name = "rdbExist"
        Me.rdbExist.Location = New System.Drawing.Point(20, 72)
        Me.rdbExist.Size = New System.Drawing.Size(200, 20)
        Me.rdbExist.Text = "关闭时退出程序"
        Me.pnlCommon.Controls.Add(Me.rdbExist)
        Me.rdbMini.Name = "rdbMini"
        Me.rdbMini.Location = New System.Drawing.Point(230, 72)
        Me.rdbMini.Size = New System.Drawing.Size(240, 20)
        Me.rdbMini.Text = "关闭时最小化到托盘"
        Me.pnlCommon.Controls.Add(Me.rdbMini)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Location = New System.Drawing.Point(20, 96)
        Me.chkRemember.Size = New System.Drawing.Size(440, 20)
        Me.chkRemember.Text = "记住我的选择"
        Me.pnlCommon.Controls.Add(Me.chkRemember)
        Me.cbxLinkIPAPackage.Name = "cbxLinkIPAPackage"
        Me.cbxLinkIPAPackage.Location = New System.Drawing.Point(20, 120)
        Me.cbxLinkIPAPackage.Size = New System.Drawing.Size(440, 20)
        Me.cbxLinkIPAPackage.Text = "关联 ipa 文件"
        Me.pnlCommon.Controls.Add(Me.cbxLinkIPAPackage)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Location = New System.Drawing.Point(10, 152)
        Me.lblFolder.Size = New System.Drawing.Size(200, 20)
        Me.lblFolder.Text = "目录"
        Me.pnlCommon.Controls.Add(Me.lblFolder)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(10, 174)
        Me.PictureBox2.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox2.BackColor = System.Drawing.Color.Silver
        Me.pnlCommon.Controls.Add(Me.PictureBox2)
        Me.lbliTunes.Name = "lbliTunes"
        Me.lbliTunes.Location = New System.Drawing.Point(20, 188)
        Me.lbliTunes.Size = New System.Drawing.Size(110, 20)
        Me.lbliTunes.Text = "iTunes 目录"
        Me.pnlCommon.Controls.Add(Me.lbliTunes)
        Me.txtiTunes.Name = "txtiTunes"
        Me.txtiTunes.Location = New System.Drawing.Point(130, 184)
        Me.txtiTunes.Size = New System.Drawing.Size(270, 24)
        Me.pnlCommon.Controls.Add(Me.txtiTunes)
        Me.btnFolderiTunes.Name = "btnFolderiTunes"
        Me.btnFolderiTunes.Location = New System.Drawing.Point(406, 184)
        Me.btnFolderiTunes.Size = New System.Drawing.Size(70, 24)
        Me.btnFolderiTunes.Text = "浏览"
        Me.pnlCommon.Controls.Add(Me.btnFolderiTunes)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Location = New System.Drawing.Point(20, 220)
        Me.lblOther.Size = New System.Drawing.Size(110, 20)
        Me.lblOther.Text = "其他软件目录"
        Me.pnlCommon.Controls.Add(Me.lblOther)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Location = New System.Drawing.Point(130, 216)
        Me.txtOther.Size = New System.Drawing.Size(270, 24)
        Me.pnlCommon.Controls.Add(Me.txtOther)
        Me.btnFolderOther.Name = "btnFolderOther"
        Me.btnFolderOther.Location = New System.Drawing.Point(406, 216)
        Me.btnFolderOther.Size = New System.Drawing.Size(70, 24)
        Me.btnFolderOther.Text = "浏览"
        Me.pnlCommon.Controls.Add(Me.btnFolderOther)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(20, 252)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "软件下载目录"
        Me.pnlCommon.Controls.Add(Me.Label2)
        Me.txtDownloadSoftFolder.Name = "txtDownloadSoftFolder"
        Me.txtDownloadSoftFolder.Location = New System.Drawing.Point(130, 248)
        Me.txtDownloadSoftFolder.Size = New System.Drawing.Size(270, 24)
        Me.pnlCommon.Controls.Add(Me.txtDownloadSoftFolder)
        Me.btnDownloadSoft.Name = "btnDownloadSoft"
        Me.btnDownloadSoft.Location = New System.Drawing.Point(406, 248)
        Me.btnDownloadSoft.Size = New System.Drawing.Size(70, 24)
        Me.btnDownloadSoft.Text = "浏览"
        Me.pnlCommon.Controls.Add(Me.btnDownloadSoft)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 8)
        Me.Label3.Size = New System.Drawing.Size(300, 20)
        Me.Label3.Text = "音乐下载目录"
        Me.pnlMusic.Controls.Add(Me.Label3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox3.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox3.BackColor = System.Drawing.Color.Silver
        Me.pnlMusic.Controls.Add(Me.PictureBox3)
        Me.txtDownloadMusicFolder.Name = "txtDownloadMusicFolder"
        Me.txtDownloadMusicFolder.Location = New System.Drawing.Point(20, 42)
        Me.txtDownloadMusicFolder.Size = New System.Drawing.Size(380, 24)
        Me.pnlMusic.Controls.Add(Me.txtDownloadMusicFolder)
        Me.btnDownloadMusic.Name = "btnDownloadMusic"
        Me.btnDownloadMusic.Location = New System.Drawing.Point(406, 42)
        Me.btnDownloadMusic.Size = New System.Drawing.Size(70, 24)
        Me.btnDownloadMusic.Text = "浏览"
        Me.pnlMusic.Controls.Add(Me.btnDownloadMusic)
        Me.lvwDetail.Name = "lvwDetail"
        Me.lvwDetail.Location = New System.Drawing.Point(20, 80)
        Me.lvwDetail.Size = New System.Drawing.Size(456, 260)
        Me.pnlMusic.Controls.Add(Me.lvwDetail)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Location = New System.Drawing.Point(20, 350)
        Me.btnAdd.Size = New System.Drawing.Size(70, 26)
        Me.btnAdd.Text = "添加"
        Me.pnlMusic.Controls.Add(Me.btnAdd)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Location = New System.Drawing.Point(96, 350)
        Me.btnDel.Size = New System.Drawing.Size(70, 26)
        Me.btnDel.Text = "删除"
        Me.pnlMusic.Controls.Add(Me.btnDel)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(10, 8)
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.Text = "歌词样式"
        Me.pnlLyrics.Controls.Add(Me.Label4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox4.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox4.BackColor = System.Drawing.Color.Silver
        Me.pnlLyrics.Controls.Add(Me.PictureBox4)
        Me.lblFontFamily.Name = "lblFontFamily"
        Me.lblFontFamily.Location = New System.Drawing.Point(20, 44)
        Me.lblFontFamily.Size = New System.Drawing.Size(60, 20)
        Me.lblFontFamily.Text = "字体"
        Me.pnlLyrics.Controls.Add(Me.lblFontFamily)
        Me.cboFontFamily.Name = "cboFontFamily"
        Me.cboFontFamily.Location = New System.Drawing.Point(90, 40)
        Me.cboFontFamily.Size = New System.Drawing.Size(180, 22)
        Me.pnlLyrics.Controls.Add(Me.cboFontFamily)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Location = New System.Drawing.Point(290, 44)
        Me.lblFontSize.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize.Text = "大小"
        Me.pnlLyrics.Controls.Add(Me.lblFontSize)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Location = New System.Drawing.Point(340, 40)
        Me.cboFontSize.Size = New System.Drawing.Size(80, 22)
        Me.pnlLyrics.Controls.Add(Me.cboFontSize)
        Me.lblFontColor.Name = "lblFontColor"
        Me.lblFontColor.Location = New System.Drawing.Point(20, 76)
        Me.lblFontColor.Size = New System.Drawing.Size(60, 20)
        Me.lblFontColor.Text = "颜色"
        Me.pnlLyrics.Controls.Add(Me.lblFontColor)
        Me.cboFontColor.Name = "cboFontColor"
        Me.cboFontColor.Location = New System.Drawing.Point(90, 72)
        Me.cboFontColor.Size = New System.Drawing.Size(180, 22)
        Me.pnlLyrics.Controls.Add(Me.cboFontColor)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Location = New System.Drawing.Point(10, 104)
        Me.lblColor.Size = New System.Drawing.Size(200, 20)
        Me.lblColor.Text = "描边与背景"
        Me.pnlLyrics.Controls.Add(Me.lblColor)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Location = New System.Drawing.Point(10, 126)
        Me.PictureBox5.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox5.BackColor = System.Drawing.Color.Silver
        Me.pnlLyrics.Controls.Add(Me.PictureBox5)
        Me.chkBolderColor.Name = "chkBolderColor"
        Me.chkBolderColor.Location = New System.Drawing.Point(20, 136)
        Me.chkBolderColor.Size = New System.Drawing.Size(120, 20)
        Me.chkBolderColor.Text = "显示描边"
        Me.pnlLyrics.Controls.Add(Me.chkBolderColor)
        Me.cboBolderColor.Name = "cboBolderColor"
        Me.cboBolderColor.Location = New System.Drawing.Point(150, 134)
        Me.cboBolderColor.Size = New System.Drawing.Size(80, 22)
        Me.pnlLyrics.Controls.Add(Me.cboBolderColor)
        Me.chkBackgroundColor.Name = "chkBackgroundColor"
        Me.chkBackgroundColor.Location = New System.Drawing.Point(250, 136)
        Me.chkBackgroundColor.Size = New System.Drawing.Size(120, 20)
        Me.chkBackgroundColor.Text = "显示背景"
        Me.pnlLyrics.Controls.Add(Me.chkBackgroundColor)
        Me.cboBackgroundColor.Name = "cboBackgroundColor"
        Me.cboBackgroundColor.Location = New System.Drawing.Point(380, 134)
        Me.cboBackgroundColor.Size = New System.Drawing.Size(80, 22)
        Me.pnlLyrics.Controls.Add(Me.cboBackgroundColor)
        Me.lblOpacity.Name = "lblOpacity"
        Me.lblOpacity.Location = New System.Drawing.Point(10, 168)
        Me.lblOpacity.Size = New System.Drawing.Size(200, 20)
        Me.lblOpacity.Text = "透明度"
        Me.pnlLyrics.Controls.Add(Me.lblOpacity)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Location = New System.Drawing.Point(10, 190)
        Me.PictureBox6.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox6.BackColor = System.Drawing.Color.Silver
        Me.pnlLyrics.Controls.Add(Me.PictureBox6)
        Me.lblOpacityFont.Name = "lblOpacityFont"
        Me.lblOpacityFont.Location = New System.Drawing.Point(20, 204)
        Me.lblOpacityFont.Size = New System.Drawing.Size(80, 20)
        Me.lblOpacityFont.Text = "文字"
        Me.pnlLyrics.Controls.Add(Me.lblOpacityFont)
        Me.tkbOpacityFont.Name = "tkbOpacityFont"
        Me.tkbOpacityFont.Location = New System.Drawing.Point(100, 198)
        Me.tkbOpacityFont.Size = New System.Drawing.Size(370, 30)
        Me.pnlLyrics.Controls.Add(Me.tkbOpacityFont)
        Me.lblOpacityBg.Name = "lblOpacityBg"
        Me.lblOpacityBg.Location = New System.Drawing.Point(20, 240)
        Me.lblOpacityBg.Size = New System.Drawing.Size(80, 20)
        Me.lblOpacityBg.Text = "背景"
        Me.pnlLyrics.Controls.Add(Me.lblOpacityBg)
        Me.tkbOpacityBg.Name = "tkbOpacityBg"
        Me.tkbOpacityBg.Location = New System.Drawing.Point(100, 234)
        Me.tkbOpacityBg.Size = New System.Drawing.Size(370, 30)
        Me.pnlLyrics.Controls.Add(Me.tkbOpacityBg)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Location = New System.Drawing.Point(10, 272)
        Me.lblDisplay.Size = New System.Drawing.Size(200, 20)
        Me.lblDisplay.Text = "显示"
        Me.pnlLyrics.Controls.Add(Me.lblDisplay)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Location = New System.Drawing.Point(10, 272)
        Me.lblPreview.Size = New System.Drawing.Size(200, 20)
        Me.lblPreview.Text = "预览"
        Me.pnlLyrics.Controls.Add(Me.lblPreview)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Location = New System.Drawing.Point(10, 294)
        Me.PictureBox7.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox7.BackColor = System.Drawing.Color.Silver
        Me.pnlLyrics.Controls.Add(Me.PictureBox7)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Location = New System.Drawing.Point(20, 302)
        Me.picPreview.Size = New System.Drawing.Size(456, 60)
        Me.pnlLyrics.Controls.Add(Me.picPreview)
        Me.lblSoftUpgrade.Name = "lblSoftUpgrade"
        Me.lblSoftUpgrade.Location = New System.Drawing.Point(10, 8)
        Me.lblSoftUpgrade.Size = New System.Drawing.Size(200, 20)
        Me.lblSoftUpgrade.Text = "软件升级"
        Me.pnlApp.Controls.Add(Me.lblSoftUpgrade)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox8.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox8.BackColor = System.Drawing.Color.Silver
        Me.pnlApp.Controls.Add(Me.PictureBox8)
        Me.chkCheckDeviceAppUpdate.Name = "chkCheckDeviceAppUpdate"
        Me.chkCheckDeviceAppUpdate.Location = New System.Drawing.Point(20, 40)
        Me.chkCheckDeviceAppUpdate.Size = New System.Drawing.Size(440, 20)
        Me.chkCheckDeviceAppUpdate.Text = "检查设备中软件的升级"
        Me.pnlApp.Controls.Add(Me.chkCheckDeviceAppUpdate)
        Me.chkCheckLocalAppUpdate.Name = "chkCheckLocalAppUpdate"
        Me.chkCheckLocalAppUpdate.Location = New System.Drawing.Point(20, 64)
        Me.chkCheckLocalAppUpdate.Size = New System.Drawing.Size(440, 20)
        Me.chkCheckLocalAppUpdate.Text = "检查本地软件的升级"
        Me.pnlApp.Controls.Add(Me.chkCheckLocalAppUpdate)
        Me.rdbAllDirectory.Name = "rdbAllDirectory"
        Me.rdbAllDirectory.Location = New System.Drawing.Point(40, 88)
        Me.rdbAllDirectory.Size = New System.Drawing.Size(200, 20)
        Me.rdbAllDirectory.Text = "所有目录"
        Me.pnlApp.Controls.Add(Me.rdbAllDirectory)
        Me.rdbExceptiTunes.Name = "rdbExceptiTunes"
        Me.rdbExceptiTunes.Location = New System.Drawing.Point(250, 88)
        Me.rdbExceptiTunes.Size = New System.Drawing.Size(220, 20)
        Me.rdbExceptiTunes.Text = "不包括 iTunes 目录"
        Me.pnlApp.Controls.Add(Me.rdbExceptiTunes)
        Me.lblAppList.Name = "lblAppList"
        Me.lblAppList.Location = New System.Drawing.Point(10, 120)
        Me.lblAppList.Size = New System.Drawing.Size(200, 20)
        Me.lblAppList.Text = "软件列表"
        Me.pnlApp.Controls.Add(Me.lblAppList)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Location = New System.Drawing.Point(10, 142)
        Me.PictureBox11.Size = New System.Drawing.Size(470, 1)
        Me.PictureBox11.BackColor = System.Drawing.Color.Silver
        Me.pnlApp.Controls.Add(Me.PictureBox11)
        Me.chkLoadAppIcon.Name = "chkLoadAppIcon"
        Me.chkLoadAppIcon.Location = New System.Drawing.Point(20, 152)
        Me.chkLoadAppIcon.Size = New System.Drawing.Size(440, 20)
        Me.chkLoadAppIcon.Text = "显示软件图标"
        Me.pnlApp.Controls.Add(Me.chkLoadAppIcon)
        Me.gopRecreatePackageTemp.Name = "gopRecreatePackageTemp"
        Me.gopRecreatePackageTemp.Location = New System.Drawing.Point(20, 184)
        Me.gopRecreatePackageTemp.Size = New System.Drawing.Size(456, 130)
        Me.gopRecreatePackageTemp.Text = "重建软件缓存"
        Me.pnlApp.Controls.Add(Me.gopRecreatePackageTemp)
        Me.lblRecreateIPATempDescription.Name = "lblRecreateIPATempDescription"
        Me.lblRecreateIPATempDescription.Location = New System.Drawing.Point(10, 22)
        Me.lblRecreateIPATempDescription.Size = New System.Drawing.Size(436, 40)
        Me.lblRecreateIPATempDescription.Text = "删除软件包的缓存并重新读取所有软件包"
        Me.gopRecreatePackageTemp.Controls.Add(Me.lblRecreateIPATempDescription)
        Me.btnRecreateIPATemp.Name = "btnRecreateIPATemp"
        Me.btnRecreateIPATemp.Location = New System.Drawing.Point(10, 66)
        Me.btnRecreateIPATemp.Size = New System.Drawing.Size(110, 26)
        Me.btnRecreateIPATemp.Text = "重建缓存"
        Me.gopRecreatePackageTemp.Controls.Add(Me.btnRecreateIPATemp)
        Me.lblRecreateMessage.Name = "lblRecreateMessage"
        Me.lblRecreateMessage.Location = New System.Drawing.Point(10, 98)
        Me.lblRecreateMessage.Size = New System.Drawing.Size(436, 20)
        Me.gopRecreatePackageTemp.Controls.Add(Me.lblRecreateMessage)
        Me.gbLocalSoftSetting.Name = "gbLocalSoftSetting"
        Me.gbLocalSoftSetting.Location = New System.Drawing.Point(10, 8)
        Me.gbLocalSoftSetting.Size = New System.Drawing.Size(470, 70)
        Me.gbLocalSoftSetting.Text = "删除旧版本软件"
        Me.pnlSoftRemove.Controls.Add(Me.gbLocalSoftSetting)
        Me.cbHoldiTunesSoft.Name = "cbHoldiTunesSoft"
        Me.cbHoldiTunesSoft.Location = New System.Drawing.Point(10, 20)
        Me.cbHoldiTunesSoft.Size = New System.Drawing.Size(440, 20)
        Me.cbHoldiTunesSoft.Text = "保留 iTunes 目录中的软件"
        Me.gbLocalSoftSetting.Controls.Add(Me.cbHoldiTunesSoft)
        Me.lblcbHoldiTunesSoftDescription.Name = "lblcbHoldiTunesSoftDescription"
        Me.lblcbHoldiTunesSoftDescription.Location = New System.Drawing.Point(28, 42)
        Me.lblcbHoldiTunesSoftDescription.Size = New System.Drawing.Size(430, 20)
        Me.lblcbHoldiTunesSoftDescription.Text = "按目录分别比较版本"
        Me.gbLocalSoftSetting.Controls.Add(Me.lblcbHoldiTunesSoftDescription)
        Me.btnClearLowVersionStartScan.Name = "btnClearLowVersionStartScan"
        Me.btnClearLowVersionStartScan.Location = New System.Drawing.Point(10, 86)
        Me.btnClearLowVersionStartScan.Size = New System.Drawing.Size(100, 26)
        Me.btnClearLowVersionStartScan.Text = "开始扫描"
        Me.pnlSoftRemove.Controls.Add(Me.btnClearLowVersionStartScan)
        Me.lblScanStatus.Name = "lblScanStatus"
        Me.lblScanStatus.Location = New System.Drawing.Point(120, 90)
        Me.lblScanStatus.Size = New System.Drawing.Size(360, 20)
        Me.pnlSoftRemove.Controls.Add(Me.lblScanStatus)
        Me.lvwLowVersionResult.Name = "lvwLowVersionResult"
        Me.lvwLowVersionResult.Location = New System.Drawing.Point(10, 118)
        Me.lvwLowVersionResult.Size = New System.Drawing.Size(470, 230)
        Me.pnlSoftRemove.Controls.Add(Me.lvwLowVersionResult)
        Me.btnClearLowVersion.Name = "btnClearLowVersion"
        Me.btnClearLowVersion.Location = New System.Drawing.Point(10, 356)
        Me.btnClearLowVersion.Size = New System.Drawing.Size(100, 26)
        Me.btnClearLowVersion.Text = "删除旧版本"
        Me.pnlSoftRemove.Controls.Add(Me.btnClearLowVersion)
        Me.lblClearLowVersionStatus.Name = "lblClearLowVersionStatus"
        Me.lblClearLowVersionStatus.Location = New System.Drawing.Point(120, 360)
        Me.lblClearLowVersionStatus.Size = New System.Drawing.Size(360, 20)
        Me.pnlSoftRemove.Controls.Add(Me.lblClearLowVersionStatus)
        Me.lblNetDiskDescription.Name = "lblNetDiskDescription"
        Me.lblNetDiskDescription.Location = New System.Drawing.Point(10, 8)
        Me.lblNetDiskDescription.Size = New System.Drawing.Size(470, 36)
        Me.lblNetDiskDescription.Text = "网盘帐号"
        Me.pnlNetDisk.Controls.Add(Me.lblNetDiskDescription)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Location = New System.Drawing.Point(10, 52)
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.pnlNetDisk.Controls.Add(Me.PictureBox9)
        Me.lbl115.Name = "lbl115"
        Me.lbl115.Location = New System.Drawing.Point(30, 50)
        Me.lbl115.Size = New System.Drawing.Size(200, 20)
        Me.lbl115.Text = "115"
        Me.pnlNetDisk.Controls.Add(Me.lbl115)
        Me.lbl115Account.Name = "lbl115Account"
        Me.lbl115Account.Location = New System.Drawing.Point(20, 80)
        Me.lbl115Account.Size = New System.Drawing.Size(80, 20)
        Me.lbl115Account.Text = "帐号"
        Me.pnlNetDisk.Controls.Add(Me.lbl115Account)
        Me.txt115Account.Name = "txt115Account"
        Me.txt115Account.Location = New System.Drawing.Point(100, 76)
        Me.txt115Account.Size = New System.Drawing.Size(200, 24)
        Me.pnlNetDisk.Controls.Add(Me.txt115Account)
        Me.lbl115Pwd.Name = "lbl115Pwd"
        Me.lbl115Pwd.Location = New System.Drawing.Point(20, 110)
        Me.lbl115Pwd.Size = New System.Drawing.Size(80, 20)
        Me.lbl115Pwd.Text = "密码"
        Me.pnlNetDisk.Controls.Add(Me.lbl115Pwd)
        Me.txt115Pwd.Name = "txt115Pwd"
        Me.txt115Pwd.Location = New System.Drawing.Point(100, 106)
        Me.txt115Pwd.Size = New System.Drawing.Size(200, 24)
        Me.pnlNetDisk.Controls.Add(Me.txt115Pwd)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Location = New System.Drawing.Point(10, 148)
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.pnlNetDisk.Controls.Add(Me.PictureBox10)
        Me.lblDBank.Name = "lblDBank"
        Me.lblDBank.Location = New System.Drawing.Point(30, 146)
        Me.lblDBank.Size = New System.Drawing.Size(200, 20)
        Me.lblDBank.Text = "DBank"
        Me.pnlNetDisk.Controls.Add(Me.lblDBank)
        Me.lblDBankAccount.Name = "lblDBankAccount"
        Me.lblDBankAccount.Location = New System.Drawing.Point(20, 176)
        Me.lblDBankAccount.Size = New System.Drawing.Size(80, 20)
        Me.lblDBankAccount.Text = "帐号"
        Me.pnlNetDisk.Controls.Add(Me.lblDBankAccount)
        Me.txtDBankAccount.Name = "txtDBankAccount"
        Me.txtDBankAccount.Location = New System.Drawing.Point(100, 172)
        Me.txtDBankAccount.Size = New System.Drawing.Size(200, 24)
        Me.pnlNetDisk.Controls.Add(Me.txtDBankAccount)
        Me.lblDBankPwd.Name = "lblDBankPwd"
        Me.lblDBankPwd.Location = New System.Drawing.Point(20, 206)
        Me.lblDBankPwd.Size = New System.Drawing.Size(80, 20)
        Me.lblDBankPwd.Text = "密码"
        Me.pnlNetDisk.Controls.Add(Me.lblDBankPwd)
        Me.txtDBankPwd.Name = "txtDBankPwd"
        Me.txtDBankPwd.Location = New System.Drawing.Point(100, 202)
        Me.txtDBankPwd.Size = New System.Drawing.Size(200, 24)
        Me.pnlNetDisk.Controls.Add(Me.txtDBankPwd)
        For Each radio As tbRadioButton In New tbRadioButton() {Me.btnCommon, Me.btnMusic, Me.btnLyrics, Me.btnApp, Me.btnSoftRemove, Me.btnNetDisk}
            radio.Appearance = System.Windows.Forms.Appearance.Button
            radio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            radio.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Next
        For Each cbo As System.Windows.Forms.ComboBox In New System.Windows.Forms.ComboBox() {Me.cbxLanguage, Me.cboFontFamily, Me.cboFontSize, Me.cboFontColor, Me.cboBolderColor, Me.cboBackgroundColor}
            cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Next
        Me.tkbOpacityFont.Minimum = 0
        Me.tkbOpacityFont.Maximum = 255
        Me.tkbOpacityFont.TickFrequency = 15
        Me.tkbOpacityBg.Minimum = 0
        Me.tkbOpacityBg.Maximum = 255
        Me.tkbOpacityBg.TickFrequency = 15
        Me.lblDisplay.Visible = False
        Me.picPreview.BackColor = System.Drawing.Color.Black
        Me.picPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.colPath.Text = "目录"
        Me.colPath.Width = 260
        Me.colInstruction.Text = "说明"
        Me.colInstruction.Width = 120
        Me.colCount.Text = "数量"
        Me.colCount.Width = 60
        Me.lvwDetail.View = System.Windows.Forms.View.Details
        Me.lvwDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPath, Me.colInstruction, Me.colCount})
        Me.lvwLowVersionResult.View = System.Windows.Forms.View.Details
        Me.lvwLowVersionResult.FullRowSelect = True
        Me.imgLstIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgLstIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.lblRecreateMessage.Visible = False
        Me.btnClearLowVersion.Enabled = False
        Me.btnApply.Enabled = False
        Me.pnlBg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font(Me.Font.FontFamily, 10.0!, System.Drawing.FontStyle.Bold)
        '
        'frmsetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 500)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmsetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Fills the panels from the saved settings; the settings dialog opens on its common panel.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        mIsLoading = True

        LoadLanguage()
        If IniSetting.GetMinizedOnClose() Then
            rdbMini.Checked = True
        Else
            rdbExist.Checked = True
        End If
        chkRemember.Checked = IniSetting.GetRememberOnClose()
        cbxLinkIPAPackage.Checked = IniSetting.GetOpenPkgInstaller()
        txtiTunes.Text = IniSetting.GetiTunesFolder()
        txtOther.Text = IniSetting.GetOtherFolder()
        txtDownloadSoftFolder.Text = IniSettingCommon.GetDownloadSoftFolder()
        txtDownloadMusicFolder.Text = IniSetting.GetDownloadMusicFolder()

        CreateFontList()
        CreateFontSizeList()
        CreateFontColorList()
        setShowBolder()
        setBolderColor()
        setShowBackground()
        setBgcolor()
        setFontOpacity()
        setBgOpacity()

        chkCheckDeviceAppUpdate.Checked = IniSetting.GetCheckDeviceAppUpdate()
        chkCheckLocalAppUpdate.Checked = IniSetting.GetCheckLocalAppUpdate()
        If IniSetting.GetCheckLocalAppUpdateNoIncludeiTunesFolder() Then
            rdbExceptiTunes.Checked = True
        Else
            rdbAllDirectory.Checked = True
        End If
        rdbExceptiTunes.Enabled = chkCheckLocalAppUpdate.Checked
        rdbAllDirectory.Enabled = chkCheckLocalAppUpdate.Checked
        chkLoadAppIcon.Checked = IniSetting.GetLoadAppIcon()
        cbHoldiTunesSoft.Checked = IniSetting.GetHoldiTunesNewSoft()
        inilvwLowVersionResult()

        Dim account As KeyValuePair(Of String, String) = IniSettingCommon.GetUser115Account()
        txt115Account.Text = account.Key
        txt115Pwd.Text = account.Value

        btnCommon.Checked = True
        ShowPanel(PanelShow.Common)
        mIsLoading = False
        _isLoaded = True
        UpdatePreview()
        btnApply.Enabled = False
    End Sub

    Private Sub btnCommon_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnCommon.CheckedChanged
        If btnCommon.Checked Then ShowPanel(PanelShow.Common)
    End Sub

    ''' <summary>
    ''' The music button shows the music panel (the music download folder).
    ''' </summary>
    Private Sub btnMusic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnMusic.CheckedChanged
        If btnMusic.Checked Then ShowPanel(PanelShow.Music)
    End Sub

    ''' <summary>
    ''' The lyrics button shows the lyric style panel with its preview.
    ''' </summary>
    Private Sub btnLyrics_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnLyrics.CheckedChanged
        If btnLyrics.Checked Then
            ShowPanel(PanelShow.Lyrics)
            UpdatePreview()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        SaveSetting()
        ApplyLanguage()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click, btn_close.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A setting was changed by the user: it can be applied.
    ''' </summary>
    Private Sub SettingChanged()
        If mIsLoading Then Return
        mIsChanged = True
        Me.btnApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks the package reader for its list again, so the local software page shows or leaves out
    ''' the package icons as just set.
    ''' </summary>
    Private Sub ReloadAppIconImage()
        Dim appReader As IApplePackageReader = CType(mApplication.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        If appReader IsNot Nothing AndAlso appReader.HadLoad Then
            appReader.Load("SOFT_DB", False)
        End If
    End Sub

    ''' <summary>
    ''' Selects the entry with this text; a text no entry has is put in the box as it is.
    ''' </summary>
    Private Sub SetComboBoxText(ByVal cbo As ComboBox, ByVal text As String)
        Dim index As Integer = cbo.FindStringExact(text)
        If index >= 0 Then
            cbo.SelectedIndex = index
        ElseIf cbo.DropDownStyle <> ComboBoxStyle.DropDownList Then
            cbo.Text = text
        End If
    End Sub

    ''' <summary>
    ''' The colour scheme whose text (in the current language) the font colour box shows.
    ''' </summary>
    Private Function GetColorName(ByVal text As String) As GuiMessageEnum
        Select Case text
            Case Language.GetString("UI_WHITE")
                Return GuiMessageEnum.White
            Case Language.GetString("UI_BLACK")
                Return GuiMessageEnum.Black
            Case Language.GetString("UI_RANDOM_COLOR")
                Return GuiMessageEnum.RandomColor
            Case Language.GetString("UI_ORIGINAL_COLOR")
                Return GuiMessageEnum.OriginalColor
            Case Else
                Return GuiMessageEnum.LightYellow
        End Select
    End Function

    ''' <summary>
    ''' The higher of two versions (the first when they are equal).
    ''' </summary>
    Private Function GetHighVersion(ByVal version1 As String, ByVal version2 As String) As String
        If Common.CompareVer(version1, version2, 4) >= 0 Then
            Return version1
        End If
        Return version2
    End Function

    ''' <summary>
    ''' After a clean-up the dialog can be closed again and a new scan started.
    ''' </summary>
    Private Sub SetButtonState(ByVal canClose As Boolean, ByVal canScan As Boolean)
        btnCancel.Enabled = canClose
        btn_close.Enabled = canClose
        btnOK.Enabled = canClose
        btnClearLowVersionStartScan.Enabled = canScan
    End Sub

End Class
End Namespace
