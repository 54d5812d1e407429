Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The page of the finished software downloads: each row a downloaded package, installed to a
''' connected device from the install button or menu. Its pieces name the application and the
''' download manager under several names; the constructor gives each of them the same object.
''' (The program lists its downloaded packages in LocalSoftForm; nothing creates this page.)
''' </summary>
Partial Public Class PageSoftware

    Private Const LNG_UNKNOWN_PACKAGE_FILE As String = "Du_shu_Python27_Tishi_4"
    Private Const LNG_NOTIFICATION As String = "Global_Tip"

    Friend WithEvents btnRefresh As tbButton
    Friend WithEvents btnSearch As tbButton
    Friend WithEvents btnCopy As tbButton
    Friend WithEvents menuItemOpenFolder As System.Windows.Forms.ToolStripMenuItem

    Public Sub New(ByVal application As IApplication)
        AppService = application
        app = application
        m_application = application
        m_app = application
        _app = application
        MyApplication = application
        Dim manager As MultiThreadDownload = CType(application.GetAttacherbyFeatures(GetType(MultiThreadDownload)), MultiThreadDownload)
        MultiDown = manager
        m_multiThreadDownload = manager
        m_mtd = manager

        InitializeComponent()
        dgvTask = New tbDataGridView()
        dgvTask.Dock = DockStyle.Fill
        dgvTask.AllowUserToAddRows = False
        dgvTask.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        btnRefresh = New tbButton() With {.Name = "btnRefresh", .Location = New Point(345, 2), .Size = New Size(80, 23)}
        btnCopy = New tbButton() With {.Name = "btnCopy", .Location = New Point(431, 2), .Size = New Size(80, 23), .Enabled = False}
        btnSearch = New tbButton() With {.Name = "btnSearch", .Anchor = AnchorStyles.Top Or AnchorStyles.Right, .Location = New Point(txtSearch.Left - 64, 2), .Size = New Size(60, 23)}
        Me.Controls.AddRange(New Control() {btnRefresh, btnCopy, btnSearch})
        menuItemOpenFolder = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "menuItemOpenFolder"}
        menuSoftware.Items.Insert(0, menuItemOpenFolder)

        AddHandler btnInstallTo.Click, AddressOf btnInstallTo_Click
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnOpen.Click, AddressOf OpenSelectedFolder
        AddHandler btnViewOniTunes.Click, AddressOf OnMenuOpenClick
        AddHandler btnNotice.Click, AddressOf btnNoticeClick
        AddHandler btnIntroduce.Click, AddressOf btnIntroduceClick
        AddHandler txtSearch.KeyUp, AddressOf txtSearchKeyUp
        AddHandler btnSearch.Click, Sub(s, e) SearchSoftware()
        AddHandler btnRefresh.Click, Sub(s, e) LoadTask()
        AddHandler btnCopy.Click, AddressOf CopyPathSelectNode
        AddHandler menuItemGetIdentifier.Click, AddressOf CopyPathSelectNode
        AddHandler menuItemOpenFolder.Click, AddressOf OpenSelectedFolder
        AddHandler menuSoftware.Opening, AddressOf OnMenuOpening
        AddHandler dgvTask.SelectionChanged, Sub(s, e) DagvTaskSelectionChanged()
    End Sub

    ''' <summary>Sets up the task list's columns and handlers.</summary>
    Private Sub InitDataGridView(ByVal grid As DataGridView)
        GuiAddSoftwareDataGridView(grid)
    End Sub

    ''' <summary>Fills the list again with the finished software tasks.</summary>
    Private Sub LoadTask()
        dgvTask.Rows.Clear()
        m_populate = False
        LoadData()
        DagvTaskSelectionChanged()
    End Sub

    Private Function SelectedItem() As MultiThreadDownloadItem
        If dgvTask.SelectedRows.Count = 0 Then Return Nothing
        Return TryCast(dgvTask.SelectedRows(dgvTask.SelectedRows.Count - 1).Tag, MultiThreadDownloadItem)
    End Function

    ''' <summary>Shows the selected package's version and size on the bottom line.</summary>
    Private Sub LoadAppNotice()
        Dim item As MultiThreadDownloadItem = SelectedItem()
        If item Is Nothing Then Return
        lblRequirements.Text = String.Format(Language.GetString("PageSoftware.Label2"), item.ItemInfo.Version, FormatSize(item.ItemInfo.ResourceSize))
    End Sub

    ''' <summary>Shows the selected package's description on the bottom line.</summary>
    Private Sub LoadAppIntroduce()
        Dim item As MultiThreadDownloadItem = SelectedItem()
        If item Is Nothing Then Return
        lblRequirements.Text = item.ItemInfo.Description & ""
    End Sub

    Private Sub SearchSoftware()
        Search()
    End Sub

    ''' <summary>An entry of the install menu: "Refresh" lists the devices again, any other installs to that device.</summary>
    Private Sub ClikInstallContextMenu(ByVal sender As Object, ByVal e As EventArgs)
        If CStr(CType(sender, ToolStripMenuItem).Tag) = "Refresh" Then
            ShowInstallerMenu(True, CType(m_app.GetObject(GetType(IMobileDeviceManager)), IMobileDeviceManager))
        Else
            OnMenuInstallClick(sender, e)
        End If
    End Sub

    Private Sub SoftwareCellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        OnTaskCellDoubleClick(sender, e)
    End Sub

    Private Sub ShowInstallerMenu(ByVal isVerify As Boolean, ByVal manager As IMobileDeviceManager)
        InstallSoftwareList(isVerify, manager)
    End Sub

    ''' <summary>Updates the task's row, or adds one (at index, -1 = at the end) when it has none.</summary>
    Private Sub UpdateDgvData(ByVal item As MultiThreadDownloadItem, ByVal index As Integer)
        For Each row As DataGridViewRow In dgvTask.Rows
            Dim rowItem As MultiThreadDownloadItem = TryCast(row.Tag, MultiThreadDownloadItem)
            If rowItem IsNot Nothing AndAlso rowItem.ItemInfo.Id = item.ItemInfo.Id Then
                UpdateRowState(row, item)
                Return
            End If
        Next
        AddTask(item, index)
    End Sub

    ''' <summary>The newest finished download first.</summary>
    Private Sub Sort()
        dgvTask.Sort(New CompletedTimeComparer())
    End Sub

    Private Class CompletedTimeComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As MultiThreadDownloadItem = TryCast(CType(x, DataGridViewRow).Tag, MultiThreadDownloadItem)
            Dim b As MultiThreadDownloadItem = TryCast(CType(y, DataGridViewRow).Tag, MultiThreadDownloadItem)
            If a Is Nothing OrElse b Is Nothing Then Return 0
            Return b.ItemInfo.CompletedTime.CompareTo(a.ItemInfo.CompletedTime)
        End Function
    End Class

    ''' <summary>The row's status picture: the package file is there (installable to a device).</summary>
    Private Function GetIosDeviceBindIcon() As Image
        Return My.Resources.TreeNode_iOS
    End Function

    ''' <summary>The row's status picture: the package file is missing.</summary>
    Private Function GetIosDeviceIcon() As Image
        Return My.Resources.dgv_filenoexist
    End Function

    Private Function GetDefaultAppIcon() As Image
        Return My.Resources.app_icon_default
    End Function

    Private Shared Function FormatSize(ByVal size As Long) As String
        Return Utility.FormatFileSize(size)
    End Function

    ''' <summary>Ties the row to its task; a row whose file is gone can't be installed.</summary>
    Private Sub UpdateRowState(ByVal row As DataGridViewRow, ByVal item As MultiThreadDownloadItem)
        row.Tag = item
        row.Cells("colStatus").Value = If(File.Exists(item.ItemInfo.FilePath), GetIosDeviceBindIcon(), GetIosDeviceIcon())
    End Sub

    Private Sub OpenSelectedFolder(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As MultiThreadDownloadItem = SelectedItem()
        If item Is Nothing OrElse Not File.Exists(item.ItemInfo.FilePath) Then Return
        Common.OpenExplorer(Path.GetDirectoryName(item.ItemInfo.FilePath))
    End Sub

End Class
End Namespace
