Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The page of a connected device. MainForm hosts it (named by the device's serial number, which
''' is how it removes it again when the device goes) and it puts the device's node and one child
''' node per tab into the left tree: summary, applications, files, photos, media, contacts, notes
''' and icons. Selecting one of them shows this page and its tab.
''' </summary>
Public Class iPhoneDeviceForm
    Inherits tbBaseGuiForm

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mDevice As iPhoneDevice
    Private ReadOnly pnlTabs As Panel
    Private ReadOnly mTabs As New Dictionary(Of String, Form)()
    Private mRootNode As tbTreeNode
    Private mCurrentTab As Form

    Private mSummary As iPhoneSummaryForm
    Private mApps As iPhoneAppForm
    Private mFiles As FileManage
    Private mPhotos As PhotoManage
    Private mMedia As iPodManage
    Private mContacts As ContactForm
    Private mNotes As NoteForm
    Private mIcons As IconManage

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        mApplication = application
        mDevice = device
        Me.Language = application.Language
        Me.Initialize(FunctionKey.None)
        Me.Name = device.SerialNumber
        Me.Text = device.DeviceName
        Me.FormBorderStyle = FormBorderStyle.None
        Me.TopLevel = False
        Me.BackColor = Color.White
        Me.CanbeMove = False

        pnlTabs = New Panel()
        pnlTabs.Dock = DockStyle.Fill
        pnlTabs.Name = "pnlTabs"
        Me.Controls.Add(pnlTabs)

        AddNodes()
        AddTabs()

        RemoveHandler mApplication.MainTreeView.SelectedIndexChanged, AddressOf OnTreeNodeSelected
        AddHandler mApplication.MainTreeView.SelectedIndexChanged, AddressOf OnTreeNodeSelected
        RemoveHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
        AddHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
    End Sub

    ''' <summary>The device this page stands for.</summary>
    Public ReadOnly Property Device() As iPhoneDevice
        Get
            Return mDevice
        End Get
    End Property

    ''' <summary>The tab pages by the name of their tree node.</summary>
    Public ReadOnly Property Tabs() As Dictionary(Of String, Form)
        Get
            Return mTabs
        End Get
    End Property

    ''' <summary>The tab shown now.</summary>
    Public ReadOnly Property CurrentTab() As Form
        Get
            Return mCurrentTab
        End Get
    End Property

    Private Function NodeName(ByVal suffix As String) As String
        Return mDevice.Identifier & suffix
    End Function

    Private Sub AddNodes()
        Dim tree As tbTreeView = mApplication.MainTreeView
        mRootNode = tree.Nodes(mDevice.Identifier)
        If mRootNode Is Nothing Then
            mRootNode = tree.Nodes.Add(mDevice.Identifier, mDevice.DeviceName, True)
        End If
        mRootNode.NodeIcon = mDevice.DeviceImage
        AddChildNode(".Summary", "Summary", My.Resources.TreeNode_iPhone)
        AddChildNode(".Package", "Main.Tree.Apps", My.Resources.TreeNode_softmanager)
        AddChildNode(".File", "Main.Tree.Files", My.Resources.TreeNode_filemanager)
        AddChildNode(".Photo", "照片库", My.Resources.TreeNode_Photo)
        AddChildNode(".Media", "Main.Tree.Media", My.Resources.TreeNode_allmusic)
        AddChildNode(".Contact", "Main.Tree.Contacts", My.Resources.TreeNode_iOS)
        AddChildNode(".Note", "Main.Tree.Notes", My.Resources.TreeNode_ebook)
        AddChildNode(".Icon", "界面文字.图标管理", My.Resources.TreeNode_Icon)
        mRootNode.Expand()
    End Sub

    Private Sub AddChildNode(ByVal suffix As String, ByVal textKey As String, ByVal icon As Image)
        Dim node As tbTreeNode = mRootNode.ChildNodes(NodeName(suffix))
        If node Is Nothing Then
            node = mRootNode.ChildNodes.Add(NodeName(suffix), Language.GetString(textKey), False)
        End If
        node.NodeIcon = icon
    End Sub

    ''' <summary>Creates the tabs as their constructors say; the summary knows this page as its DeviceForm.</summary>
    Private Sub AddTabs()
        mSummary = New iPhoneSummaryForm(mApplication, mDevice, FunctionKey.None, False)
        mSummary.DeviceForm = Me
        AddTab(".Summary", mSummary)
        mApps = New iPhoneAppForm(mApplication, mDevice)
        AddTab(".Package", mApps)
        mFiles = New FileManage(mApplication, mDevice)
        AddTab(".File", mFiles)
        mPhotos = New PhotoManage(mApplication, mDevice)
        AddTab(".Photo", mPhotos)
        mMedia = New iPodManage(mApplication, mDevice)
        AddTab(".Media", mMedia)
        mContacts = New ContactForm(mApplication, mDevice)
        AddTab(".Contact", mContacts)
        mNotes = New NoteForm(mApplication, mDevice)
        AddTab(".Note", mNotes)
        mIcons = New IconManage(mApplication, mDevice)
        AddTab(".Icon", mIcons)
    End Sub

    Private Sub AddTab(ByVal suffix As String, ByVal page As Form)
        mTabs(NodeName(suffix)) = page
        Utility.AddForm2Panel(page, pnlTabs, False)
        page.Visible = False
    End Sub

    ''' <summary>Shows the tab of the node (the summary for the device's own node).</summary>
    Public Sub ShowTab(ByVal nodeName As String)
        Dim page As Form = Nothing
        If Not mTabs.TryGetValue(nodeName, page) Then
            page = mSummary
        End If
        If page Is mCurrentTab AndAlso page.Visible Then
            Return
        End If
        For Each tab As Form In mTabs.Values
            If tab IsNot page Then
                tab.Visible = False
            End If
        Next
        page.Dock = DockStyle.Fill
        page.Show()
        page.BringToFront()
        mCurrentTab = page
    End Sub

    Private Sub OnTreeNodeSelected(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If e.Node Is Nothing OrElse Not e.Node.Name.StartsWith(mDevice.Identifier) Then
            Return
        End If
        mApplication.ShowSubForm(Me.Name)
        ShowTab(e.Node.Name)
    End Sub

    Private Sub OnDeviceNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf OnDeviceNameChanged), sender, e)
            Return
        End If
        Me.Text = mDevice.DeviceName
        If mRootNode IsNot Nothing Then
            mRootNode.Text = mDevice.DeviceName
        End If
    End Sub

    ''' <summary>
    ''' The summary found that the device lacks the push helper (TuiMC): offer to put it on the
    ''' device now.
    ''' </summary>
    Public Sub CreateTuiMC()
        If MessageBox.Show(Language.GetString("Summary.TuiMC.Install"), Language.GetString("Common.Info"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Return
        End If
        Dim helper As AuthorizeHelper = AuthorizeHelper.GetInstance(mDevice)
        Dim worker As New Threading.Thread(Sub() helper.InstallTuiMC())
        worker.IsBackground = True
        worker.Start()
    End Sub

    ''' <summary>The device went: its nodes leave the tree and the tabs close.</summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        If pblnCancelClose Then
            Return
        End If
        RemoveDevicePage()
    End Sub

    ''' <summary>A page that never got its window is closed without being asked: it goes the same way.</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            RemoveDevicePage()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub RemoveDevicePage()
        RemoveHandler mApplication.MainTreeView.SelectedIndexChanged, AddressOf OnTreeNodeSelected
        RemoveHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
        For Each tab As Form In New List(Of Form)(mTabs.Values)
            Try
                If Not tab.IsDisposed Then
                    tab.Close()
                End If
            Catch ex As Exception
                Common.Log("iPhoneDeviceForm close tab: " & ex.ToString())
            End Try
        Next
        mTabs.Clear()
        If mRootNode IsNot Nothing Then
            mRootNode.Remove()
            mRootNode = Nothing
        End If
    End Sub

End Class
End Namespace
