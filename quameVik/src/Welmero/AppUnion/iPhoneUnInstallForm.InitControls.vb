' Fills the form's button, menu and search captions from the Language object. On the first
' InitControls it reads the device's product version, prepares the grid, gets the helper from
' iPhoneInstallHelper.GetInstance, subscribes to its install event and loads the app list.
Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private mDataGridView As Welmero.Components.tbDataGridView
    Private mInitialized As Boolean
    Private mProductVersion As String
    Private mInstallHelper As iPhoneInstallHelper
    Private mApplication As Welmero.Components.IApplication
    Private mDevice As Welmero.Device.iPhoneDevice

    Friend Event AppUninstalled As AppUninstalledEventHandler
    Friend Event UninstallStateChanged As UninstallStateChangedEventHandler

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnUnInstall.tbText = Me.Language.GetString("")
        Me.btnRefresh.tbText = Me.Language.GetString("")
        Me.menuItemShareApp.Text = Me.Language.GetString("")
        Me.tbSearch.SearchTipText = Me.Language.GetString("")
        Me.btnBackup.tbText = Me.Language.GetString("")
        Me.menuItemGetIdentifier.Text = Me.Language.GetString("")
    End Sub

    Protected Overrides Sub InitControls()
        ' The setup runs once per form, and later calls return immediately.
        If Me.mInitialized Then
            Return
        End If

        If Me.mDevice IsNot Nothing Then
            ' PadRight(3, "0"c) pads a shorter result with zeros, so "9" becomes "900", and leaves
            ' a longer one unchanged. With no device, mProductVersion stays Nothing.
            Me.mProductVersion = Replace(Me.mDevice.ProductVersion, "", "").PadRight(3, "0"c)
        End If

        Me.InitGrid(Me.mDataGridView, "")
        Me.mInstallHelper = iPhoneInstallHelper.GetInstance(Me.mApplication, Me.mDevice)
        ' The event is Shared, so removing the handler before adding it keeps a single
        ' subscription, and OnInstallEvent runs once per raised event.
        RemoveHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstallEvent
        AddHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstallEvent

        Me.mInitialized = True
        Me.LoadApps(False)
    End Sub
End Class
End Namespace
