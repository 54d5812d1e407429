' Sets up the contact form's controls after the base class setup: menus, grid, quick-add panel,
' the iCloud notice from a saved setting, and a loading image when IsMouldMode is set.
Imports Welmero.CoreFoundation
Imports System.Data.SQLite

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Welmero.CoreFoundation.SetDoubleBuffered(Me, True)
        Me.InitContactMenus()
        Me.SetSearchButtonText("SearchButton")
        InitDataGridView(Me)
        SetNoContactNotificationIcon(Me)
        InitQuickAddPanel(Me)
        Me.InitAddFieldMenus()
        ' The setting is looked up by this device's identifier, so mDevice must already be
        ' assigned.
        SetiCloudNotify(IniSetting.GetShowiCloudContactNotify(Me.mDevice.Identifier))
        If IsMouldMode Then
            Common.SetImageLocation(pbLoading, My.Resources.Resources.gif_loading_24)
        End If

    End Sub

End Class

End Namespace
