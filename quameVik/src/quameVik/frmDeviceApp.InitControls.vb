' Prepares the device app form. InitControls runs the base setup, hides the repair button unless
' RunInChina is set, builds the content controls, restores the saved GUI state and then sets the
' initial buttons, state, view and layout. SetInterface fills in the localized texts.
Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        If Not Welmero.CoreFoundation.Common.RunInChina Then
            btnRepair.Visible = False
        End If

        FunctionMappingKey = Welmero.CoreFoundation.FunctionKey.DeviceAppGui

        InitContentControls()

        ' This runs after InitContentControls, so the saved state is applied to controls that
        ' already exist.
        LoadGuiState(Me)

        SetButtonsEnabled(True)
        SetState(False, String.Empty)

        btnViewList.Checked = True

        SetContentLayout(False)

        If Welmero.CoreFoundation.Common.RunInChina Then
            Welmero.CoreFoundation.Common.SetImageLocation(pbLoading, My.Resources.gif_loading_24)
        End If
    End Sub


    Protected Overrides Sub SetInterface()
        FillRightPanels()
        btnInstall.SetText(Language("安装"))
        Me.btnBackup.Text = Language.GetString("备份")
        Me.btnUninstall.Text = Language.GetString("卸载")
        tsmUninstall.Text = Language.GetString("卸载")
        Me.tsmBackup.Text = Language.GetString("备份目录")
        txtSearch.SearchTipText = Language("请输入应用名称/ID")
        Me.lblLoading.Text = Language.GetString("正在加载")

        btnRefresh.tbToolTip = Language("从设备服务器重新加载数据")

        btnRepair.Text = Language("修复")
        ' Places the repair button 5 pixels left of the refresh button, level with the install
        ' button's top. For example, refresh Left 400 and repair Width 60 give X 335.
        Me.btnRepair.Location = New Point(Me.btnRefresh.Left - Me.btnRepair.Width - 5, btnInstall.Top)
        btnRepair.SetText(Language("修复"))
    End Sub

End Class
End Namespace
