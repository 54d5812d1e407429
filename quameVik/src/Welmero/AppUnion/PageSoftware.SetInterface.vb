' Lays out the page's task grid, sets its localized captions, and handles its buttons: deleting
' download tasks, searching, showing notices or introductions, and picking a device to install to.
' Selected grid rows carry a MultiThreadDownloadItem in their Tag, which the delete and license
' handlers cast and use. Services such as the package reader and the mobile device manager are
' fetched from m_application each time a click needs them. Tree selection changes reload tasks
' through LoadTask, but only while this page is current and m_installApp is False.
Imports Welmero.Components
Imports Welmero.Device
Imports System.Data.SQLite
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Partial Public Class PageSoftware
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Gives access to the main form's current page and to registered services; every handler below
    ''' that touches it expects it to be set.
    ''' </summary>
    Private m_application As IApplication
    ''' <summary>
    ''' Used to stop a task's download before its file is deleted.
    ''' </summary>
    Private m_multiThreadDownload As MultiThreadDownload
    ''' <summary>
    ''' While True, tree selection changes do not reload the task list.
    ''' </summary>
    Private m_installApp As Boolean

    Private Sub GuiAddSoftwareDataGridView(ByVal dataGridView As DataGridView)
        With dataGridView
            ' Layout is suspended while the columns are rebuilt and resumed once at the end, so
            ' the grid lays out once rather than after each change.
            dataGridView.SuspendLayout()
            .RowTemplate.Height = 50
            .ScrollBars = ScrollBars.Vertical
            .ContextMenuStrip = menuSoftware
            ' Columns are cleared first, so calling this again on the same grid does not duplicate
            ' them.
            .Columns.Clear()
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbPicture, "colStatus", Language.GetString("PageSoftware.colStatus"), 60, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbPicture, "colIcon", Language.GetString("PageSoftware.colIcon"), 60, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet))
            ' The caption's placeholder is filled with an empty string.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "colName", String.Format(Language.GetString("PageSoftware.colName"), ""), 350, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "colVersion", Language.GetString("PageSoftware.colVersion"), 100, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "colSize", Language.GetString("PageSoftware.colSize"), 150, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "colOperation", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet))
            Me.Controls.Add(dataGridView)
            ' Removing before adding keeps a single subscription when the same grid is set up more
            ' than once, so a double-click runs SoftwareCellDoubleClick once.
            RemoveHandler dataGridView.CellDoubleClick, AddressOf SoftwareCellDoubleClick
            AddHandler dataGridView.CellDoubleClick, AddressOf SoftwareCellDoubleClick
            dataGridView.ResumeLayout()
        End With
    End Sub
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        txtSearch.watermarkText = Language.GetString("SearchApplicationedit")
        btnIntroduce.Text = Language.GetString("AppUnion.Introduce")
        btnNotice.Text = Language.GetString("PageSoftware.Announcement")
        ' Both placeholders in the requirements text are filled with empty strings.
        lblRequirements.Text = String.Format(Language.GetString("PageSoftware.Label2"), "", "")
        btnDelete.Text = Language.GetString("DeleteApplicationInstallation")
        btnRefresh.Text = Language.GetString("PageSoftware.btnRefresh")
        btnInstallTo.Text = Language.GetString("PageSoftware.btnInstall")
        btnSearch.tbText = Language.GetString("PageSoftware.btnSearch")
        menuItemOpenFolder.Text = Language.GetString("PageSoftware.menuItemOpenFolder")
        menuItemShareApp.Text = Language.GetString("AppUnion.ShareApplication")
        btnClearEmptyRecord.Text = Language.GetString("A_EmptyingFailureTasks")
    End Sub

    Private Sub TreeControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If e.Node.Selected Then
            ' Changes made while another page is showing are ignored.
            If m_application.MainForm.CurrentPage.Name <> Me.Name Then
                Return
            End If
            If m_installApp Then
                Return
            End If
            '状态改变时客户自己安装的任务需要自动加载任务
            Me.LoadTask()
        End If
    End Sub
    Private Sub btnMiddleLicense_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rtfMsg As IApplePackageReader
        Dim pkgInfo As PackageInfo

        ' The Tag of the first selected row must hold a MultiThreadDownloadItem; any other object
        ' makes DirectCast throw.
        If dgvTask.SelectedRows.Count > 0 Then
            Dim item As MultiThreadDownloadItem = DirectCast(Me.dgvTask.SelectedRows(0).Tag, MultiThreadDownloadItem)
            AppHelper.Decrypt(item.ItemInfo.FilePath)
        End If
        rtfMsg = DirectCast(m_application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        ' When no package reader service is registered, nothing is read.
        If rtfMsg IsNot Nothing Then
            pkgInfo = New PackageInfo()
            pkgInfo.Identifier = "com.example.app"
            rtfMsg.Read(pkgInfo)
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mesg As String
        If dgvTask.SelectedRows.Count > 0 Then
            ' A single selected row names the task in the prompt; appending "" turns a Nothing
            ' cell value into an empty string. IIf evaluates both branches, so both texts are
            ' looked up either way.
            mesg = CStr(IIf(Me.dgvTask.SelectedRows.Count = 1, String.Format(Language.GetString("PageSoftware.confirmTextDeleteOneTask"), Me.dgvTask.SelectedRows(0).Cells("colName").Value & ""), Language.GetString("PageSoftware.confirmTextDeleteMultiTask")))
            ' Any answer other than OK leaves every task untouched.
            If MessageBox.Show(mesg, Language.GetString("PageSoftware.btnDelete"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.OK Then
                Return
            End If
            ' Each task's download is stopped before its file is deleted. A failed delete is
            ' ignored, so the loop still handles the remaining rows.
            For Each row As DataGridViewRow In Me.dgvTask.SelectedRows
                Dim item As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
                Me.m_multiThreadDownload.StopDownload(item)
                Try
                    System.IO.File.Delete(item.ItemInfo.FilePath)
                Catch ex As Exception
                End Try
            Next
            ' The list is reloaded once, after every selected row has been handled.
            Me.LoadTask()
        End If
    End Sub
    Private Sub btnNoticeClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadAppNotice()
    End Sub
    Private Sub btnIntroduceClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadAppIntroduce()
    End Sub
    Private Sub txtSearchKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Only Enter starts a search; other keys do nothing here.
        If e.KeyCode = Keys.Enter Then
            Me.SearchSoftware()
        End If
    End Sub
    Private Sub EnabelSoftwareClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim mobileDeviceManager As IMobileDeviceManager

        If dgvTask.SelectedRows Is Nothing OrElse dgvTask.SelectedRows.Count = 0 Then
            MessageBox.Show(Language.GetString("PageSoftware.msgSelectTask"), Language.GetString("AppUnion.EnableApplication"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        mobileDeviceManager = DirectCast(m_application.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        ' Passing False anchors the menu above the install button instead of at the cursor.
        Me.InstallSoftwareList(False, mobileDeviceManager)
    End Sub
    Private Sub InstallSoftwareList(ByVal isVerify As Boolean, ByVal mobileDeviceManager As IMobileDeviceManager)
        Dim installMnuItem As ToolStripMenuItem
        Dim info As IApplePackageInstaller
        Dim mnuItem As ToolStripMenuItem
        Dim noFoundMnuItem As ToolStripMenuItem
        Dim location As Point

        ' The menu is rebuilt from scratch each time, so devices that have gone are dropped.
        Me.menuInstall.Items.Clear()

        ' Refresh and the separator are always added together, so the menu has at least two items
        ' exactly when an installer list exists.
        If mobileDeviceManager IsNot Nothing AndAlso mobileDeviceManager.PackageInstaller IsNot Nothing Then
            mnuItem = New ToolStripMenuItem(Language.GetString("PageSoftware.RefreshAvailable"))
            mnuItem.Tag = "Refresh"
            RemoveHandler mnuItem.Click, AddressOf ClikInstallContextMenu
            AddHandler mnuItem.Click, AddressOf ClikInstallContextMenu
            Me.menuInstall.Items.Add(mnuItem)
            Me.menuInstall.Items.Add(New ToolStripSeparator())
            ' With no installers, a disabled entry tells the user nothing was found.
            If mobileDeviceManager.PackageInstaller.Count = 0 Then
                noFoundMnuItem = New ToolStripMenuItem(Language.GetString("PageSoftware.Msg_NoFound"))
                noFoundMnuItem.Enabled = False
                Me.menuInstall.Items.Add(noFoundMnuItem)
            End If
            For Each info In mobileDeviceManager.PackageInstaller
                ' Len returns 0 for Nothing as well as "", so installers without a device
                ' identifier get no entry.
                If Len(info.DeviceIdentifier) <> 0 Then
                    installMnuItem = New ToolStripMenuItem(info.ToString())
                    installMnuItem.Image = DirectCast(GuiHelper.GetMouseStateImage(DirectCast(info.DeviceTypeIcon, Image), 0, 2), Image)
                    installMnuItem.Tag = info.DeviceIdentifier
                    RemoveHandler installMnuItem.Click, AddressOf ClikInstallContextMenu
                    AddHandler installMnuItem.Click, AddressOf ClikInstallContextMenu
                    Me.menuInstall.Items.Add(installMnuItem)
                End If
            Next
        End If

        ' In verify mode the menu opens at the cursor even when it is empty.
        If isVerify Then
            Me.menuInstall.Show(Control.MousePosition)
        ElseIf Me.menuInstall.Items.Count >= 2 Then
            ' The negative Y places the menu above the button: the first item's height times the
            ' remaining item count, plus the separator and 2 pixels. For 4 items with heights 22
            ' and 6: -(3*22 + 6 + 2) = -74, so the menu opens 74 pixels above the button and 5 to
            ' the right.
            location = New Point(5, -((Me.menuInstall.Items.Count - 1) * Me.menuInstall.Items(0).Height + Me.menuInstall.Items(1).Height + 2))
            Me.menuInstall.Show(btnInstallTo, location)
        End If
    End Sub

End Class
End Namespace
