' Builds the local software manager form. The constructor lays out the category panel and software
' grid, finds or creates the app-union node in the main tree, adds this form's own child node
' under it, and subscribes to update-check and install events. InitControls then enables
' drag-and-drop on the grid, records the main window size and starts the load timer. SetInterface
' fills menu and button captions from the language resources. Handle_DeviceAction stops that timer
' and clears group selection while _iPhone is Nothing.
#Region "Imports"

Imports System.Threading
Imports System.Text
Imports System.Web.HttpUtility
Imports System.Web

Imports PkgInstaller
Imports Welmero.Utils
Imports Welmero.Tools
Imports Welmero.Core
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.Core.Plugin

Imports Welmero.CoreFoundation
Imports PbLangs = Welmero.Resource

Imports Welmero.Localization

#End Region

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Holds the iTunes category panel, which InitControlsWhenInitialize places inside pnlCategory
    ''' before LoadiTunesCategory runs from InitControls.
    ''' </summary>
    Protected flpnlCategoryiTunes As Panel = New Panel

    Protected _isReloadCategory As Boolean = False
    ''' <summary>
    ''' Both texts hold no localized value until SetInterface assigns them.
    ''' </summary>
    Protected CONST_MORE_CATEGORY_TEXT As String = ""
    Protected CONST_INSTALL_STRING As String = ""

    Private mHasInit As Boolean = False
    Private IsAllUnSelect As Boolean = False
    Private IsAllSelect As Boolean = False
    Protected _dictSoft As Dictionary(Of String, Object()) = New Dictionary(Of String, Object())

    Private mIsLoaded As Boolean = False
    Private mMainFormSize As Size = Size.Empty
    ''' <summary>
    ''' The filter lists start empty and are owned by this form instance.
    ''' </summary>
    Private mDeviceFamilyFilter As List(Of UIDeviceFamily) = New List(Of UIDeviceFamily)
    Private mAppleIdFilter As List(Of String) = New List(Of String)
    Private mDirectoryFilter As List(Of String) = New List(Of String)
    Private mCategoryFilter As List(Of String) = New List(Of String)

    Protected dgvSoft As tbDataGridView = New tbDataGridView

#Region "本地软件"

    Public Sub New(ByVal application As IApplication, ByVal FunctionMappingKey As FunctionKey)
        MyBase.New()
        Dim Node As tbTreeNode = Nothing

        InitializeComponent()

        _application = application
        Me.Language = _application.Language

        Me.Name = "SOFT_DB"
        Me.FunctionMappingKey = FunctionMappingKey
        Me.CanbeMove = False

        ' Must follow InitializeComponent, because it adds controls into pnlCategory, which that
        ' call creates.
        InitControlsWhenInitialize()
        ' Reuses the parent node when it already exists, so only one app-union node is added to
        ' the tree.
        Node = _application.MainTreeView.Nodes(Consts.WELMERO_APP_UNION_KEY)
        If Node Is Nothing Then
            Node = _application.MainTreeView.Nodes.Add(Consts.WELMERO_APP_UNION_KEY, Language.GetString(""), True)
        End If
        ' The child node is keyed by Me.Name, so Name has to be set before this line.
        _NodeLocalSoft = Node.ChildNodes.Add(Me.Name, Language.GetString(""), My.Resources.TreeNode_softmanager)

        ' When the application offers no update-check service, this form receives no update
        ' events.
        Dim CheckUpdate As IPluginCheckLocalSoftUpdate = CType(CType(_application, IServiceProvider).GetService(GetType(IPluginCheckLocalSoftUpdate)), IPluginCheckLocalSoftUpdate)
        If CheckUpdate IsNot Nothing Then
            ' Removing before adding keeps the same handler from being attached twice to one event
            ' source.
            RemoveHandler CheckUpdate.HasUpdateLocalSoftUpdate, AddressOf HandleAfterAddedPackageEvent
            AddHandler CheckUpdate.HasUpdateLocalSoftUpdate, AddressOf HandleAfterAddedPackageEvent
            RemoveHandler CheckUpdate.UpdateLoalSoftUpdateCount, AddressOf HandleSoftwareCategoryUpdateCountEvent
            AddHandler CheckUpdate.UpdateLoalSoftUpdateCount, AddressOf HandleSoftwareCategoryUpdateCountEvent
        End If

        ' The install event is reached through the helper type, not an instance, so the
        ' remove-then-add pair keeps OnInstall subscribed only once.
        RemoveHandler iPhoneInstallHelper.InstallEventHandler, New iPhoneInstallHelper.InstallEventHandlerEventHandler(AddressOf OnInstall)
        AddHandler iPhoneInstallHelper.InstallEventHandler, New iPhoneInstallHelper.InstallEventHandlerEventHandler(AddressOf OnInstall)

        mHasInit = False
    End Sub

    Protected Overrides Sub InitControls()
        LoadiTunesCategory()

        dgvSoft.AllowDrop = True
        AddHandler dgvSoft.DragEnter, AddressOf dgvSoft_DragEnter
        AddHandler dgvSoft.DragDrop, AddressOf dgvSoft_DragDrop
        IsAllUnSelect = True

        ' The cast requires the application object to be a Form; anything else throws
        ' InvalidCastException.
        mMainFormSize = CType(_application, Form).Size

        ' The button's Tag holds the current crack filter, which starts at All.
        btnCracked.Tag = CrakedInfo.All

        ' Loading runs from the timer, so Handle_DeviceAction can still stop it before it fires.
        TmrLoad.Start()
    End Sub

    ''' <summary>
    ''' Whatever device change raises this, the pending load is cancelled, and groups are unselected
    ''' only when no device is set.
    ''' </summary>
    Private Sub Handle_DeviceAction(ByVal sender As Object, ByVal e As EventArgs)
        TmrLoad.Stop()
        If _iPhone Is Nothing Then
            Me.UnselectAllGroup0()
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        ' Captions are re-read from the current Language on each SetInterface call, after the base
        ' class has applied its own interface.
        CONST_INSTALL_STRING = Language.GetString(PbLangs.Resources.AppManager_Btn_SelectPackage)

        Me.SetTitle(Language.GetString(PbLangs.Resources.LocalSoftManager))
        Me.menuItemDelete.Text = Language.GetString(PbLangs.Resources.AppManager_Delete)
        Me.menuItemOpenExplorer.Text = Language.GetString("")

        Me.menuItemGetIdentifier.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_GetIdentifier)
        Me.menuItemShareApp.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_ShareApp)
        Me.lblInfo.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_ShareTips)

        Me.menuDownloadDate.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_SortByDate)
        CONST_MORE_CATEGORY_TEXT = Language.GetString(PbLangs.Resources.AppManager_MoreCategory)
        btnSelectDeviceType.Text = Language.GetString(PbLangs.Resources.Label_ShowDeviceFamily)
        menuAppleId.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_SortByAppleId)

        Me.chkGame.Text = Language.GetString(PbLangs.Resources.AppManager_FilterGame)
        btnSelectAppleId.Text = Language.GetString(PbLangs.Resources.Label_ShowAppleId)

        menuDirectory.Text = Language.GetString(PbLangs.Resources.LocalSoftForm_SortByBundleFolder)

        Me.btnCracked.Text = Language.GetString(PbLangs.Resources.AppManager_Cracked)
        Me.menuCrackInfoAll.Text = Language.GetString(PbLangs.Resources.AppManager_CrackedAll)

        Me.menuCrackInfoCraked.Text = Language.GetString(PbLangs.Resources.AppManager_CrackedCracked)

        Me.menuCrackInfoUnCraked.Text = Language.GetString(PbLangs.Resources.AppManager_CrackedUnCracked)

    End Sub

    Protected Sub InitControlsWhenInitialize()
        InittbFlowLayoutPanel(flpnlCategoryiTunes, "flpnlCategoryiTunes")
        InittbDataGridView(dgvSoft, "dgvSoft")
    End Sub

    ''' <summary>
    ''' Docking with Fill lets the panel track pnlCategory's size, and the explicit Size only gives
    ''' it a starting size before layout runs.
    ''' </summary>
    Private Sub InittbFlowLayoutPanel(ByVal pnl As System.Windows.Forms.Panel, ByVal strName As String)
        pnlCategory.Controls.Add(pnl)
        With pnl
            .Dock = DockStyle.Fill
            .Location = New Point(0, 0)
            .Margin = New Padding(0)
            .Name = strName
            .Size = pnlCategory.Size
        End With
    End Sub

#End Region

End Class
End Namespace
