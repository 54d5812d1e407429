' Lists completed software downloads in a grid and acts on the selected rows through a popup menu
' and double clicks. Installs hand the selected file paths to the package installers supplied by
' the device manager, which is fetched from m_app. Deletions go through m_mtd, and LoadData fills
' the grid from m_mtd only once. OnAddDownload can be called from any thread and moves its work
' onto the UI thread before touching the grid.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class PageSoftware
	Inherits Welmero.Components.tbBaseGuiForm
	''' <summary>
	''' Used to look up the device manager through GetObject each time an install starts.
	''' </summary>
	Private m_app As Welmero.Components.IApplication  'app instance


	''' <summary>
	''' Supplies the completed software items to LoadData and performs the deletions.
	''' </summary>
	Private m_mtd As MultiThreadDownload

	''' <summary>
	''' Set on the first LoadData call so the grid is filled only once.
	''' </summary>
	Private m_populate As Boolean

#Region "Popup Menu"
	''' <summary>让用户安装软件</summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub OnMenuInstallClick(sender As Object, e As EventArgs)
		Dim manager As Device.IMobileDeviceManager = Nothing
		manager = CType(m_app.GetObject(GetType(Device.IMobileDeviceManager)), Device.IMobileDeviceManager)
		' If the menu item's Tag equals the value compared below, every installer gets the
		' selection and the method returns.
		If DirectCast(sender, ToolStripMenuItem).Tag IsNot Nothing Then
			If DirectCast(sender, ToolStripMenuItem).Tag = "" Then
				For Each installer As Device.IApplePackageInstaller In manager.PackageInstaller
					OnInstallApp(installer)
				Next
				Return
			End If
		End If
		If manager Is Nothing OrElse manager.PackageInstaller Is Nothing Then
			Return
		End If
		For Each installer As Device.IApplePackageInstaller In manager.PackageInstaller
			' Otherwise only the first installer whose DeviceIdentifier matches the Tag gets the
			' selection.
			If installer.DeviceIdentifier = DirectCast(sender, ToolStripMenuItem).Tag Then
				OnInstallApp(installer)
				Return
			End If
		Next
	End Sub

	Private Sub OnInstallApp(installer As Device.IApplePackageInstaller)
		Dim fileNames As New List(Of String)()
		Dim row As DataGridViewRow
		For Each row In dgvTask.SelectedRows
			' Every selected row's Tag must hold a MultiThreadDownloadItem, and rows without
			' ItemInfo are skipped.
			Dim item As MultiThreadDownloadItemInfo = DirectCast(row.Tag, MultiThreadDownloadItem).ItemInfo
			If item IsNot Nothing Then
				fileNames.Add(item.FilePath)
			End If
		Next
		' The installer is not called when no file paths were collected.
		If fileNames.Count > 0 Then
			installer.InstallApplication(fileNames.ToArray())
		End If
	End Sub

	''' <summary>让用户打开软件</summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub OnMenuOpenClick(sender As Object, e As EventArgs)
		If dgvTask.SelectedRows.Count <= 0 Then
			Return
		End If
		' Only the last entry of SelectedRows is opened, even when several rows are selected.
		Dim dataRow As DataGridViewRow = dgvTask.SelectedRows(dgvTask.SelectedRows.Count - 1)
		Dim item As MultiThreadDownloadItem = DirectCast(dataRow.Tag, MultiThreadDownloadItem)
		Dim appUrl As String = item.ItemInfo.AppleUrl
		If String.IsNullOrEmpty(appUrl) Then
			Return
		End If
		Dim url As String = ""
		' After case-insensitive checks, the URL is rewritten or passed through unchanged, then
		' opened by the shell's default handler.
		If appUrl.ToLower().Contains("") Then
			If appUrl.ToLower().StartsWith("") Then
				url = "" & appUrl.Substring("".Length)
			Else
				url = "" & appUrl
			End If
		Else
			url = appUrl
		End If
		Process.Start(url)
	End Sub

	Private Sub OnMenuDeleteClick(sender As Object, e As EventArgs)
		If MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
			Return
		End If
		' Items are collected first, so the Delete calls run separately from the enumeration of
		' SelectedRows. Items with no file path are skipped.
		Dim listItem As New List(Of MultiThreadDownloadItem)()
		For Each row As DataGridViewRow In dgvTask.SelectedRows
			Dim item As MultiThreadDownloadItem = DirectCast(row.Tag, MultiThreadDownloadItem)
			If Not String.IsNullOrEmpty(item.ItemInfo.FilePath) Then
				listItem.Add(item)
			End If
		Next
		For Each item As MultiThreadDownloadItem In listItem
			m_mtd.Delete(item)
		Next
		' Refreshes the task count after the deletions.
		UpdateTaskCount()
	End Sub

#End Region

	Private Sub OnTaskCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
		' A double click on the header row gives a RowIndex of -1 and is ignored.
		If e.RowIndex < 0 Then
			Return
		End If
		Dim manager As Device.IMobileDeviceManager = CType(m_app.GetObject(GetType(Device.IMobileDeviceManager)), Device.IMobileDeviceManager)
		If manager Is Nothing Then
			Return
		End If
		If manager.PackageInstaller Is Nothing OrElse manager.PackageInstaller.Count <= 0 Then
			Return
		End If
		' With exactly one installer the app installs at once; with two or more, a menu lets the
		' user pick one.
		If manager.PackageInstaller.Count = 1 Then
			OnInstallApp(manager.PackageInstaller(0))
		Else
			ShowInstallerMenu(True, manager)
		End If
	End Sub

	''' <summary>搜索</summary>
	Private Sub Search()
		Try
			Dim keyword As String = txtSearch.Text.Trim().ToLower()
			For Each row As DataGridViewRow In dgvTask.Rows
				' Rows are shown or hidden by a case-insensitive substring match on colName. An
				' exception stops the loop and is swallowed, so rows already visited keep their
				' new visibility.
				If row.Cells("colName").Value.ToString().ToLower().IndexOf(keyword) >= 0 Then
					row.Visible = True
				Else
					row.Visible = False
				End If
			Next
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>加载数据</summary>
	Public Sub LoadData()
		If Not m_populate Then
			m_populate = True
			OnAddDownload(m_mtd.GetItems(ResourceClass.Software, ResourceType.All, TaskState.Completed), True)
		End If
	End Sub


	''' <summary>添加一个任务显示</summary>
	''' <param name="listTask"></param>
	''' <param name="e"></param>
	Private Sub OnAddDownload(ByRef listTask As List(Of MultiThreadDownloadItem), Optional e As Boolean = False)
		Try
			If InvokeRequired Then
				' Re-enters this method on the UI thread with the same arguments.
				Invoke(New DownloadAddHandler(AddressOf OnAddDownload), New Object(1) {listTask, e})
			Else
				dgvTask.SuspendLayout()
				Dim index As Integer = 0
				For Each item As MultiThreadDownloadItem In listTask
					' When e is True, items get consecutive indices, so three items from LoadData
					' get 0, 1 and 2. Otherwise each item gets -1.
					If e Then
						UpdateDgvData(item, index)
						index += 1
					Else
						UpdateDgvData(item, -1)
					End If
					' Processes pending UI messages so the window stays responsive while a long
					' list is added.
					Application.DoEvents()
				Next
				dgvTask.ResumeLayout()
				' Sorts once after all rows are added and layout has resumed.
				Sort()
			End If
		Catch ex As System.Exception

		End Try

	End Sub

End Class
End Namespace
