' Sets up the local app list for the connected device and gives its controls their localized text
' and positions. InitControls takes the device from the owning app form, prepares the toolbar,
' list and services, and loads every local app before refreshing the activation, error and import
' states. It then picks the list view and the favourites style. A 500 ms timer starts unless the
' form was opened for the GetApplication command. SetInterface places the refresh button and the
' not-installed checkbox relative to other controls.
Imports Welmero.Components
Imports quameVik.Core.UI
Imports Welmero.CoreFoundation
Imports quameVik.Core

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits quameVik.frmDeviceBase

#Region "初始，结束 - Initialize and Dispose"

    Private ReadOnly Property miApp As frmApp
        Get
            Return mFrmApp
        End Get
    End Property
    Private mEndingTimer As New Timers.Timer

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        If Not Common.RunInChina Then
            Me.pnlBottom.Visible = False
        End If

        Me.mDevice = CType(Me.miApp.Device, Welmero.Device.iPhoneDevice)

        Me.RefreshToolBarButtonState()

        Me.InitListView()

        Me.InitServices()

        Me.LoadLocalApps(LocalAppLoadMode.All)

        Me.RefreshAppsDeviceUnActivate(False)
        Me.ShowError(False, "")
        Me.RefreshLocalImportState()

        Me.SetViewList(False)
        Me.btnViewList.Checked = True
        Me.SetViewInMyFavouriteStyle(IIf(Me.FunctionMappingKey = Command.GetApplication, True, False))

        Me.mEndingTimer.Interval = 500
        ' Removing the handler before adding it keeps one subscription if InitControls runs again.
        RemoveHandler Me.mEndingTimer.Elapsed, AddressOf Me.mEndingTimer_Elapsed
        AddHandler Me.mEndingTimer.Elapsed, AddressOf Me.mEndingTimer_Elapsed

        ' A System.Timers.Timer repeats by default, so Elapsed fires every 500 ms once enabled.
        If Me.FunctionMappingKey = Command.GetApplication Then
            Me.SetViewInMyFavouriteStyle(False, True)
        Else
            Me.mEndingTimer.Enabled = True
        End If

        If Common.RunInChina Then
            pbLoading.Image = My.Resources.roundLoading
        End If

        If Me.mDevice Is Nothing Then
            Me.SetButtonEnable(Me.btnRepair, False)
        Else
            Me.btnRepair.Enabled = True
        End If

        Me.pnlBottom.tbBackgroundImage = GuiHelper.GetMouseStateImage(My.Resources.app_btn_4_showmore, 1, 4)
        Me.pnlBottom.tbSplit = ""
        Me.InitBottomPanel()
    End Sub

#End Region

#Region "界面设置 - Interface setting"

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.btnAddApp.Text = Language.GetString("AddApp")
        Me.btnDelete.Text = Language.GetString("delete")

        Me.txtSearch.TitleText = Language.GetString("SearchApp")
        Me.btnViewList.Title = Language.GetString("AppList")

        Me.tsmInstall.Text = Language.GetString("")
        Me.tsmShowInFile.Text = Language.GetString("")
        Me.tsmiAddFolder.Text = Language.GetString("")

        Me.lblDescription.Text = Language.GetString("LocalAppDescription")
        Me.lblImportsiTunes.Text = Language.GetString("ImportsiTunesLabel")
        Me.lblImportFile.Text = Language.GetString("ImportFileLabel")
        Me.lblImportFolder.Text = Language.GetString("ImportFolderLabel")

        Me.btnImportiTunes.Text = Language.GetString("ImportsiTunes")
        Me.btnImportFile.Text = Language.GetString("ImportFile")
        Me.btnImportFolder.Text = Language.GetString("ImportFolder")

        ' With the search box at Left 400 and the refresh button 30 wide, the button's Left is
        ' 360, leaving a 10 pixel gap.
        Me.btnRefresh.Left = Me.txtSearch.Left - Me.btnRefresh.Width - 10
        Me.btnRefresh.Top = Me.btnViewList.Top

        ' Keeps the checkbox's right edge 20 pixels inside the form width.
        Me.chkNotInstall.Left = Me.Width - Me.chkNotInstall.Width - 20

        Me.btnRepair.Text = Language.GetString("btnrepair")
    End Sub

#End Region

End Class
End Namespace
