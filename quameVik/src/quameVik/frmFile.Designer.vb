Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFile
    Inherits quameVik.frmFileBase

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

    'NOTE: the file screen's controls, made in their plainest form: the left tree, the splitters,
    'the right side with its tool bar, path box, list area (its notice panels hidden until used),
    'progress and status rows, and the three menus.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.Spliter2 = New System.Windows.Forms.Panel()
        Me.Spliter1 = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.tvwLeft = New Welmero.Components.tbTreeViewEx()
        Me.pnlRight = New Welmero.Components.tbPanel()
        Me.pnlFilePath = New Welmero.Components.tbPanel()
        Me.pnl_Container = New Welmero.Components.tbPanel()
        Me.pnlControl = New Welmero.Components.tbPanel()
        Me.txtSearchFile = New Welmero.Components.tbSearch()
        Me.btnGoUp = New Welmero.Components.tbButton()
        Me.btnRefresh = New Welmero.Components.tbButton()
        Me.btnExport = New Welmero.Components.tbButton()
        Me.btnDelete = New Welmero.Components.tbButton()
        Me.btnUpload = New Welmero.Components.tbButton()
        Me.btnNewFolder = New Welmero.Components.tbButton()
        Me.imlSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imlLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.tsmiCopyPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssl1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiUploadToPhone = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUploadDirectory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDownLoadToPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssl2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSnapshot = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssl3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAddToMyFavorite = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShareToWeiBo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssl5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyFromPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUploadFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUploadFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchFolderTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlDocumentSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.btnUseOtherApp = New Welmero.Components.tbButton()
        Me.bgwGetiTunesSharingAppList = New System.ComponentModel.BackgroundWorker()
        Me.timerSelectDocumentNode = New System.Windows.Forms.Timer(Me.components)
        Me.pnlShowProgress = New Welmero.Components.tbPanel()
        Me.btnAbrot = New Welmero.Components.tbButton()
        Me.lblCurrentFile = New Welmero.Components.tbLabel()
        Me.btnViewList = New Welmero.Components.tbRadioButton()
        Me.btnViewLargeIcon = New Welmero.Components.tbRadioButton()
        Me.txtFilePath = New Welmero.Components.tbTextBoxPath()
        Me.lblBottomMessage = New Welmero.Components.tbLabel()
        Me.pnltbTuiBackground = New System.Windows.Forms.Panel()
        Me.pnlDocument = New Welmero.Components.tbPanel()
        Me.pnlFileSharingBrowser = New Welmero.Components.tbPanel()
        Me.panelFileSearch = New Welmero.Components.tbPanel()
        Me.lblNoInstallAppDownloadCydia = New System.Windows.Forms.Label()
        Me.lsvNotPaireFile = New Welmero.Components.tbListView()
        Me.lsvFailedPair = New Welmero.Components.tbListView()
        Me.btnReCheck = New Welmero.Components.tbButton()
        Me.lblDownloadApp = New System.Windows.Forms.Label()
        Me.lblNoInstallAppDescription = New System.Windows.Forms.Label()
        Me.picDocumentAppIcon = New System.Windows.Forms.PictureBox()
        Me.btnDownloadApp = New Welmero.Components.tbButton()
        Me.pnlLoadAfcFailure = New Welmero.Components.tbPanel()
        Me.btnReloadDocFileSharing = New Welmero.Components.tbButton()
        Me.lblLoadAfcFailure = New System.Windows.Forms.Label()
        Me.pnlDeviceVersionIsTooLow = New Welmero.Components.tbPanel()
        Me.picDeviceVersionIsTooLow = New System.Windows.Forms.PictureBox()
        Me.lblDeviceVersionIsTooLow = New System.Windows.Forms.Label()
        Me.pnltbTui = New Welmero.Components.tbPanel()
        Me.btnGettbTui = New Welmero.Components.tbButton()
        Me.btnChecktbTui = New Welmero.Components.tbButton()
        Me.lblGettbTui = New System.Windows.Forms.Label()
        Me.lbltbTuiDescription = New System.Windows.Forms.Label()
        Me.lbltbTuiTitle = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lbltbTui = New System.Windows.Forms.Label()
        Me.PictbTui = New System.Windows.Forms.PictureBox()
        Me.pnlLoading = New Welmero.Components.tbPanel()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblLoadingDocumentSharing = New System.Windows.Forms.Label()
        Me.pnlSelectApp = New Welmero.Components.tbPanel()
        Me.pic_Review = New System.Windows.Forms.PictureBox()
        Me.lblAppName = New Welmero.Components.tbLabel()
        Me.lblAppDescription = New Welmero.Components.tbLabel()
        Me.pnlTop = New Welmero.Components.tbPanel()
        Me.munOperate = New Welmero.Components.tbContextMenuStrip()
        Me.munUpload = New Welmero.Components.tbContextMenuStrip()
        Me.munSearch = New Welmero.Components.tbContextMenuStrip()
        Me.btnGoUpControl = New Welmero.Components.tbButton()
        Me.tss6 = New System.Windows.Forms.ToolStripSeparator()
        Me.pbarShowProgress = New Welmero.Components.tbControlBar()
        Me.pnlNoApp = New Welmero.Components.tbPanel()
        Me.picNoApp = New System.Windows.Forms.PictureBox()
        Me.lblNoApp = New Welmero.Components.tbLabel()
        Me.lblNoAppInfo = New Welmero.Components.tbLabel()
        Me.pnlTopLoading = New Welmero.Components.tbPanel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.lblNoInstallDocumentApp = New System.Windows.Forms.Label()
        Me.lblFileSharingNotify = New Welmero.Components.tbLabel()
        Me.pnlFileEmpty = New System.Windows.Forms.Panel()
        Me.lblFileEmpty = New Welmero.Components.tbLabel()
        Me.picFileEmpty = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        Me.tlpMain.Name = "tlpMain"
        Me.Spliter2.Name = "Spliter2"
        Me.Spliter1.Name = "Spliter1"
        Me.pnlLeft.Name = "pnlLeft"
        Me.tvwLeft.Name = "tvwLeft"
        Me.pnlRight.Name = "pnlRight"
        Me.pnlFilePath.Name = "pnlFilePath"
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnlControl.Name = "pnlControl"
        Me.txtSearchFile.Name = "txtSearchFile"
        Me.btnGoUp.Name = "btnGoUp"
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnExport.Name = "btnExport"
        Me.btnDelete.Name = "btnDelete"
        Me.btnUpload.Name = "btnUpload"
        Me.btnNewFolder.Name = "btnNewFolder"
        Me.tsmiCopyPath.Name = "tsmiCopyPath"
        Me.tsmiPaste.Name = "tsmiPaste"
        Me.tsmiOpenFolder.Name = "tsmiOpenFolder"
        Me.tssl1.Name = "tssl1"
        Me.tsmiUploadToPhone.Name = "tsmiUploadToPhone"
        Me.tsmiUploadDirectory.Name = "tsmiUploadDirectory"
        Me.tsmiDownLoadToPC.Name = "tsmiDownLoadToPC"
        Me.tssl2.Name = "tssl2"
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsmiOpenFile.Name = "tsmiOpenFile"
        Me.tsmiSnapshot.Name = "tsmiSnapshot"
        Me.tssl3.Name = "tssl3"
        Me.tsmiAddToMyFavorite.Name = "tsmiAddToMyFavorite"
        Me.tsmiShareToWeiBo.Name = "tsmiShareToWeiBo"
        Me.tssl5.Name = "tssl5"
        Me.tsmiNewFolder.Name = "tsmiNewFolder"
        Me.tsmiCopyFromPC.Name = "tsmiCopyFromPC"
        Me.tsmiRename.Name = "tsmiRename"
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.menuUploadFiles.Name = "menuUploadFiles"
        Me.menuUploadFolder.Name = "menuUploadFolder"
        Me.tsmiSearchFolder.Name = "tsmiSearchFolder"
        Me.tsmiSearchFolderTop.Name = "tsmiSearchFolderTop"
        Me.tsmiSearchApp.Name = "tsmiSearchApp"
        Me.btnUseOtherApp.Name = "btnUseOtherApp"
        Me.pnlShowProgress.Name = "pnlShowProgress"
        Me.btnAbrot.Name = "btnAbrot"
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.btnViewList.Name = "btnViewList"
        Me.btnViewLargeIcon.Name = "btnViewLargeIcon"
        Me.txtFilePath.Name = "txtFilePath"
        Me.lblBottomMessage.Name = "lblBottomMessage"
        Me.pnltbTuiBackground.Name = "pnltbTuiBackground"
        Me.pnlDocument.Name = "pnlDocument"
        Me.btnReCheck.Name = "btnReCheck"
        Me.lblDownloadApp.Name = "lblDownloadApp"
        Me.lblNoInstallAppDescription.Name = "lblNoInstallAppDescription"
        Me.picDocumentAppIcon.Name = "picDocumentAppIcon"
        Me.btnDownloadApp.Name = "btnDownloadApp"
        Me.pnlLoadAfcFailure.Name = "pnlLoadAfcFailure"
        Me.btnReloadDocFileSharing.Name = "btnReloadDocFileSharing"
        Me.lblLoadAfcFailure.Name = "lblLoadAfcFailure"
        Me.pnlDeviceVersionIsTooLow.Name = "pnlDeviceVersionIsTooLow"
        Me.picDeviceVersionIsTooLow.Name = "picDeviceVersionIsTooLow"
        Me.lblDeviceVersionIsTooLow.Name = "lblDeviceVersionIsTooLow"
        Me.pnltbTui.Name = "pnltbTui"
        Me.btnGettbTui.Name = "btnGettbTui"
        Me.btnChecktbTui.Name = "btnChecktbTui"
        Me.lblGettbTui.Name = "lblGettbTui"
        Me.lbltbTuiDescription.Name = "lbltbTuiDescription"
        Me.lbltbTuiTitle.Name = "lbltbTuiTitle"
        Me.lblMessage.Name = "lblMessage"
        Me.lbltbTui.Name = "lbltbTui"
        Me.PictbTui.Name = "PictbTui"
        Me.pnlLoading.Name = "pnlLoading"
        Me.picLoading.Name = "picLoading"
        Me.lblLoadingDocumentSharing.Name = "lblLoadingDocumentSharing"
        Me.pnlSelectApp.Name = "pnlSelectApp"
        Me.pic_Review.Name = "pic_Review"
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppDescription.Name = "lblAppDescription"
        Me.pnlTop.Name = "pnlTop"
        Me.munOperate.Name = "munOperate"
        Me.munUpload.Name = "munUpload"
        Me.munSearch.Name = "munSearch"
        Me.btnGoUpControl.Name = "btnGoUpControl"
        Me.tss6.Name = "tss6"
        Me.pbarShowProgress.Name = "pbarShowProgress"
        Me.pnlNoApp.Name = "pnlNoApp"
        Me.picNoApp.Name = "picNoApp"
        Me.lblNoApp.Name = "lblNoApp"
        Me.lblNoAppInfo.Name = "lblNoAppInfo"
        Me.pnlTopLoading.Name = "pnlTopLoading"
        Me.lblLoading.Name = "lblLoading"
        Me.pbLoading.Name = "pbLoading"
        Me.lblNoInstallDocumentApp.Name = "lblNoInstallDocumentApp"
        Me.lblFileSharingNotify.Name = "lblFileSharingNotify"
        Me.pnlFileEmpty.Name = "pnlFileEmpty"
        Me.lblFileEmpty.Name = "lblFileEmpty"
        Me.picFileEmpty.Name = "picFileEmpty"
        'tlpMain: the tree, the splitter beside it and the right side
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowCount = 1
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Controls.Add(Me.pnlLeft, 0, 0)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Controls.Add(Me.Spliter1, 1, 0)
        Me.Spliter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Spliter1.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Controls.Add(Me.pnlRight, 2, 0)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Margin = New System.Windows.Forms.Padding(0)
        Me.Spliter1.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.Spliter2.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.Spliter2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Spliter2.Width = 3
        Me.tvwLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Height = 32
        Me.pnlFilePath.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilePath.Height = 26
        Me.txtFilePath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Container.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlControl.Height = 26
        Me.pnlShowProgress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlShowProgress.Height = 26
        Me.pnlShowProgress.Visible = False
        Me.btnGoUp.Location = New System.Drawing.Point(4, 4)
        Me.btnGoUp.Size = New System.Drawing.Size(70, 24)
        Me.btnRefresh.Location = New System.Drawing.Point(78, 4)
        Me.btnRefresh.Size = New System.Drawing.Size(70, 24)
        Me.btnUpload.Location = New System.Drawing.Point(152, 4)
        Me.btnUpload.Size = New System.Drawing.Size(70, 24)
        Me.btnExport.Location = New System.Drawing.Point(226, 4)
        Me.btnExport.Size = New System.Drawing.Size(70, 24)
        Me.btnDelete.Location = New System.Drawing.Point(300, 4)
        Me.btnDelete.Size = New System.Drawing.Size(70, 24)
        Me.btnNewFolder.Location = New System.Drawing.Point(374, 4)
        Me.btnNewFolder.Size = New System.Drawing.Size(70, 24)
        Me.btnUseOtherApp.Location = New System.Drawing.Point(448, 4)
        Me.btnUseOtherApp.Size = New System.Drawing.Size(70, 24)
        Me.btnGoUpControl.Location = New System.Drawing.Point(522, 4)
        Me.btnGoUpControl.Size = New System.Drawing.Size(70, 24)
        Me.btnViewList.Location = New System.Drawing.Point(596, 4)
        Me.btnViewList.Size = New System.Drawing.Size(70, 24)
        Me.btnViewLargeIcon.Location = New System.Drawing.Point(670, 4)
        Me.btnViewLargeIcon.Size = New System.Drawing.Size(70, 24)
        Me.txtSearchFile.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtSearchFile.Location = New System.Drawing.Point(748, 4)
        Me.txtSearchFile.Size = New System.Drawing.Size(160, 24)
        Me.lblBottomMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFileSharingNotify.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCurrentFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbarShowProgress.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbarShowProgress.Width = 200
        Me.btnAbrot.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAbrot.Width = 70
        Me.pnlDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDocument.Visible = False
        Me.pnlLoadAfcFailure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoadAfcFailure.Visible = False
        Me.pnlDeviceVersionIsTooLow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDeviceVersionIsTooLow.Visible = False
        Me.pnltbTuiBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnltbTuiBackground.Visible = False
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Visible = False
        Me.pnlSelectApp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSelectApp.Visible = False
        Me.pnlNoApp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNoApp.Visible = False
        Me.pnlTopLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTopLoading.Visible = False
        Me.pnlFileEmpty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFileEmpty.Visible = False
        Me.pnltbTui.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Controls.Add(Me.tvwLeft)
        Me.pnlRight.Controls.Add(Me.pnl_Container)
        Me.pnlRight.Controls.Add(Me.Spliter2)
        Me.pnlRight.Controls.Add(Me.pnlFilePath)
        Me.pnlRight.Controls.Add(Me.pnlTop)
        Me.pnlRight.Controls.Add(Me.pnlControl)
        Me.pnlRight.Controls.Add(Me.pnlShowProgress)
        Me.pnlTop.Controls.Add(Me.btnGoUp)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnExport)
        Me.pnlTop.Controls.Add(Me.btnDelete)
        Me.pnlTop.Controls.Add(Me.btnUpload)
        Me.pnlTop.Controls.Add(Me.btnNewFolder)
        Me.pnlTop.Controls.Add(Me.btnViewList)
        Me.pnlTop.Controls.Add(Me.btnViewLargeIcon)
        Me.pnlTop.Controls.Add(Me.txtSearchFile)
        Me.pnlTop.Controls.Add(Me.btnUseOtherApp)
        Me.pnlTop.Controls.Add(Me.btnGoUpControl)
        Me.pnlFilePath.Controls.Add(Me.txtFilePath)
        Me.pnlShowProgress.Controls.Add(Me.btnAbrot)
        Me.pnlShowProgress.Controls.Add(Me.lblCurrentFile)
        Me.pnlShowProgress.Controls.Add(Me.pbarShowProgress)
        Me.pnlControl.Controls.Add(Me.lblBottomMessage)
        Me.pnlControl.Controls.Add(Me.lblFileSharingNotify)
        Me.pnl_Container.Controls.Add(Me.pnlDocument)
        Me.pnl_Container.Controls.Add(Me.pnlLoadAfcFailure)
        Me.pnl_Container.Controls.Add(Me.pnlDeviceVersionIsTooLow)
        Me.pnl_Container.Controls.Add(Me.pnltbTuiBackground)
        Me.pnl_Container.Controls.Add(Me.pnlLoading)
        Me.pnl_Container.Controls.Add(Me.pnlSelectApp)
        Me.pnl_Container.Controls.Add(Me.pnlNoApp)
        Me.pnl_Container.Controls.Add(Me.pnlTopLoading)
        Me.pnl_Container.Controls.Add(Me.pnlFileEmpty)
        Me.pnlFileSharingBrowser.Name = "pnlFileSharingBrowser"
        Me.pnlFileSharingBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFileSharingBrowser.Visible = False
        Me.pnl_Container.Controls.Add(Me.pnlFileSharingBrowser)
        Me.panelFileSearch.Name = "panelFileSearch"
        Me.panelFileSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFileSearch.Visible = False
        Me.pnl_Container.Controls.Add(Me.panelFileSearch)
        Me.lblNoInstallAppDownloadCydia.Name = "lblNoInstallAppDownloadCydia"
        Me.lblNoInstallAppDownloadCydia.AutoSize = True
        Me.pnlDocument.Controls.Add(Me.lblNoInstallAppDownloadCydia)
        Me.lsvNotPaireFile.Name = "lsvNotPaireFile"
        Me.lsvNotPaireFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvNotPaireFile.Visible = False
        Me.pnl_Container.Controls.Add(Me.lsvNotPaireFile)
        Me.lsvFailedPair.Name = "lsvFailedPair"
        Me.lsvFailedPair.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvFailedPair.Visible = False
        Me.pnl_Container.Controls.Add(Me.lsvFailedPair)
        Me.pnltbTuiBackground.Controls.Add(Me.pnltbTui)
        Me.pnlDocument.Controls.Add(Me.btnReCheck)
        Me.pnlDocument.Controls.Add(Me.lblDownloadApp)
        Me.pnlDocument.Controls.Add(Me.lblNoInstallAppDescription)
        Me.pnlDocument.Controls.Add(Me.picDocumentAppIcon)
        Me.pnlDocument.Controls.Add(Me.btnDownloadApp)
        Me.pnlDocument.Controls.Add(Me.lblNoInstallDocumentApp)
        Me.pnlLoadAfcFailure.Controls.Add(Me.btnReloadDocFileSharing)
        Me.pnlLoadAfcFailure.Controls.Add(Me.lblLoadAfcFailure)
        Me.pnlDeviceVersionIsTooLow.Controls.Add(Me.picDeviceVersionIsTooLow)
        Me.pnlDeviceVersionIsTooLow.Controls.Add(Me.lblDeviceVersionIsTooLow)
        Me.pnltbTui.Controls.Add(Me.btnGettbTui)
        Me.pnltbTui.Controls.Add(Me.btnChecktbTui)
        Me.pnltbTui.Controls.Add(Me.lblGettbTui)
        Me.pnltbTui.Controls.Add(Me.lbltbTuiDescription)
        Me.pnltbTui.Controls.Add(Me.lbltbTuiTitle)
        Me.pnltbTui.Controls.Add(Me.lblMessage)
        Me.pnltbTui.Controls.Add(Me.lbltbTui)
        Me.pnltbTui.Controls.Add(Me.PictbTui)
        Me.pnlLoading.Controls.Add(Me.picLoading)
        Me.pnlLoading.Controls.Add(Me.lblLoadingDocumentSharing)
        Me.pnlSelectApp.Controls.Add(Me.pic_Review)
        Me.pnlSelectApp.Controls.Add(Me.lblAppName)
        Me.pnlSelectApp.Controls.Add(Me.lblAppDescription)
        Me.pnlNoApp.Controls.Add(Me.picNoApp)
        Me.pnlNoApp.Controls.Add(Me.lblNoApp)
        Me.pnlNoApp.Controls.Add(Me.lblNoAppInfo)
        Me.pnlTopLoading.Controls.Add(Me.lblLoading)
        Me.pnlTopLoading.Controls.Add(Me.pbLoading)
        Me.pnlFileEmpty.Controls.Add(Me.lblFileEmpty)
        Me.pnlFileEmpty.Controls.Add(Me.picFileEmpty)
        Me.munOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenFile, Me.tsmiOpenFolder, Me.tsmiCopyPath, Me.tsmiPaste, Me.tssl1, Me.tsmiUploadToPhone, Me.tsmiUploadDirectory, Me.tsmiDownLoadToPC, Me.tssl2, Me.tsmiNewFolder, Me.tsmiCopyFromPC, Me.tsmiRename, Me.tsmiDelete, Me.ToolStripSeparator1, Me.tsmiRefresh, Me.tsmiSnapshot, Me.tssl3, Me.tsmiAddToMyFavorite, Me.tsmiShareToWeiBo, Me.tssl5, Me.tss6})
        Me.munUpload.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuUploadFiles, Me.menuUploadFolder})
        Me.munSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSearchFolder, Me.tsmiSearchFolderTop, Me.tsmiSearchApp})
        Me.tsmiUploadFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLargeIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShare = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnView = New Welmero.Components.tbButton()
        Me.lblDocNotInstallTip = New System.Windows.Forms.Label()
        Me.lblLoadAfcTitle = New System.Windows.Forms.Label()
        Me.btnReloadAfc = New Welmero.Components.tbButton()
        Me.lblContactBBS = New System.Windows.Forms.Label()
        Me.lblNoFileTitle = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.fbDeviceListView = New Welmero.Components.tbListView()
        Me.fbDeviceSiteListView = New Welmero.Components.tbListView()
        Me.infoPanel = New System.Windows.Forms.Panel()
        Me.pnlStatus = New Welmero.Components.tbPanel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.fbDeviceListView.Visible = False
        Me.fbDeviceListView.View = System.Windows.Forms.View.Details
        Me.fbDeviceSiteListView.Visible = False
        Me.fbDeviceSiteListView.View = System.Windows.Forms.View.LargeIcon
        Me.infoPanel.Visible = False
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlStatus.Visible = False
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        Me.pnlShowProgress.Controls.Add(Me.pnlStatus)
        Me.pnlTop.Controls.Add(Me.btnView)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnltbTui.Controls.Add(Me.lblDocNotInstallTip)
        Me.pnlLoadAfcFailure.Controls.Add(Me.lblLoadAfcTitle)
        Me.pnlLoadAfcFailure.Controls.Add(Me.btnReloadAfc)
        Me.pnlLoadAfcFailure.Controls.Add(Me.lblContactBBS)
        Me.pnlFileEmpty.Controls.Add(Me.lblNoFileTitle)
        Me.pnl_Container.Controls.Add(Me.fbDeviceListView)
        Me.pnl_Container.Controls.Add(Me.fbDeviceSiteListView)
        Me.pnlRight.Controls.Add(Me.infoPanel)
        Me.munUpload.Items.Add(Me.tsmiUploadFile)
        Me.munOperate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiShare, Me.tsmiLargeIcon, Me.tsmiDetail, Me.tsmiProperty})
        Me.tvwRight = New Welmero.Components.tbTreeViewEx()
        Me.tvwRight.Name = "tvwRight"
        Me.tvwRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwRight.Visible = False
        Me.pnl_Container.Controls.Add(Me.tvwRight)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1Collapsed = True
        Me.SplitContainer1.Visible = False
        Me.pnlLeft.Controls.Add(Me.SplitContainer1)
        Me.tlbStrip = New System.Windows.Forms.ToolStrip()
        Me.tlbStrip.Name = "tlbStrip"
        Me.tlbStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.tlbStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlbStrip.Location = New System.Drawing.Point(0, 0)
        Me.tlbStrip.Size = New System.Drawing.Size(0, 25)
        Me.pnlControl.Controls.Add(Me.tlbStrip)
        Me.PackageInfoDetail = New System.Windows.Forms.Panel()
        Me.PackageInfoDetail.Name = "PackageInfoDetail"
        Me.PackageInfoDetail.Size = New System.Drawing.Size(200, 25)
        Me.PackageInfoDetail.Visible = False
        Me.pnlControl.Controls.Add(Me.PackageInfoDetail)
        Me.btnImport = New Welmero.Components.tbButton()
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Visible = False
        Me.pnlControl.Controls.Add(Me.btnImport)
        Me.btnGo = New Welmero.Components.tbButton()
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Visible = False
        Me.pnlFilePath.Controls.Add(Me.btnGo)
        Me.btnBack = New Welmero.Components.tbButton()
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Visible = False
        Me.pnlFilePath.Controls.Add(Me.btnBack)
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "frmFile"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents tvwLeft As Welmero.Components.tbTreeViewEx
    Friend WithEvents pnlRight As Welmero.Components.tbPanel
    Friend WithEvents pnlFilePath As Welmero.Components.tbPanel
    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents pnlControl As Welmero.Components.tbPanel
    Friend WithEvents txtSearchFile As Welmero.Components.tbSearch
    Friend WithEvents btnGoUp As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnUpload As Welmero.Components.tbButton
    Friend WithEvents btnNewFolder As Welmero.Components.tbButton
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents imlLarge As System.Windows.Forms.ImageList
    Friend WithEvents tsmiCopyPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiUploadToPhone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDownLoadToPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAddToMyFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShareToWeiBo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyFromPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUploadFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUploadFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchFolderTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchApp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlDocumentSmall As System.Windows.Forms.ImageList
    Friend WithEvents btnUseOtherApp As Welmero.Components.tbButton
    Friend WithEvents bgwGetiTunesSharingAppList As System.ComponentModel.BackgroundWorker
    Friend WithEvents timerSelectDocumentNode As System.Windows.Forms.Timer
    Friend WithEvents pnlShowProgress As Welmero.Components.tbPanel
    Friend WithEvents btnAbrot As Welmero.Components.tbButton
    Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Friend WithEvents btnViewList As Welmero.Components.tbRadioButton
    Friend WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Friend WithEvents txtFilePath As Welmero.Components.tbTextBoxPath
    Friend WithEvents lblBottomMessage As Welmero.Components.tbLabel
    Friend WithEvents pnltbTuiBackground As System.Windows.Forms.Panel
    Friend WithEvents pnlDocument As Welmero.Components.tbPanel
    Friend WithEvents btnReCheck As Welmero.Components.tbButton
    Friend WithEvents lblDownloadApp As System.Windows.Forms.Label
    Friend WithEvents lblNoInstallAppDescription As System.Windows.Forms.Label
    Friend WithEvents picDocumentAppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnDownloadApp As Welmero.Components.tbButton
    Friend WithEvents pnlLoadAfcFailure As Welmero.Components.tbPanel
    Friend WithEvents btnReloadDocFileSharing As Welmero.Components.tbButton
    Friend WithEvents lblLoadAfcFailure As System.Windows.Forms.Label
    Friend WithEvents pnlDeviceVersionIsTooLow As Welmero.Components.tbPanel
    Friend WithEvents picDeviceVersionIsTooLow As System.Windows.Forms.PictureBox
    Friend WithEvents lblDeviceVersionIsTooLow As System.Windows.Forms.Label
    Friend WithEvents pnltbTui As Welmero.Components.tbPanel
    Friend WithEvents btnGettbTui As Welmero.Components.tbButton
    Friend WithEvents btnChecktbTui As Welmero.Components.tbButton
    Friend WithEvents lblGettbTui As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiDescription As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiTitle As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lbltbTui As System.Windows.Forms.Label
    Friend WithEvents PictbTui As System.Windows.Forms.PictureBox
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoadingDocumentSharing As System.Windows.Forms.Label
    Friend WithEvents pnlSelectApp As Welmero.Components.tbPanel
    Friend WithEvents pic_Review As System.Windows.Forms.PictureBox
    Friend WithEvents lblAppName As Welmero.Components.tbLabel
    Friend WithEvents lblAppDescription As Welmero.Components.tbLabel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents munOperate As Welmero.Components.tbContextMenuStrip
    Friend WithEvents munUpload As Welmero.Components.tbContextMenuStrip
    Friend WithEvents munSearch As Welmero.Components.tbContextMenuStrip
    Friend WithEvents btnGoUpControl As Welmero.Components.tbButton
    Friend WithEvents tss6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pbarShowProgress As Welmero.Components.tbControlBar
    Friend WithEvents pnlNoApp As Welmero.Components.tbPanel
    Friend WithEvents picNoApp As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoApp As Welmero.Components.tbLabel
    Friend WithEvents lblNoAppInfo As Welmero.Components.tbLabel
    Friend WithEvents pnlTopLoading As Welmero.Components.tbPanel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoInstallDocumentApp As System.Windows.Forms.Label
    Friend WithEvents lblFileSharingNotify As Welmero.Components.tbLabel
    Friend WithEvents pnlFileEmpty As System.Windows.Forms.Panel
    Friend WithEvents lblFileEmpty As Welmero.Components.tbLabel
    Friend WithEvents picFileEmpty As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiUploadFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLargeIcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnView As Welmero.Components.tbButton
    Friend WithEvents lblDocNotInstallTip As System.Windows.Forms.Label
    Friend WithEvents lblLoadAfcTitle As System.Windows.Forms.Label
    Friend WithEvents btnReloadAfc As Welmero.Components.tbButton
    Friend WithEvents lblContactBBS As System.Windows.Forms.Label
    Friend WithEvents lblNoFileTitle As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents fbDeviceListView As Welmero.Components.tbListView
    Friend WithEvents fbDeviceSiteListView As Welmero.Components.tbListView
    Friend WithEvents infoPanel As System.Windows.Forms.Panel
    Friend WithEvents pnlStatus As Welmero.Components.tbPanel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pnlFileSharingBrowser As Welmero.Components.tbPanel
    Friend WithEvents panelFileSearch As Welmero.Components.tbPanel
    Friend WithEvents lblNoInstallAppDownloadCydia As System.Windows.Forms.Label
    Friend WithEvents lsvNotPaireFile As Welmero.Components.tbListView
    Friend WithEvents lsvFailedPair As Welmero.Components.tbListView
    Friend WithEvents tvwRight As Welmero.Components.tbTreeViewEx
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tlbStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents PackageInfoDetail As System.Windows.Forms.Panel
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnGo As Welmero.Components.tbButton
    Friend WithEvents btnBack As Welmero.Components.tbButton

    Private mDictNodeThreads As System.Collections.Generic.Dictionary(Of TreeNodeType, System.Threading.Thread)
    Private mDictKeyThreads As System.Collections.Generic.Dictionary(Of String, System.Threading.Thread)
    Private mThreadLoad As System.Threading.Thread
    Private mListViewFirst As Welmero.Components.tbListView
    Private mListViewSecond As Welmero.Components.tbListView
    Private mViewFirst As System.Windows.Forms.View
    Private mViewSecond As System.Windows.Forms.View
    Private mImageList1 As System.Windows.Forms.ImageList
    Private mImageList2 As System.Windows.Forms.ImageList
    Private mImageList3 As System.Windows.Forms.ImageList
    Private mImageList4 As System.Windows.Forms.ImageList
    Private mImageList5 As System.Windows.Forms.ImageList
    Private mFlag1 As Boolean
    Private mFlag2 As Boolean
    Private mText1 As String
    Private mText2 As String
    Private mState As FileShareHelper.State
    Private mText3 As String
    Private mFlag3 As Boolean
    Private mCurrentListView As Welmero.Components.tbListView
    Private mFlag4 As Boolean
    Private mFlag5 As Boolean
    Private mText4 As String
    Private mText5 As String
    Private mDictFileSharingPackages As System.Collections.Generic.Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    Private mText6 As String
    Private mFlag6 As Boolean
    Private mDictFileSharingTypeNames As System.Collections.Generic.Dictionary(Of Welmero.CoreFoundation.FileSharingType, String)
    Private mFileSharingType As Welmero.CoreFoundation.FileSharingType
    Private mHandle As IntPtr
    Private mText7 As String
    Private mText8 As String
    Private mFlag7 As Boolean
    Private mText9 As String
    Private mText10 As String
    Private mText11 As String
    Private mText12 As String
    Private mText13 As String
    Private mText14 As String
    Private mText15 As String
    Private mMusicDB As Welmero.CoreFoundation.MusicDB
    Private mHouseArrestType As Welmero.Device.HouseArrestType
    Private mListPaths As System.Collections.Generic.List(Of String)
    Private mOwnerForm As System.Windows.Forms.Form
    Private mCoreUpdateHelper As CoreUpdateHelper
    Private mDownload As Welmero.CoreFoundation.MultiThreadDownload
    Private mInstallHelper As Welmero.AppUnion.iPhoneInstallHelper
    Private mText16 As String
    Private mPackageReader As ApplePackageReader
    Private mFlag8 As Boolean
    Private mText17 As String
    Private mToolTip As System.Windows.Forms.ToolTip
    Private mThreadSecond As System.Threading.Thread
    Private mCurrentPackage As Welmero.CoreFoundation.FileSharingPackageInfo
    Private mThreadThird As System.Threading.Thread
    Private mPoint As System.Drawing.Point
    Private mFlag9 As Boolean
    Private mNumber As Integer
End Class
End Namespace
