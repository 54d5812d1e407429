Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

    ' Controls the pieces use and that none of them declares.
    Friend WithEvents pnlToolbar As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents pnlEditor As System.Windows.Forms.Panel
    Friend WithEvents pnlContactTop As System.Windows.Forms.Panel
    Friend WithEvents pnlPic As System.Windows.Forms.Panel
    Friend WithEvents pnlBubble As System.Windows.Forms.Panel
    Friend WithEvents picPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblLinkMan As System.Windows.Forms.Label
    Friend WithEvents lblDeviceTotal As System.Windows.Forms.Label
    Friend WithEvents lblMobilePhone As System.Windows.Forms.Label
    Friend WithEvents lblQuickAdd As System.Windows.Forms.Label
    Friend WithEvents lblQuickaddTip As System.Windows.Forms.Label
    Friend WithEvents lbliCloudTip As System.Windows.Forms.Label
    Friend WithEvents lblLoginiCloud As System.Windows.Forms.Label
    Friend WithEvents lblHomePhoneSimple As System.Windows.Forms.Label
    Friend WithEvents lblNickNameSimple As System.Windows.Forms.Label
    Friend WithEvents btnExportToDevice As Welmero.Components.tbButton
    Friend WithEvents btnLogin As Welmero.Components.tbButton
    Friend WithEvents tmsiFromExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAllToMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAllToOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCleanAll As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The contacts page of a connected phone, shown as a tab of the device page: application is
    ''' the main window, device the phone whose contacts it shows.
    ''' </summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication, ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.New()
        InitializeComponent()
        ' The pieces name the main window and the phone each in their own way; all are set here.
        Me.application = application : Me.Define = application : Me.iApp = application
        Me.m_app = application : Me.mApplication = application
        Me.curDevice = device : Me.iphone = device : Me._Device = device : Me.m_device = device : Me.mDevice = device
        If application IsNot Nothing Then Me.Language = application.Language
    End Sub

    Private Shared Function NewButton(ByVal name As String, ByVal width As Integer) As tbButton
        Dim b As New tbButton()
        b.Name = name
        b.Size = New Size(width, 26)
        b.Margin = New Padding(3, 4, 3, 4)
        Return b
    End Function

    Private Shared Function NewLabel(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As Label
        Dim l As New Label()
        l.Name = name
        l.AutoSize = False
        l.Location = New Point(x, y)
        l.Size = New Size(width, 22)
        l.TextAlign = ContentAlignment.MiddleRight
        Return l
    End Function

    Private Shared Function NewTextBox(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As tbTextBox
        Dim t As New tbTextBox()
        t.Name = name
        t.Location = New Point(x, y)
        t.Size = New Size(width, 22)
        Return t
    End Function

    Private Shared Function NewItem(ByVal name As String) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem()
        item.Name = name
        item.Text = name
        Return item
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        ' Workers.
        Me.bgwLoad = New System.ComponentModel.BackgroundWorker()
        Me.bgwSave = New System.ComponentModel.BackgroundWorker()
        Me.bgwSave.WorkerSupportsCancellation = True
        Me.bgwUpdate = New System.ComponentModel.BackgroundWorker()
        Me.bgwUpdate.WorkerSupportsCancellation = True

        ' Menus: the list's, import, export, the photo's.
        Me.munOperate = New ContextMenuStrip(Me.components)
        Me.tsmiAdd = NewItem("tsmiAdd") : Me.tsmiDelete = NewItem("tsmiDelete") : Me.tssl1 = New ToolStripSeparator()
        Me.tsmiImport = NewItem("tsmiImport") : Me.tsmiImportFromvCard = NewItem("tsmiImportFromvCard")
        Me.tsmiImportFromOutlook = NewItem("tsmiImportFromOutlook") : Me.tsmiImportFromDB = NewItem("tsmiImportFromDB")
        Me.tsmiImport.DropDownItems.AddRange(New ToolStripItem() {Me.tsmiImportFromvCard, Me.tsmiImportFromOutlook, Me.tsmiImportFromDB})
        Me.tsmiExport = NewItem("tsmiExport") : Me.tsmiExportTovCard = NewItem("tsmiExportTovCard")
        Me.tsmiExportTovCardSelected = NewItem("tsmiExportTovCardSelected") : Me.tsmiExportTovCardTotal = NewItem("tsmiExportTovCardTotal")
        Me.tsmiExportTovCard.DropDownItems.AddRange(New ToolStripItem() {Me.tsmiExportTovCardSelected, Me.tsmiExportTovCardTotal})
        Me.tsmiExportToOutlook = NewItem("tsmiExportToOutlook") : Me.tsmiExportToDB = NewItem("tsmiExportToDB")
        Me.tsmiExport.DropDownItems.AddRange(New ToolStripItem() {Me.tsmiExportTovCard, Me.tsmiExportToOutlook, Me.tsmiExportToDB})
        Me.tssl5 = New ToolStripSeparator() : Me.tsmiAddToGroup = NewItem("tsmiAddToGroup") : Me.tsmiRemoveFromGroup = NewItem("tsmiRemoveFromGroup")
        Me.ttss4 = New ToolStripSeparator() : Me.tsmiSelectAll = NewItem("tsmiSelectAll") : Me.tsmiSelectInv = NewItem("tsmiSelectInv") : Me.tsmiSelectNone = NewItem("tsmiSelectNone")
        Me.tsmiAddToGroup.DropDownItems.Add(New ToolStripMenuItem())
        Me.munOperate.Items.AddRange(New ToolStripItem() {Me.tsmiAdd, Me.tsmiDelete, Me.tssl1, Me.tsmiImport, Me.tsmiExport, Me.tssl5, _
                                                          Me.tsmiAddToGroup, Me.tsmiRemoveFromGroup, Me.ttss4, Me.tsmiSelectAll, Me.tsmiSelectInv, Me.tsmiSelectNone})
        Me.cmsImport = New ContextMenuStrip(Me.components)
        Me.tsmiFromvCard = NewItem("tsmiFromvCard") : Me.tsmiFromOutlook = NewItem("tsmiFromOutlook") : Me.tsmiFromDB = NewItem("tsmiFromDB")
        Me.tmsiFromExcel = NewItem("tmsiFromExcel") : Me.tmsiFromExcel.Visible = False
        Me.tsmiFromCalendar = NewItem("tsmiFromCalendar") : Me.tsmiFromCalendar.Visible = False
        Me.cmsImport.Items.AddRange(New ToolStripItem() {Me.tsmiFromvCard, Me.tsmiFromOutlook, Me.tsmiFromDB, Me.tmsiFromExcel, Me.tsmiFromCalendar})
        Me.cmsExport = New ContextMenuStrip(Me.components)
        Me.tmsiTovCard = NewItem("tmsiTovCard") : Me.tmsiTovCardSelected = NewItem("tmsiTovCardSelected") : Me.tmsiTovCardTotal = NewItem("tmsiTovCardTotal")
        Me.tmsiTovCard.DropDownItems.AddRange(New ToolStripItem() {Me.tmsiTovCardSelected, Me.tmsiTovCardTotal})
        Me.tsmiToOutlook = NewItem("tsmiToOutlook") : Me.tsmiToDB = NewItem("tsmiToDB")
        Me.tsmiExportAll = NewItem("tsmiExportAll") : Me.tsmiAllToMail = NewItem("tsmiAllToMail")
        Me.tsmiAllToOther = NewItem("tsmiAllToOther") : Me.tsmiCleanAll = NewItem("tsmiCleanAll")
        For Each unused As ToolStripMenuItem In New ToolStripMenuItem() {Me.tsmiExportAll, Me.tsmiAllToMail, Me.tsmiAllToOther, Me.tsmiCleanAll}
            unused.Visible = False
        Next
        Me.tsmiExportTovCardSelected.Visible = True
        Me.cmsExport.Items.AddRange(New ToolStripItem() {Me.tmsiTovCard, Me.tsmiToOutlook, Me.tsmiToDB, Me.tsmiExportAll, Me.tsmiAllToMail, Me.tsmiAllToOther, Me.tsmiCleanAll})
        Me.tsmiExportTovCardSelected = Me.tsmiExportTovCardSelected
        Me.cmsSetting = New ContextMenuStrip(Me.components)
        Me.tsmiSelectPhoto = NewItem("tsmiSelectPhoto") : Me.tsmiEditPhoto = NewItem("tsmiEditPhoto") : Me.tsmiDelPhoto = NewItem("tsmiDelPhoto")
        Me.cmsSetting.Items.AddRange(New ToolStripItem() {Me.tsmiSelectPhoto, Me.tsmiEditPhoto, Me.tsmiDelPhoto})

        ' The toolbar.
        Me.pnlToolbar = New FlowLayoutPanel()
        Me.pnlToolbar.Dock = DockStyle.Top
        Me.pnlToolbar.Height = 36
        Me.pnlToolbar.WrapContents = False
        Me.btnAdd = NewButton("btnAdd", 70) : Me.btnDelete = NewButton("btnDelete", 70)
        Me.btnImport = NewButton("btnImport", 70) : Me.btnExport = NewButton("btnExport", 70)
        Me.btnAddGroup = NewButton("btnAddGroup", 80) : Me.btnReload = NewButton("btnReload", 70)
        Me.btnSaveToDevice = NewButton("btnSaveToDevice", 100) : Me.btnExportToDevice = NewButton("btnExportToDevice", 100)
        Me.btnExportToDevice.Visible = False
        Me.txtSearch = New tbSearch() : Me.txtSearch.Name = "txtSearch" : Me.txtSearch.Size = New Size(180, 24) : Me.txtSearch.Margin = New Padding(12, 5, 3, 4)
        Me.btnSearch = NewButton("btnSearch", 60)
        Me.btnReload.Text = "Reload"
        Me.pnlToolbar.Controls.AddRange(New Control() {Me.btnAdd, Me.btnDelete, Me.btnImport, Me.btnExport, Me.btnAddGroup, Me.btnReload, _
                                                       Me.btnSaveToDevice, Me.btnExportToDevice, Me.txtSearch, Me.btnSearch})

        ' Three columns: the groups, the contact list, the splitter and the editor.
        Me.tlpMain = New TableLayoutPanel()
        Me.tlpMain.Dock = DockStyle.Fill
        Me.tlpMain.ColumnCount = 4
        Me.tlpMain.RowCount = 1
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 150))
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 260))
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 4))
        Me.tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Me.tlpMain.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        Me.tlpMain.Margin = New Padding(0)

        ' The groups.
        Me.tvwDevice = New tbTreeView() : Me.tvwDevice.Name = "tvwDevice" : Me.tvwDevice.Dock = DockStyle.Fill
        Me.tbTreeView = Me.tvwDevice
        Me.lblLinkMan = NewLabel("lblLinkMan", 0, 0, 150) : Me.lblLinkMan.Dock = DockStyle.Top : Me.lblLinkMan.TextAlign = ContentAlignment.MiddleLeft
        Me.lblDeviceTotal = NewLabel("lblDeviceTotal", 0, 0, 150) : Me.lblDeviceTotal.Visible = False
        Me.pnlLeftBottom = New Panel() : Me.pnlLeftBottom.Dock = DockStyle.Bottom : Me.pnlLeftBottom.Height = 4
        Dim pnlLeft As New Panel() : pnlLeft.Dock = DockStyle.Fill : pnlLeft.Margin = New Padding(0)
        pnlLeft.Controls.Add(Me.tvwDevice) : pnlLeft.Controls.Add(Me.pnlLeftBottom) : pnlLeft.Controls.Add(Me.lblLinkMan) : pnlLeft.Controls.Add(Me.lblDeviceTotal)

        ' The contact list, with the group it shows above it and the letter bar beside it.
        Me.pnlGrid = New Panel() : Me.pnlGrid.Dock = DockStyle.Fill : Me.pnlGrid.Margin = New Padding(0)
        Me.pnlGroupInfo = New tbPanel() : Me.pnlGroupInfo.Dock = DockStyle.Top : Me.pnlGroupInfo.Height = 26
        Me.lblGroupInfo = NewLabel("lblGroupInfo", 4, 2, 200) : Me.lblGroupInfo.TextAlign = ContentAlignment.MiddleLeft : Me.lblGroupInfo.Dock = DockStyle.Fill
        Me.pnlGroupInfo.Controls.Add(Me.lblGroupInfo)
        Me.pnlGroup = New Panel() : Me.pnlGroup.Dock = DockStyle.Top : Me.pnlGroup.Height = 0
        Me.keyCharBar = New CharBar() : Me.keyCharBar.Dock = DockStyle.Right : Me.keyCharBar.Visible = False
        Me.Spliter2 = New Panel() : Me.Spliter2.Dock = DockStyle.Left : Me.Spliter2.Width = 1 : Me.Spliter2.BackColor = Color.Gainsboro
        Me.pnlGrid.Controls.Add(Me.keyCharBar) : Me.pnlGrid.Controls.Add(Me.pnlGroup) : Me.pnlGrid.Controls.Add(Me.pnlGroupInfo) : Me.pnlGrid.Controls.Add(Me.Spliter2)

        Me.Spliter1 = New Panel() : Me.Spliter1.Dock = DockStyle.Fill : Me.Spliter1.Margin = New Padding(0)
        Me.Spliter1.BackColor = Color.Gainsboro : Me.Spliter1.Cursor = Cursors.VSplit

        ' The editor: the header (photo, names, company, group), the field boxes, the buttons.
        Me.pnlEditor = New Panel() : Me.pnlEditor.Dock = DockStyle.Fill : Me.pnlEditor.Margin = New Padding(0)
        Me.pnlContactTop = New Panel() : Me.pnlContactTop.Dock = DockStyle.Top : Me.pnlContactTop.Height = 0
        Me.pnliCloudNotify = New tbPanel() : Me.pnliCloudNotify.Dock = DockStyle.Top : Me.pnliCloudNotify.Height = 30 : Me.pnliCloudNotify.Visible = False
        Me.piciCloud = New PictureBox() : Me.piciCloud.Size = New Size(24, 24) : Me.piciCloud.Location = New Point(4, 3)
        Me.lbliCloudNotify = NewLabel("lbliCloudNotify", 30, 4, 360) : Me.lbliCloudNotify.TextAlign = ContentAlignment.MiddleLeft
        Me.lbliCloudTip = NewLabel("lbliCloudTip", 30, 4, 10) : Me.lbliCloudTip.Visible = False
        Me.btnHide = NewButton("btnHide", 60) : Me.btnHide.Location = New Point(400, 2)
        Me.pnliCloudNotify.Controls.AddRange(New Control() {Me.piciCloud, Me.lbliCloudNotify, Me.lbliCloudTip, Me.btnHide})

        Me.pnl_Container = New tbFlowLayoutPanel() : Me.pnl_Container.Dock = DockStyle.Fill : Me.pnl_Container.AutoScroll = True
        Me.pnl_Container.FlowDirection = FlowDirection.LeftToRight : Me.pnl_Container.BackColor = Color.White
        Me.pnlBaseTop = New Panel() : Me.pnlBaseTop.Size = New Size(560, 190) : Me.pnlBaseTop.Margin = New Padding(0)
        Me.pnlPic = New Panel() : Me.pnlPic.Location = New Point(12, 12) : Me.pnlPic.Size = New Size(96, 96)
        Me.picImage = New PictureBox() : Me.picImage.Dock = DockStyle.Fill : Me.picImage.BackgroundImage = My.Resources.contact_default
        Me.picImage.BackgroundImageLayout = ImageLayout.Stretch : Me.picImage.Cursor = Cursors.Hand
        Me.picPhoto = Me.picImage
        Me.pnlPic.Controls.Add(Me.picImage)
        Me.lblModifyPic = NewLabel("lblModifyPic", 12, 112, 48) : Me.lblModifyPic.Cursor = Cursors.Hand : Me.lblModifyPic.ForeColor = Color.RoyalBlue
        Me.lblDeletePic = NewLabel("lblDeletePic", 60, 112, 48) : Me.lblDeletePic.Cursor = Cursors.Hand : Me.lblDeletePic.ForeColor = Color.RoyalBlue
        Me.lblLastName = NewLabel("lblLastName", 116, 12, 70) : Me.txtLastName = NewTextBox("txtLastName", 190, 10, 150)
        Me.lblFirstName = NewLabel("lblFirstName", 346, 12, 50) : Me.txtFirstName = NewTextBox("txtFirstName", 400, 10, 150)
        Me.lblNickName = NewLabel("lblNickName", 116, 44, 70) : Me.txtNickName = NewTextBox("txtNickName", 190, 42, 150)
        Me.lblCompany = NewLabel("lblCompany", 116, 76, 70) : Me.txtCompany = NewTextBox("txtCompany", 190, 74, 150)
        Me.lblDepartment = NewLabel("lblDepartment", 346, 76, 50) : Me.txtDepartment = NewTextBox("txtDepartment", 400, 74, 150)
        Me.lblJob = NewLabel("lblJob", 116, 108, 70) : Me.txtJob = NewTextBox("txtJob", 190, 106, 150)
        Me.lblGroup = NewLabel("lblGroup", 116, 140, 70)
        Me.cboGroup = New ComboBox() : Me.cboGroup.DropDownStyle = ComboBoxStyle.DropDownList : Me.cboGroup.Location = New Point(190, 138) : Me.cboGroup.Size = New Size(150, 22)
        Me.lblMobilePhone = NewLabel("lblMobilePhone", 346, 140, 50) : Me.lblMobilePhone.Visible = False
        Me.pnlBaseTop.Controls.AddRange(New Control() {Me.pnlPic, Me.lblModifyPic, Me.lblDeletePic, Me.lblLastName, Me.txtLastName, Me.lblFirstName, Me.txtFirstName, _
                                                       Me.lblNickName, Me.txtNickName, Me.lblCompany, Me.txtCompany, Me.lblDepartment, Me.txtDepartment, _
                                                       Me.lblJob, Me.txtJob, Me.lblGroup, Me.cboGroup, Me.lblMobilePhone})
        Me.pnl_Container.Controls.Add(Me.pnlBaseTop)

        Me.pnlBaseBottom = New tbPanel() : Me.pnlBaseBottom.Dock = DockStyle.Bottom : Me.pnlBaseBottom.Height = 36
        Me.btnAddField = NewButton("btnAddField", 90) : Me.btnAddField.Location = New Point(8, 5)
        Me.btnSave = NewButton("btnSave", 70) : Me.btnSave.Anchor = AnchorStyles.Top Or AnchorStyles.Right : Me.btnSave.Enabled = False
        Me.btnCancel = NewButton("btnCancel", 70) : Me.btnCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right : Me.btnCancel.Enabled = False
        Me.pnlProgress = New tbPanel() : Me.pnlProgress.Visible = False
        Me.pgbProgress = New tbProgressBar() : Me.pgbProgress.Location = New Point(8, 20) : Me.pgbProgress.Size = New Size(380, 10)
        Me.lblCurrentFile = New tbLabel() : Me.lblCurrentFile.Location = New Point(8, 2) : Me.lblCurrentFile.Size = New Size(380, 18)
        Me.pnlProgress.Controls.Add(Me.pgbProgress) : Me.pnlProgress.Controls.Add(Me.lblCurrentFile)
        Me.pnlBaseBottom.Controls.AddRange(New Control() {Me.pnlProgress, Me.btnAddField, Me.btnSave, Me.btnCancel})

        ' The loading panel and the quick-entry panel lie over the editor.
        Me.pnlLoading = New tbPanel() : Me.pnlLoading.Dock = DockStyle.Fill : Me.pnlLoading.Visible = False : Me.pnlLoading.BackColor = Color.White
        Me.picLoading = New PictureBox() : Me.picLoading.Size = New Size(32, 32) : Me.picLoading.Location = New Point(20, 40)
        Me.lblLoading = NewLabel("lblLoading", 60, 46, 360) : Me.lblLoading.TextAlign = ContentAlignment.MiddleLeft
        Me.pnlLoading.Controls.Add(Me.picLoading) : Me.pnlLoading.Controls.Add(Me.lblLoading)

        Me.pnlSimple = New tbPanel() : Me.pnlSimple.Dock = DockStyle.Fill : Me.pnlSimple.Visible = False : Me.pnlSimple.BackColor = Color.White
        Me.lblContactTitle = NewLabel("lblContactTitle", 20, 16, 400) : Me.lblContactTitle.Height = 48 : Me.lblContactTitle.TextAlign = ContentAlignment.MiddleLeft
        Me.lblContactDescription = NewLabel("lblContactDescription", 20, 66, 400) : Me.lblContactDescription.TextAlign = ContentAlignment.MiddleLeft
        Me.lblHowToUse = NewLabel("lblHowToUse", 20, 90, 10) : Me.btnHowToUse = NewButton("btnHowToUse", 80) : Me.btnHowToUse.Location = New Point(300, 88)
        Me.lblLoginiCloud = NewLabel("lblLoginiCloud", 20, 90, 200) : Me.lblLoginiCloud.TextAlign = ContentAlignment.MiddleLeft
        Me.btnLogin = NewButton("btnLogin", 10) : Me.btnLogin.Visible = False
        Me.picContact = New PictureBox() : Me.picContact.Location = New Point(20, 124) : Me.picContact.Size = New Size(64, 64)
        Me.lblQuickAddContact = NewLabel("lblQuickAddContact", 90, 124, 200) : Me.lblQuickAddContact.TextAlign = ContentAlignment.MiddleLeft
        Me.lblLastNameSimple = NewLabel("lblLastNameSimple", 90, 152, 80) : Me.txtLastNameSimple = NewTextBox("txtLastNameSimple", 174, 150, 180)
        Me.lblFirstNameSimple = NewLabel("lblFirstNameSimple", 90, 180, 80) : Me.txtFirstNameSimple = NewTextBox("txtFirstNameSimple", 174, 178, 180)
        Me.lblNickNameSimple = NewLabel("lblNickNameSimple", 90, 208, 80) : Me.lblNickNameSimple.Visible = False
        Me.lblMobilePhoneSimple = NewLabel("lblMobilePhoneSimple", 90, 208, 80) : Me.txtMobilePhoneSimple = NewTextBox("txtMobilePhoneSimple", 174, 206, 180)
        Me.lblHomePhoneSimple = NewLabel("lblHomePhoneSimple", 90, 236, 80) : Me.lblHomePhoneSimple.Visible = False
        Me.lblEmailSimple = NewLabel("lblEmailSimple", 90, 236, 80) : Me.txtEmailSimple = NewTextBox("txtEmailSimple", 174, 234, 180)
        Me.lblGroupSimple = NewLabel("lblGroupSimple", 90, 264, 80)
        Me.cboGroupSimple = New ComboBox() : Me.cboGroupSimple.DropDownStyle = ComboBoxStyle.DropDownList : Me.cboGroupSimple.Location = New Point(174, 262) : Me.cboGroupSimple.Size = New Size(180, 22)
        Me.lblQuickAdd = NewLabel("lblQuickAdd", 174, 294, 80) : Me.lblQuickAdd.Cursor = Cursors.Hand : Me.lblQuickAdd.ForeColor = Color.RoyalBlue : Me.lblQuickAdd.TextAlign = ContentAlignment.MiddleLeft
        Me.lblQuickaddTip = NewLabel("lblQuickaddTip", 360, 150, 10) : Me.lblQuickaddTip.Visible = False
        Me.lblSeeMore = NewLabel("lblSeeMore", 260, 294, 94) : Me.lblSeeMore.Cursor = Cursors.Hand : Me.lblSeeMore.ForeColor = Color.RoyalBlue
        Me.pnlBubble = New Panel() : Me.pnlBubble.Visible = False
        Me.pnlSimple.Controls.AddRange(New Control() {Me.lblContactTitle, Me.lblContactDescription, Me.lblHowToUse, Me.btnHowToUse, Me.lblLoginiCloud, Me.btnLogin, _
                                                      Me.picContact, Me.lblQuickAddContact, Me.lblLastNameSimple, Me.txtLastNameSimple, Me.lblFirstNameSimple, Me.txtFirstNameSimple, _
                                                      Me.lblNickNameSimple, Me.lblMobilePhoneSimple, Me.txtMobilePhoneSimple, Me.lblHomePhoneSimple, Me.lblEmailSimple, Me.txtEmailSimple, _
                                                      Me.lblGroupSimple, Me.cboGroupSimple, Me.lblQuickAdd, Me.lblQuickaddTip, Me.lblSeeMore, Me.pnlBubble})

        Me.pnlEditor.Controls.Add(Me.pnl_Container)
        Me.pnlEditor.Controls.Add(Me.pnlSimple)
        Me.pnlEditor.Controls.Add(Me.pnlLoading)
        Me.pnlEditor.Controls.Add(Me.pnlBaseBottom)
        Me.pnlEditor.Controls.Add(Me.pnliCloudNotify)
        Me.pnlEditor.Controls.Add(Me.pnlContactTop)

        Me.tlpMain.Controls.Add(pnlLeft, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnlGrid, 1, 0)
        Me.tlpMain.Controls.Add(Me.Spliter1, 2, 0)
        Me.tlpMain.Controls.Add(Me.pnlEditor, 3, 0)

        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "ContactForm"
        Me.Size = New Size(1000, 620)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The editor's buttons keep to its right edge.</summary>
    Private Sub pnlBaseBottom_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlBaseBottom.Resize
        If Me.btnCancel Is Nothing OrElse Me.btnSave Is Nothing OrElse Me.pnlProgress Is Nothing Then Return
        Me.btnCancel.Location = New Point(Me.pnlBaseBottom.Width - Me.btnCancel.Width - 8, 5)
        Me.btnSave.Location = New Point(Me.btnCancel.Left - Me.btnSave.Width - 8, 5)
        Me.pnlProgress.Location = Point.Empty
    End Sub
End Class
End Namespace
