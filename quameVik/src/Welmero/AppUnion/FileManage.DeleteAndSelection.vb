' Deletes the selected entries of the current list view, either as favorite path records in the
' music database or as files and folders on the connected device, and also handles selection
' commands, adding favorites, tree expansion placeholders and device-dependent icons and messages.
' DoDelete, AddToFavorite and the selection helpers all act on whatever GetCurrentListView
' returns. Device deletes go through the handle from GetCurrentAfcHandle and report through
' HandleProgress, while _deleteCanceled is reset before the loop and checked after each item.
' Favorites are stored in _musicDB under the device identifier.
Imports System.IO
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components


Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Private Variables "

#Region " Device "
	Private _ipDevice As iPhoneDevice
#End Region

#Region " Interface "
	Private _ifApp As IApplication
#End Region

	Private _lvFavorite As tbListView
	Private _treeNodeType As TreeNodeType

	''' <summary>
	''' Reset to False at the start of each device delete; once true, the loop stops and the
	''' remaining selected rows stay in the list.
	''' </summary>
	Private _deleteCanceled As Boolean
	''' <summary>
	''' Passed as both current and total in the Completed progress report that ends every delete.
	''' </summary>
	Private _totalProgress As Long
	''' <summary>
	''' Formatted with the number of selected items to build the confirmation prompt.
	''' </summary>
	Private _deleteConfirmFormat As String

	Private _musicDB As CoreFoundation.MusicDB

#End Region

#Region " Delete "


	Public Sub DoDelete()
		Try
			Dim lvCurrent As ListView = GetCurrentListView()
			If lvCurrent.SelectedItems.Count > 0 Then
				' Answering No returns before the cursor or controls change, so nothing needs
				' restoring.
				If MessageBox.Show(String.Format(_deleteConfirmFormat, lvCurrent.SelectedItems.Count), Language.GetString("tipinfo.deletefiles"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub

				SetWaitCursor(False)

				If _treeNodeType = TreeNodeType.MyFavorite Then

					' Selected rows are copied first, because removing rows while enumerating
					' SelectedItems would change that collection.
					Dim deletedItems As New List(Of ListViewItem)
					Dim deletedPaths As New List(Of String)

					For Each item As ListViewItem In lvCurrent.SelectedItems
						deletedItems.Add(item)

						' The second sub-item's Tag holds the stored favorite path that the
						' database delete matches.
						deletedPaths.Add(item.SubItems(1).Tag)
					Next

					' Rows leave the view only if the database delete reports success; otherwise
					' only the count is refreshed.
					If _musicDB.Delete_FavoritePath(_ipDevice.Identifier, deletedPaths) Then

						lvCurrent.SuspendLayout()

						For Each item As ListViewItem In deletedItems
							lvCurrent.Items.Remove(item)
						Next

						lvCurrent.ResumeLayout()

					End If

					CountInfo(lblTotalCount, lvCurrent.Items.Count, True)

				Else
					Dim selectedItems As New List(Of ListViewItem)
					For Each item As ListViewItem In lvCurrent.SelectedItems
						selectedItems.Add(item)
					Next
					Dim afcHandle As IntPtr

					afcHandle = GetCurrentAfcHandle()
					lblCurrentFile.Text = String.Empty
					_deleteCanceled = False
					HandleProgress("", 0, 0, ProgressAction.Delete)
					EnabledControls(False)
					Dim removedItems As List(Of ListViewItem) = New List(Of ListViewItem)()
					For Each lvi As ListViewItem In selectedItems
						Dim s As String = lvi.Name
						If lvi.Tag = ListViewItemType.Folder Then
							' The matching tree node is found by searching all levels for a node
							' whose Name equals the item's path, and is removed only if the delete
							' was not canceled.
							Me._ipDevice.DeleteDirectory(afcHandle, s, True, New Welmero.Device.FileDeleteHandler(AddressOf DeleteFileCallback))
							If Not Me._deleteCanceled Then
								Dim treeNodes As TreeNode() = Me.GetCurrentTreeView().Nodes.Find(s, True)
								If treeNodes IsNot Nothing AndAlso treeNodes.Length > 0 Then treeNodes(0).Remove()
							End If
						Else
							Me._ipDevice.DeleteFile(afcHandle, s)
						End If
						' A canceled item is never added to removedItems, so it and every later
						' item stay visible.
						If Me._deleteCanceled Then Exit For
						removedItems.Add(lvi)
						' Rows are removed in batches of 30; with 65 deletable items the list
						' shrinks after the 30th and 60th, and the last 5 are flushed after the
						' loop. DoEvents keeps the window responsive between items.
						If removedItems.Count = 30 Then
							For Each lvi1 As ListViewItem In removedItems
								lvCurrent.Items.Remove(lvi1)
							Next
							removedItems.Clear()
						End If
						Application.DoEvents()
					Next
					If removedItems.Count > 0 Then
						For Each lvi As ListViewItem In removedItems
							lvCurrent.Items.Remove(lvi)
						Next
						removedItems.Clear()
						Application.DoEvents()
					End If

					CountInfo(lblTotalCount, lvCurrent.Items.Count, True)
				End If
			End If

			' Runs even when nothing was selected, so controls are re-enabled and progress is
			' marked Completed in every path.
			SetWaitCursor(True)
			HandleProgress("", Me._totalProgress, Me._totalProgress, ProgressAction.Completed)
			EnabledControls(True)
		Catch e As Exception
			' Restores the same UI state as a normal finish before showing the error; rows already
			' flushed stay removed, while deleted rows still waiting in the batch remain listed.
			SetWaitCursor(True)
			HandleProgress("", Me._totalProgress, Me._totalProgress, ProgressAction.Completed)
			EnabledControls(True)
			MessageBox.Show(e.Message, Language.GetString("tipinfo.deletefiles"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub SelectAll()

		For Each item As ListViewItem In GetCurrentListView().Items
			item.Selected = True
		Next

	End Sub

	Private Sub InvertSelection()

		For Each item As ListViewItem In GetCurrentListView().Items
			' Flips each row, so selected rows become unselected and the rest become selected.
			item.Selected = IIf(item.Selected, False, True)
		Next

	End Sub

	Private Sub DeselectAll()

		For Each item As ListViewItem In GetCurrentListView().SelectedItems
			item.Selected = False
		Next

	End Sub

	Private Sub AddToFavorite()
		Dim lvCurrent As ListView = GetCurrentListView()
		If lvCurrent.SelectedItems.Count > 0 Then
			Dim hasItem As Boolean = False
			For Each lvi As ListViewItem In lvCurrent.SelectedItems
				hasItem = True
				' Skips paths already listed as favorites and paths whose database insert fails;
				' IsDirectory fills pathInfo for building the new favorite row.
				If IsInFavoriteList(lvi.Name) Then Continue For
				If Not Me._musicDB.Insert_FavoritePath(Me._ipDevice.Identifier, Me._ipDevice.Jailbreaked, lvi.Name) Then Continue For
				Dim pathInfo As iPhoneFileInfo = Nothing
				Me._ipDevice.IsDirectory(lvi.Name, pathInfo)
				_lvFavorite.Items.Add(GetFileContent(lvi.Name, pathInfo, Me._lvFavorite.View = View.LargeIcon, True, True, lvi.Name))
				Application.DoEvents()
			Next
			If Not hasItem Then
				Dim path As String = GetCurrentTreeView().SelectedNode.Name
				If path = "本机" Then Return
				If Me._musicDB.Insert_FavoritePath(Me._ipDevice.Identifier, Me._ipDevice.Jailbreaked, path) Then
					Dim dInfo As iPhoneFileInfo = Nothing
					If Me._ipDevice.IsDirectory(path, dInfo) Then
						_lvFavorite.Items.Add(GetFileContent(path, dInfo, Me._lvFavorite.View = View.LargeIcon, True, True, path))
					End If
				End If
			End If
			Me._ifApp.ShowMainTipForm(Language.GetString("tipinfo.parturearriveendtipinfo"))
		Else
			' With no selection, the selected tree folder is favorited instead, but only if it is
			' not the 本机 node, is not already stored, inserts successfully and is a directory.
			Dim _pathDevice As String = GetCurrentTreeView().SelectedNode.Name
			If _pathDevice = "本机" Then Return
			If IsFavoritePathExist(_pathDevice) Then Return
			If Not Me._musicDB.Insert_FavoritePath(Me._ipDevice.Identifier, Me._ipDevice.Jailbreaked, _pathDevice) Then Return
			Dim dInfo As iPhoneFileInfo = Nothing
			If Not Me._ipDevice.IsDirectory(_pathDevice, dInfo) Then Return
			_lvFavorite.Items.Add(GetFileContent(_pathDevice, dInfo, Me._lvFavorite.View = View.LargeIcon, True, True, _pathDevice))
			Me._ifApp.ShowMainTipForm(Language.GetString("tipinfo.menudockadded"))
		End If
	End Sub

	''' <summary>
	''' A jailbroken device with a path lacking "Music" is checked as given; otherwise "User/Media/"
	''' and "Media/" are stripped and three forms are checked, e.g. "User/Media/Photos" becomes
	''' "Photos", "User/Media/Photos" and "iTunes_Control/Music/Photos".
	''' </summary>
	Private Function IsFavoritePathExist(ByVal _pathDevice As String) As Boolean

		Dim _success As Boolean = False

		Dim paths As New List(Of String)
		If Me._ipDevice.Jailbreaked AndAlso _pathDevice.IndexOf("Music") = -1 Then
			paths.Add(_pathDevice)
		Else
			_pathDevice = _pathDevice.Replace("User/Media/", "").Replace("Media/", "")
			paths.Add(_pathDevice)
			paths.Add("User/Media/" & _pathDevice)
			paths.Add("iTunes_Control/Music/" & _pathDevice)
		End If

		If Me._musicDB.CheckPathExist(paths) Then
			_success = True
		End If

		paths.Clear()
		paths = Nothing

		Return _success

	End Function

#End Region

#Region " Event "

	Private Sub menuUploadFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuUploadFiles.Click
		AddUploadFileTo()
	End Sub

	Private Sub OnCommandClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		RunCommand()
	End Sub

	Private Sub AddExpandNode(ByVal tn As TreeNode)
		AddExpandNode(tn, False)
	End Sub

	''' <summary>
	''' Adds an empty child so the node shows an expand sign; without force, only when the device
	''' reports subfolders under the node's path.
	''' </summary>
	Private Sub AddExpandNode(ByVal tn As TreeNode, ByVal force As Boolean)
		If force Then
			tn.Nodes.Add("")
		ElseIf Me._ipDevice.HasSubFolders(tn.Name, New String() {}) Then
			tn.Nodes.Add("")
		End If
	End Sub

	Private Sub CheckDeviceIcon()

		Dim pt As String
		' Product Type
		pt = Me._ipDevice.ProductType

		' The icon under the key "My Device" is chosen by the product type prefix, with the disk
		' icon for anything not matching iPhone or iPod.
		If pt Like "iPhone*" Then

			Me.imlSmall.Images.Add("My Device", My.Resources.TreeNode_iPhone)

		ElseIf pt Like "iPod*" Then

			Me.imlSmall.Images.Add("My Device", My.Resources.TreeNode_iPod)

		Else

			Me.imlSmall.Images.Add("My Device", My.Resources.TreeNode_Disk)

		End If

	End Sub

#End Region

#Region "Others"

	Private Function GetProductMessage() As String

		Dim message, nPT As String
		nPT = Me._ipDevice.ProductType
		message = Language.GetString("file.str.message")

		' Checks are case-insensitive and iPod nano is tested first; iPod nano and iPhone append a
		' suffix, while other devices use the base text as a format with the games text inserted.
		If nPT.StartsWith("iPod nano", StringComparison.OrdinalIgnoreCase) Then
			message &= Language.GetString("file.str.message.ipodnano")

		ElseIf nPT.StartsWith("iPhone", StringComparison.OrdinalIgnoreCase) Then
			message &= Language.GetString("file.str.message.default")

		Else
			message = String.Format(message, Language.GetString("file.str.message.ipodgames"))
		End If

		Return message

	End Function

#End Region

End Class
End Namespace
