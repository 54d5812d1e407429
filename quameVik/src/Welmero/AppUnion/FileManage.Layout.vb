Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ' Controls the pieces use and that none of them declares.
    Friend WithEvents btnBack As Welmero.Components.tbButton
    Friend WithEvents btnForward As Welmero.Components.tbButton
    Friend WithEvents btnRename As Welmero.Components.tbButton
    Friend WithEvents btnPreview As Welmero.Components.tbButton
    Friend WithEvents btnWhereIsFile As Welmero.Components.tbButton
    Friend WithEvents btnTouchuan As Welmero.Components.tbButton
    Friend WithEvents btnJiaoliu As Welmero.Components.tbButton
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents lblLoadingtbui As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picFileManage As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSearch As Welmero.Components.tbPanel
    Friend WithEvents pnlTip As Welmero.Components.tbPanel
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMoveTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShowHidden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPreview As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The file page of a connected phone, shown as a tab of the device page: application is the
    ''' main window, device the phone whose files it shows.
    ''' </summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication, ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.New()
        InitializeComponent()

        ' The pieces name the main window and the phone each in their own way; all are set here.
        mApplication = application : _ifApp = application : mainApp = application : iScreen = application
        _app = application : m_App = application
        iPhoneDevice = device : MyDevice = device : iPhone = device : mDevice = device : dev = device
        Me.device = device : _ipDevice = device : iDevice = device : phoneDevice = device
        m_CurrentDevice = device : _Device = device : iPodHelper = device : objDevice = device
        m_Device = device : m_iPhone = device

        ' The pieces' tables, shared where they hold the same things under other names.
        Dim threadsByType As New Dictionary(Of TreeNodeType, System.Threading.Thread)
        DictThread = threadsByType : m_ThreadData = threadsByType : TvThreadState = threadsByType
        Dim threadsByPath As New Dictionary(Of String, System.Threading.Thread)
        ThreadPool = threadsByPath : m_SyncThreadData = threadsByPath : TvThreadRecord = threadsByPath
        m_DicResetImagelist = threadsByPath : mThreadDict = threadsByPath
        Dim sharingApps As New Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
        dicFileSharingPath = sharingApps : mDicLibrary = sharingApps : _fileInfo = sharingApps
        iAppDictionary = sharingApps : fileSharing = sharingApps : m_FileSharingList = sharingApps
        m_DocumentSharingPackageInfos = sharingApps : fileSharingApps = sharingApps
        dicShortCut = New Dictionary(Of Object, Object)
        dicAppNodeName = New Dictionary(Of AppNodeType, String)
        m_CurrentSmsSelList = New List(Of String)
        downloadedPcPaths = New List(Of String)
        listItemPaths = downloadedPcPaths
        mDicTypeGuid = New Dictionary(Of Object, Object)
        voiceMemoTypes = mDicTypeGuid
        FolderNameDictionary = New Dictionary(Of CurrentLevel, String)
        dictIds = New Dictionary(Of SharingAppType, String)
        For Each t As SharingAppType In [Enum].GetValues(GetType(SharingAppType))
            dictIds(t) = ""
        Next
        lastPathByCategory = New Dictionary(Of FileCategory, String)
        For Each t As FileCategory In [Enum].GetValues(GetType(FileCategory))
            lastPathByCategory(t) = ""
        Next
        m_documentSharingAppDisplayName = New Dictionary(Of Welmero.CoreFoundation.FileSharingType, String)
        For Each t As Welmero.CoreFoundation.FileSharingType In [Enum].GetValues(GetType(Welmero.CoreFoundation.FileSharingType))
            m_documentSharingAppDisplayName(t) = t.ToString()
        Next

        ' Where downloaded copies (to open, to preview, app icons) are kept on the PC.
        Dim temp As String = System.IO.Path.Combine(Welmero.CoreFoundation.Folder.TempFolder, "FileManage") & System.IO.Path.DirectorySeparatorChar
        Welmero.CoreFoundation.Folder.CheckFolder(temp)
        mTempDirectory = temp : tempFolderPath = temp : LocalPath = temp : _iconCachePath = temp
        iAppPath = System.IO.Path.Combine(temp, "{0}") & System.IO.Path.DirectorySeparatorChar

        ' Nothing stored to apply yet (see LoadView / OnAfterSelect).
        current_ZyTileView = View.Tile : m_documentListView = View.Tile
        _pluralFormat = "{0}"
        _deleteConfirmFormat = Language.GetString("filemanage_delete_confirm")
        iTunesFileSharingKey = "iTunesFileSharing"
        minColumnWidth = 120
        canIsExpand = True
        currentRootPath = ""
        currentNodePath = "/" : lastNodePath = "/"
        InitImageLists()
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        ' Image lists of the tree and the lists.
        Me.imlSmall = New ImageList(Me.components)
        Me.imlLarge = New ImageList(Me.components)
        Me.imlDocumentSmall = New ImageList(Me.components)

        ' Context menus.
        Me.munOperate = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiOpen = New ToolStripMenuItem()
        Me.tsmiOpenFile = New ToolStripMenuItem()
        Me.tsmiOpenFolder = New ToolStripMenuItem()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.tsmiUploadToPhone = New ToolStripMenuItem()
        Me.tsmiUploadFile = New ToolStripMenuItem()
        Me.tsmiUploadDirectory = New ToolStripMenuItem()
        Me.tsmiCopyFromPC = New ToolStripMenuItem()
        Me.tsmiDownLoadToPC = New ToolStripMenuItem()
        Me.tssl1 = New ToolStripSeparator()
        Me.tsmiNewFolder = New ToolStripMenuItem()
        Me.tsmiRename = New ToolStripMenuItem()
        Me.tsmiDelete = New ToolStripMenuItem()
        Me.tsmiMoveTo = New ToolStripMenuItem()
        Me.tssl2 = New ToolStripSeparator()
        Me.tsmiCopyPath = New ToolStripMenuItem()
        Me.tsmiAddToMyFavorite = New ToolStripMenuItem()
        Me.tsmiSnapshot = New ToolStripMenuItem()
        Me.tsmiShareToWeiBo = New ToolStripMenuItem()
        Me.tsmiPreview = New ToolStripMenuItem()
        Me.tssl3 = New ToolStripSeparator()
        Me.tsmiSelectAll = New ToolStripMenuItem()
        Me.tsmiSelectInv = New ToolStripMenuItem()
        Me.tsmiSelectNone = New ToolStripMenuItem()
        Me.ttss4 = New ToolStripSeparator()
        Me.tsmiRefresh = New ToolStripMenuItem()
        Me.tssl5 = New ToolStripSeparator()
        Me.tsmiProperty = New ToolStripMenuItem()
        Me.tsmiShowHidden = New ToolStripMenuItem()
        Me.munOperate.Items.AddRange(New ToolStripItem() {Me.tsmiOpen, Me.tsmiOpenFile, Me.tsmiOpenFolder, Me.ToolStripSeparator1, _
            Me.tsmiUploadToPhone, Me.tsmiUploadFile, Me.tsmiUploadDirectory, Me.tsmiCopyFromPC, Me.tsmiDownLoadToPC, Me.tssl1, _
            Me.tsmiNewFolder, Me.tsmiRename, Me.tsmiDelete, Me.tsmiMoveTo, Me.tssl2, Me.tsmiCopyPath, Me.tsmiAddToMyFavorite, _
            Me.tsmiSnapshot, Me.tsmiShareToWeiBo, Me.tsmiPreview, Me.tssl3, Me.tsmiSelectAll, Me.tsmiSelectInv, Me.tsmiSelectNone, _
            Me.ttss4, Me.tsmiRefresh, Me.tssl5, Me.tsmiProperty, Me.tsmiShowHidden})
        ' These items have no work in this page: they are kept for their texts only.
        Me.tsmiMoveTo.Visible = False : Me.tsmiProperty.Visible = False : Me.tsmiShowHidden.Visible = False
        Me.tsmiOpenFolder.Visible = False

        Me.munSearch = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiSearchFolder = New ToolStripMenuItem()
        Me.tsmiSearchFolderTop = New ToolStripMenuItem()
        Me.tsmiSearchApp = New ToolStripMenuItem()
        Me.tsmiSearchFolder.CheckOnClick = True : Me.tsmiSearchFolder.Checked = True
        Me.tsmiSearchFolderTop.CheckOnClick = True
        Me.tsmiSearchApp.CheckOnClick = True
        Me.munSearch.Items.AddRange(New ToolStripItem() {Me.tsmiSearchFolder, Me.tsmiSearchFolderTop, Me.tsmiSearchApp})

        Me.munUpload = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.menuUploadFiles = New ToolStripMenuItem()
        Me.menuUploadFolder = New ToolStripMenuItem()
        Me.munUpload.Items.AddRange(New ToolStripItem() {Me.menuUploadFiles, Me.menuUploadFolder})

        ' Tool bar.
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.btnBack = NewToolButton("btnBack", My.Resources.FileManage_UpLevel)
        Me.btnForward = NewToolButton("btnForward", My.Resources.FileManage_UpLevel)
        Me.btnGoUp = NewToolButton("btnGoUp", My.Resources.FileManage_UpLevel)
        Me.btnUpload = NewToolButton("btnUpload", My.Resources.FileManage_Upload)
        Me.btnDownload = NewToolButton("btnDownload", My.Resources.FileManage_Download)
        Me.btnDelete = NewToolButton("btnDelete", My.Resources.FileManage_Delete)
        Me.btnNewFolder = NewToolButton("btnNewFolder", My.Resources.FileManage_AddNewFolder)
        Me.btnRename = NewToolButton("btnRename", My.Resources.FileManage_Rename)
        Me.btnRefresh = NewToolButton("btnRefresh", My.Resources.btn_refresh)
        Me.btnGoToPath = NewToolButton("btnGoToPath", My.Resources.FileManage_GoToPath)
        Me.btnShowPic = NewToolButton("btnShowPic", Nothing)
        Me.btnPreview = NewToolButton("btnPreview", Nothing)
        Me.btnShareToWeiBo = NewToolButton("btnShareToWeiBo", Nothing)
        Me.btnWhereIsFile = NewToolButton("btnWhereIsFile", Nothing)
        Me.btnShowTree = NewToolButton("btnShowTree", My.Resources.FileManage_WindowsSplit)
        Me.btnSwitchView = New Welmero.Components.tbRadioButton()
        Me.btnSwitchView.Name = "btnSwitchView"
        Me.btnSwitchView.AutoCheck = False
        Me.btnSwitchView.Appearance = Appearance.Button
        Me.btnSwitchView.Image = My.Resources.FileManage_SwitchView
        Me.btnSwitchView.Size = New Size(28, 26)
        Me.tbSearch = New Welmero.Components.tbSearch()
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.ShowMore = True
        Me.tbSearch.Size = New Size(170, 23)
        Me.tbSearch.Dock = DockStyle.Right
        Me.btnSearchCancel = NewToolButton("btnSearchCancel", Nothing)
        Me.btnSearchCancel.Visible = False
        Me.btnSearchCancel.Dock = DockStyle.Right
        Me.picSearch = New PictureBox()
        Me.picSearch.Name = "picSearch"
        Me.picSearch.Size = New Size(20, 26)
        Me.picSearch.Dock = DockStyle.Right
        Me.picSearch.Image = My.Resources.FileManage_Loading
        Me.picSearch.Visible = False
        Me.lblSearch = New Label()
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Visible = False
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Dock = DockStyle.Top
        Me.pnlTop.Height = 32
        Me.pnlTop.Padding = New Padding(2, 3, 2, 3)
        Dim toolButtons As Control() = {Me.btnBack, Me.btnForward, Me.btnGoUp, Me.btnUpload, Me.btnDownload, Me.btnDelete, Me.btnNewFolder, _
            Me.btnRename, Me.btnRefresh, Me.btnGoToPath, Me.btnShowPic, Me.btnPreview, Me.btnShareToWeiBo, Me.btnWhereIsFile, Me.btnShowTree, Me.btnSwitchView}
        Me.btnBack.Visible = False : Me.btnForward.Visible = False
        Me.btnShowPic.Visible = False : Me.btnPreview.Visible = False : Me.btnShareToWeiBo.Visible = False : Me.btnWhereIsFile.Visible = False
        Dim toolFlow As New FlowLayoutPanel()
        toolFlow.Dock = DockStyle.Fill
        toolFlow.WrapContents = False
        toolFlow.Margin = New Padding(0)
        toolFlow.Controls.AddRange(toolButtons)
        Me.pnlTop.Controls.Add(toolFlow)
        Me.pnlTop.Controls.Add(Me.lblSearch)
        Me.pnlTop.Controls.Add(Me.picSearch)
        Me.pnlTop.Controls.Add(Me.btnSearchCancel)
        Me.pnlTop.Controls.Add(Me.tbSearch)

        ' The path to go to.
        Me.pnlJumpTo = New Welmero.Components.tbPanel()
        Me.Label1 = New Label()
        Me.txtGoToPath = New Welmero.Components.tbSearch()
        Me.btnGoToPathClose = NewToolButton("btnGoToPathClose", My.Resources.FileManage_Close)
        Me.pnlJumpTo.Name = "pnlJumpTo"
        Me.pnlJumpTo.Dock = DockStyle.Top
        Me.pnlJumpTo.Height = 30
        Me.pnlJumpTo.Visible = False
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(4, 8)
        Me.txtGoToPath.Name = "txtGoToPath"
        Me.txtGoToPath.Location = New Point(80, 3)
        Me.txtGoToPath.Size = New Size(400, 23)
        Me.btnGoToPathClose.Location = New Point(486, 3)
        Me.pnlJumpTo.Controls.AddRange(New Control() {Me.Label1, Me.txtGoToPath, Me.btnGoToPathClose})

        ' The folder shown.
        Me.lblFilePath = New Welmero.Components.tbLabel()
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Dock = DockStyle.Top
        Me.lblFilePath.Height = 22
        Me.lblFilePath.AutoEllipsis = True
        Me.lblFilePath.TextAlign = ContentAlignment.MiddleLeft
        Me.lblAddress = New Label()
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Visible = False
        Me.pic_Review = New PictureBox()
        Me.pic_Review.Name = "pic_Review"
        Me.pic_Review.Visible = False

        ' Where the lists and the panels of the document page lie.
        Me.pnl_Container = New Welmero.Components.tbPanel()
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Dock = DockStyle.Fill
        Me.pnl_Container.ContextMenuStrip = Me.munOperate

        ' Progress of a transfer.
        Me.pnlShowProgress = New Welmero.Components.tbPanel()
        Me.pbarShowProgress = New Welmero.Components.tbProgressBar()
        Me.lblCurrentFile = New Welmero.Components.tbLabel()
        Me.lblTransSize = New Welmero.Components.tbLabel()
        Me.btnAbrot = NewToolButton("btnAbrot", My.Resources.btn_abort)
        Me.pnlShowProgress.Name = "pnlShowProgress"
        Me.pnlShowProgress.Dock = DockStyle.Bottom
        Me.pnlShowProgress.Height = 50
        Me.pnlShowProgress.Visible = False
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Location = New Point(8, 4)
        Me.lblCurrentFile.Size = New Size(500, 18)
        Me.pbarShowProgress.Name = "pbarShowProgress"
        Me.pbarShowProgress.Location = New Point(8, 24)
        Me.pbarShowProgress.Size = New Size(400, 14)
        Me.lblTransSize.Name = "lblTransSize"
        Me.lblTransSize.Location = New Point(416, 22)
        Me.lblTransSize.Size = New Size(200, 18)
        Me.btnAbrot.Location = New Point(620, 18)
        Me.pnlShowProgress.Controls.AddRange(New Control() {Me.lblCurrentFile, Me.pbarShowProgress, Me.lblTransSize, Me.btnAbrot})

        ' The panels of the document (file sharing) page.
        Me.pnltbTuiBackground = New Panel()
        Me.pnltbTui = New Welmero.Components.tbPanel()
        Me.lblGettbTui = New Label()
        Me.lbltbTuiDescription = New Label()
        Me.lbltbTuiTitle = New Label()
        Me.btnChecktbTui = NewToolButton("btnChecktbTui", Nothing)
        Me.btnGettbTui = NewToolButton("btnGettbTui", My.Resources.FileManage_Download)
        Me.lblMessage = New Label()
        Me.lbltbTui = New Label()
        Me.PictbTui = New PictureBox()
        Me.pnlDocument = New Welmero.Components.tbPanel()
        Me.lblNoInstallAppDescription = New Label()
        Me.btnReCheck = NewToolButton("btnReCheck", Nothing)
        Me.lblNoInstallDocumentApp = New Label()
        Me.picDocumentAppIcon = New PictureBox()
        Me.lblDownloadApp = New Label()
        Me.btnDownloadApp = NewToolButton("btnDownloadApp", My.Resources.FileManage_Download)
        Me.btnGetDocumentApp = NewToolButton("btnGetDocumentApp", My.Resources.FileManage_Download)
        Me.pnlLoading = New Welmero.Components.tbPanel()
        Me.lblLoadingDocumentSharing = New Label()
        Me.picLoading = New PictureBox()
        Me.lblLoading = New Label()
        Me.lblLoadingtbui = New Label()
        Me.pnlDeviceVersionIsTooLow = New Welmero.Components.tbPanel()
        Me.lblDeviceVersionIsTooLow = New Label()
        Me.picDeviceVersionIsTooLow = New PictureBox()
        Me.pnlLoadAfcFailure = New Welmero.Components.tbPanel()
        Me.lblLoadAfcFailure = New Label()
        Me.btnReloadDocFileSharing = NewToolButton("btnReloadDocFileSharing", My.Resources.btn_refresh)
        Me.pnltbTuiBackground.Name = "pnltbTuiBackground"
        Me.pnltbTuiBackground.Dock = DockStyle.Fill
        Me.pnltbTuiBackground.BackColor = Color.White
        Me.pnltbTuiBackground.Visible = False
        For Each p As Control In New Control() {Me.pnltbTui, Me.pnlDocument, Me.pnlLoading, Me.pnlDeviceVersionIsTooLow, Me.pnlLoadAfcFailure}
            p.Dock = DockStyle.Fill
            p.Visible = False
        Next
        Me.pnltbTui.Name = "pnltbTui"
        Me.PictbTui.Location = New Point(30, 30) : Me.PictbTui.Size = New Size(75, 75)
        Me.lbltbTuiTitle.Location = New Point(120, 30) : Me.lbltbTuiTitle.AutoSize = True
        Me.lbltbTuiDescription.Location = New Point(120, 56) : Me.lbltbTuiDescription.Size = New Size(420, 40)
        Me.lbltbTui.Location = New Point(120, 100) : Me.lbltbTui.AutoSize = True
        Me.btnGettbTui.Location = New Point(360, 96)
        Me.lblGettbTui.Location = New Point(120, 130) : Me.lblGettbTui.AutoSize = True : Me.lblGettbTui.Cursor = Cursors.Hand
        Me.btnChecktbTui.Location = New Point(120, 156)
        Me.lblMessage.Location = New Point(120, 190) : Me.lblMessage.AutoSize = True
        Me.pnltbTui.Controls.AddRange(New Control() {Me.PictbTui, Me.lbltbTuiTitle, Me.lbltbTuiDescription, Me.lbltbTui, Me.btnGettbTui, Me.lblGettbTui, Me.btnChecktbTui, Me.lblMessage})
        Me.pnlDocument.Name = "pnlDocument"
        Me.picDocumentAppIcon.Location = New Point(30, 30) : Me.picDocumentAppIcon.Size = New Size(75, 75)
        Me.lblNoInstallDocumentApp.Location = New Point(120, 30) : Me.lblNoInstallDocumentApp.AutoSize = True
        Me.lblNoInstallAppDescription.Location = New Point(120, 56) : Me.lblNoInstallAppDescription.Size = New Size(420, 40)
        Me.lblDownloadApp.Location = New Point(120, 100) : Me.lblDownloadApp.AutoSize = True : Me.lblDownloadApp.Cursor = Cursors.Hand
        Me.btnDownloadApp.Location = New Point(360, 96)
        Me.btnGetDocumentApp.Location = New Point(120, 130)
        Me.btnReCheck.Location = New Point(220, 130)
        Me.pnlDocument.Controls.AddRange(New Control() {Me.picDocumentAppIcon, Me.lblNoInstallDocumentApp, Me.lblNoInstallAppDescription, Me.lblDownloadApp, Me.btnDownloadApp, Me.btnGetDocumentApp, Me.btnReCheck})
        Me.pnlLoading.Name = "pnlLoading"
        Me.picLoading.Location = New Point(30, 30) : Me.picLoading.Size = New Size(32, 32) : Me.picLoading.Image = My.Resources.FileManage_Loading
        Me.lblLoadingDocumentSharing.Location = New Point(70, 38) : Me.lblLoadingDocumentSharing.AutoSize = True
        Me.lblLoading.Location = New Point(70, 60) : Me.lblLoading.AutoSize = True
        Me.lblLoadingtbui.Location = New Point(70, 80) : Me.lblLoadingtbui.AutoSize = True : Me.lblLoadingtbui.Visible = False
        Me.pnlLoading.Controls.AddRange(New Control() {Me.picLoading, Me.lblLoadingDocumentSharing, Me.lblLoading, Me.lblLoadingtbui})
        Me.pnlDeviceVersionIsTooLow.Name = "pnlDeviceVersionIsTooLow"
        Me.picDeviceVersionIsTooLow.Location = New Point(30, 30) : Me.picDeviceVersionIsTooLow.Size = New Size(32, 32)
        Me.lblDeviceVersionIsTooLow.Location = New Point(70, 38) : Me.lblDeviceVersionIsTooLow.AutoSize = True
        Me.pnlDeviceVersionIsTooLow.Controls.AddRange(New Control() {Me.picDeviceVersionIsTooLow, Me.lblDeviceVersionIsTooLow})
        Me.pnlLoadAfcFailure.Name = "pnlLoadAfcFailure"
        Me.lblLoadAfcFailure.Location = New Point(30, 38) : Me.lblLoadAfcFailure.AutoSize = True
        Me.btnReloadDocFileSharing.Location = New Point(30, 64)
        Me.pnlLoadAfcFailure.Controls.AddRange(New Control() {Me.lblLoadAfcFailure, Me.btnReloadDocFileSharing})
        Me.pnltbTuiBackground.Controls.AddRange(New Control() {Me.pnltbTui, Me.pnlDocument, Me.pnlLoading, Me.pnlDeviceVersionIsTooLow, Me.pnlLoadAfcFailure})

        ' Choosing another app to open documents with.
        Me.plnSelectOtherApp = New Welmero.Components.tbPanel()
        Me.pnlTitle = New Welmero.Components.tbPanel()
        Me.lblOtherAppTitle = New Welmero.Components.tbLabel()
        Me.btnCloseAppPanel = NewToolButton("btnCloseAppPanel", My.Resources.FileManage_Close)
        Me.mListViewiAppList = New Welmero.Components.tbScrollBarListview()
        Me.TbPanel1 = New Welmero.Components.tbPanel()
        Me.txtSearchApp = New Welmero.Components.tbSearch()
        Me.pnlUserOtherAppBotton = New Panel()
        Me.btnUseOtherApp = NewToolButton("btnUseOtherApp", My.Resources.FileManage_OtherApp)
        Me.btnCancelSelect = NewToolButton("btnCancelSelect", Nothing)
        Me.plnSelectOtherApp.Name = "plnSelectOtherApp"
        Me.plnSelectOtherApp.Dock = DockStyle.Fill
        Me.plnSelectOtherApp.Visible = False
        Me.pnlTitle.Dock = DockStyle.Top : Me.pnlTitle.Height = 40
        Me.lblOtherAppTitle.Location = New Point(8, 4) : Me.lblOtherAppTitle.AutoSize = True
        Me.btnCloseAppPanel.Dock = DockStyle.Right
        Me.pnlTitle.Controls.AddRange(New Control() {Me.lblOtherAppTitle, Me.btnCloseAppPanel})
        Me.TbPanel1.Dock = DockStyle.Top : Me.TbPanel1.Height = 30
        Me.txtSearchApp.Location = New Point(8, 3)
        Me.TbPanel1.Controls.Add(Me.txtSearchApp)
        Me.mListViewiAppList.Dock = DockStyle.Fill
        Me.pnlUserOtherAppBotton.Dock = DockStyle.Bottom : Me.pnlUserOtherAppBotton.Height = 34
        Me.btnUseOtherApp.Location = New Point(320, 130)
        Me.pnlDocument.Controls.Add(Me.btnUseOtherApp)
        Me.btnCancelSelect.Dock = DockStyle.Right
        Me.pnlUserOtherAppBotton.Controls.Add(Me.btnCancelSelect)
        Me.plnSelectOtherApp.Controls.AddRange(New Control() {Me.mListViewiAppList, Me.TbPanel1, Me.pnlTitle, Me.pnlUserOtherAppBotton})

        ' A tip over the list.
        Me.pnlTip = New Welmero.Components.tbPanel()
        Me.pnlTip.Name = "pnlTip"
        Me.pnlTip.Dock = DockStyle.Top
        Me.pnlTip.Height = 26
        Me.pnlTip.Visible = False
        Me.pnlSearch = New Welmero.Components.tbPanel()
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Visible = False

        Me.pnl_Container.Controls.AddRange(New Control() {Me.pnltbTuiBackground, Me.plnSelectOtherApp, Me.pnlShowProgress})

        ' The status line.
        Me.pnlBottom = New Welmero.Components.tbPanel()
        Me.lblTotalCount = New Welmero.Components.tbLabel()
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Dock = DockStyle.Bottom
        Me.pnlBottom.Height = 24
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Dock = DockStyle.Fill
        Me.lblTotalCount.TextAlign = ContentAlignment.MiddleLeft
        Me.pnlBottom.Controls.Add(Me.lblTotalCount)

        ' The right side: tool bar, path, lists.
        Me.pnlRight = New Welmero.Components.tbPanel()
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Dock = DockStyle.Fill
        Me.pnlRight.Margin = New Padding(0)
        Me.pnlRight.Controls.AddRange(New Control() {Me.pnl_Container, Me.pnlTip, Me.lblFilePath, Me.pnlJumpTo, Me.pnlTop, Me.pnlBottom})

        ' The left side: the two trees and the tabs that switch them.
        Me.pnlLeft = New Panel()
        Me.btnFolderManage = New Welmero.Components.tbRadioButton()
        Me.btnDocumentManage = New Welmero.Components.tbRadioButton()
        Me.tvwLeft = New TreeView()
        Me.tvwLeftDocument = New TreeView()
        Me.picFileManage = New PictureBox()
        Me.btnTouchuan = NewToolButton("btnTouchuan", Nothing)
        Me.btnJiaoliu = NewToolButton("btnJiaoliu", Nothing)
        Me.Label2 = New Label()
        Me.btnTouchuan.Visible = False : Me.btnJiaoliu.Visible = False : Me.Label2.Visible = False
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Dock = DockStyle.Fill
        Me.pnlLeft.Margin = New Padding(0)
        Dim tabs As New Panel()
        tabs.Dock = DockStyle.Top
        tabs.Height = 30
        Me.btnDocumentManage.Name = "btnDocumentManage"
        Me.btnFolderManage.Name = "btnFolderManage"
        For Each b As Welmero.Components.tbRadioButton In New Welmero.Components.tbRadioButton() {Me.btnDocumentManage, Me.btnFolderManage}
            b.Appearance = Appearance.Button
            b.TextAlign = ContentAlignment.MiddleCenter
            b.Size = New Size(96, 28)
        Next
        Me.btnDocumentManage.Location = New Point(0, 1)
        Me.btnFolderManage.Location = New Point(96, 1)
        Me.picFileManage.Size = New Size(16, 16)
        Me.picFileManage.Visible = False
        tabs.Controls.AddRange(New Control() {Me.btnDocumentManage, Me.btnFolderManage, Me.picFileManage, Me.btnTouchuan, Me.btnJiaoliu, Me.Label2})
        For Each t As TreeView In New TreeView() {Me.tvwLeft, Me.tvwLeftDocument}
            t.Dock = DockStyle.Fill
            t.HideSelection = False
            t.BorderStyle = BorderStyle.None
            t.ImageList = Me.imlSmall
        Next
        Me.tvwLeft.Name = "tvwLeft"
        Me.tvwLeftDocument.Name = "tvwLeftDocument"
        Me.tvwLeftDocument.ImageList = Me.imlDocumentSmall
        Me.pnlLeft.Controls.AddRange(New Control() {Me.tvwLeft, Me.tvwLeftDocument, tabs})

        Me.Spliter1 = New Panel()
        Me.Spliter1.Name = "Spliter1"
        Me.Spliter1.Dock = DockStyle.Fill
        Me.Spliter1.Margin = New Padding(0)
        Me.Spliter1.BackColor = Color.FromArgb(200, 200, 200)
        Me.Spliter1.Cursor = Cursors.VSplit
        Me.Spliter2 = New Panel()
        Me.Spliter2.Name = "Spliter2"
        Me.Spliter2.Location = New Point(1, 0)
        Me.Spliter2.Size = New Size(1, 10)
        Me.Spliter1.Controls.Add(Me.Spliter2)

        Me.tlpMain = New TableLayoutPanel()
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.Dock = DockStyle.Fill
        Me.tlpMain.Margin = New Padding(0)
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.RowCount = 1
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 192.0!))
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 3.0!))
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnlLeft, 0, 0)
        Me.tlpMain.Controls.Add(Me.Spliter1, 1, 0)
        Me.tlpMain.Controls.Add(Me.pnlRight, 2, 0)

        Me.timerSelectDocumentNode = New Timer(Me.components)
        Me.timerSelectDocumentNode.Interval = 200
        Me.bgwGetiTunesSharingAppList = New System.ComponentModel.BackgroundWorker()

        Me.ClientSize = New Size(860, 560)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.BackColor = Color.White
        Me.Name = "FileManage"
        Me.Controls.Add(Me.tlpMain)
        Me.ResumeLayout(False)

        ' The work of the buttons and menu items that none of the pieces hands on.
        AddHandler Me.btnUpload.Click, AddressOf btnUpload_Click
        AddHandler Me.menuUploadFolder.Click, AddressOf tsmiUploadToPhone_Click
        AddHandler Me.tsmiUploadDirectory.Click, AddressOf tsmiUploadToPhone_Click
        AddHandler Me.tsmiUploadFile.Click, AddressOf menuUploadFiles_Click
        AddHandler Me.btnDownload.Click, AddressOf tsmiDownLoadToPC_Click
        AddHandler Me.btnDelete.Click, AddressOf btnDelete_Click
        AddHandler Me.tsmiDelete.Click, AddressOf Delete_Click
        AddHandler Me.btnNewFolder.Click, AddressOf MakeFolder_Click
        AddHandler Me.tsmiNewFolder.Click, AddressOf MakeFolder_Click
        AddHandler Me.btnRename.Click, AddressOf Rename_Click
        AddHandler Me.btnGoUp.Click, AddressOf btnGoUp_Click
        AddHandler Me.btnBack.Click, AddressOf btnBack_Click
        AddHandler Me.btnForward.Click, AddressOf btnForward_Click
        AddHandler Me.btnGoToPath.Click, AddressOf btnJumpTo_Click
        AddHandler Me.btnGoToPathClose.Click, AddressOf tmpPanel_Click
        AddHandler Me.btnSwitchView.Click, AddressOf btnSwitchView_Click
        AddHandler Me.btnShowTree.Click, AddressOf PackUnpack
        AddHandler Me.btnShareToWeiBo.Click, AddressOf _PublicToWeiboClickHander
        AddHandler Me.tsmiShareToWeiBo.Click, AddressOf _SingWeiBoClickHander
        AddHandler Me.btnPreview.Click, AddressOf btnShowPic_Click
        AddHandler Me.tsmiPreview.Click, AddressOf btnShowPic_Click
        AddHandler Me.tsmiOpen.Click, AddressOf btnOpen_Click
        AddHandler Me.tsmiOpenFile.Click, AddressOf btnOpen_Click
        AddHandler Me.tsmiCopyFromPC.Click, AddressOf PasteFromClipboard_Click
        AddHandler Me.tsmiSnapshot.Click, AddressOf ExportFolder_Click
        AddHandler Me.tsmiSelectAll.Click, AddressOf tsmiSelectAll_Click
        AddHandler Me.tsmiSelectInv.Click, AddressOf tsmiSelectInv_Click
        AddHandler Me.tbSearch.KeyDown, AddressOf SearchText_KeyDown
        AddHandler Me.tbSearch.SearchTypeClick, AddressOf btnSearch_Click
        AddHandler Me.btnSearchCancel.Click, AddressOf btnCancelSearch_Click
        AddHandler Me.btnFolderManage.CheckedChanged, AddressOf btnFolderManage_CheckedChanged
        AddHandler Me.btnDocumentManage.CheckedChanged, AddressOf btnDocumentManage_CheckedChanged
        AddHandler Me.tvwLeft.AfterExpand, AddressOf tvwLeftDocument_AfterExpand
        AddHandler Me.btnReloadDocFileSharing.Click, AddressOf ReloadSharingApps_Click
        AddHandler Me.btnCloseAppPanel.Click, AddressOf btnCloseAppPanel_Click
        AddHandler Me.btnCancelSelect.Click, AddressOf btnCloseAppPanel_Click
        AddHandler Me.btnReCheck.Click, AddressOf ReloadSharingApps_Click
        AddHandler Me.btnAbrot.Click, AddressOf btnAbrot_Click
        AddHandler Me.pnlTip.Click, AddressOf btnCloseTip_Click
        AddHandler Me.bgwGetiTunesSharingAppList.DoWork, AddressOf bgwGetiTunesSharingAppList_DoWork
        AddHandler Me.bgwGetiTunesSharingAppList.RunWorkerCompleted, AddressOf bgwGetiTunesSharingAppList_RunWorkerCompleted
    End Sub

    Private Function NewToolButton(ByVal name As String, ByVal icon As Image) As Welmero.Components.tbButton
        Dim b As New Welmero.Components.tbButton()
        b.Name = name
        b.tbIconImage = icon
        b.Size = New Size(If(icon Is Nothing, 64, 72), 26)
        b.Padding = New Padding(3, 2, 3, 2)
        b.Margin = New Padding(1, 0, 1, 0)
        b.tbAutoSizeEx = True
        b.BackColor = Color.Transparent
        Return b
    End Function

End Class
End Namespace
