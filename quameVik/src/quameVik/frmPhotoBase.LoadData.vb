' Loads the photo form's data on a background worker and builds the list views and items that show
' photos. LoadData starts one reused BackgroundWorker. Its DoWork calls the overridable OnLoadData
' hook, and its completion handler restores the loading panel, tree and buttons before calling
' OnLoadDataCompleted. The refresh flag given to LoadData travels as the worker argument and
' returns as the result, so both hooks receive it. The empty overridable members are hooks for
' derived forms. The item factories fill subitems in the same order as the four columns
' CreateListView adds.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports SharePodLib
Imports SharePodLib.Parsers.Artwork
Imports ImageList = System.Windows.Forms.ImageList

Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports quameVik.Generic

Namespace quameVik
Partial Public Class frmPhotoBase
	Inherits frmFileBase

#Region "控件和窗体事件"

	''' <summary>
	''' In photo library mode, records the selected tree node's name before reloading; with no
	''' selected node it reloads and leaves the recorded name unchanged.
	''' </summary>
	Protected Overridable Sub OnRefresh()
		Select Case mButtonSelect
			Case ButtonSelect.PhotoLib
				If Me.tvwDevice.SelectedNode Is Nothing Then
					Me.LoadData(True)
					Return
				End If

				mPhotoLibSelectNodeName = Me.tvwDevice.SelectedNode.Name
		End Select
		Me.LoadData(True)
	End Sub

	Protected Overridable Sub OnLoadData(ByVal blnRefresh As Boolean)

	End Sub

	Protected Overridable Sub OnLoadDataCompleted(ByVal blnRefresh As Boolean)

	End Sub

#Region "Menu"

	Protected Overridable Sub OnViewLargeIcon()

	End Sub

	Protected Overridable Sub OnViewList()

	End Sub
#End Region

#Region "菜单动作"

	Protected Overridable Sub OnListView_DragDrop(ByVal arrFiles As Array)

	End Sub

	Protected Overridable Sub OnDelete()

	End Sub

	Protected Overridable Sub OnDeleteItems(ByVal lvw As ListView, ByVal listItems As List(Of ListViewItem))

	End Sub

	Protected Overridable Sub UpdateThumbnailPhotoLib(ByVal objListView As Object)

	End Sub

	Protected Overridable Sub OnImageViewClosing()

	End Sub
#End Region

#End Region

#Region "bgwLoadData"

	''' <summary>
	''' The worker is created and its handlers attached only on the first call, then reused.
	''' </summary>
	Protected Sub LoadData(Optional ByVal blnRefresh As Boolean = False)
		If bgwLoadData Is Nothing Then
			bgwLoadData = New BackgroundWorker
			With bgwLoadData
				.WorkerSupportsCancellation = True
				AddHandler .DoWork, AddressOf Me.bgwLoadData_DoWork
				AddHandler .RunWorkerCompleted, AddressOf Me.bgwLoadData_RunWorkerCompleted
			End With
		End If

		' A call made while loading is dropped rather than queued, so that call's refresh flag is
		' lost.
		If bgwLoadData.IsBusy Then
			Return
		End If

		' Both refresh controls stay disabled until the completion handler turns them back on.
		btnRefresh.Enabled = False
		tsmiRefresh.Enabled = False
		bgwLoadData.RunWorkerAsync(blnRefresh)
	End Sub

	Private Sub bgwLoadData_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
		' The result is set before the hook runs, so the flag still reaches the completion handler
		' if OnLoadData throws. Exceptions are logged and swallowed, not passed on.
		e.Result = e.Argument
		Try
			' Runs on the worker's thread, not the UI thread.
			Me.OnLoadData(CBool(e.Argument))
		Catch ex As Exception
			Common.LogException(ex.ToString, "bgwLoadData_DoWork")
		End Try
	End Sub

	Private Sub bgwLoadData_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
		Me.pnlLoading.Visible = False
		Me.pnlLoading.SendToBack()
		Me.tvwDevice.Enabled = True
		Me.OnLoadDataCompleted(CBool(e.Result))
		' Passes Nothing for both arguments to refresh any state that depends on the selection
		' after the reload.
		Me.lvw_SelectedIndexChanged(Nothing, Nothing)
		Me.btnRefresh.Enabled = True

		Me.tsmiRefresh.Enabled = True
		' Select-all is enabled only when the current list has items.
		If Me.GetCurrentListView.Items.Count > 0 Then
			Me.btnSelectAll.Enabled = True
		Else
			Me.btnSelectAll.Enabled = False
		End If
	End Sub
#End Region

#Region "功能函数"

	Protected Function CreateListView(ByVal imlSmall As ImageList, ByVal imlLarge As ImageList) As tbListView
		Dim lvw As tbListView

		lvw = New tbListView

		With lvw
			.Items.Clear()
			.Columns.Clear()
			.View = View.Details
			.HideSelection = False
			.FullRowSelect = True
			.GridLines = False
			.MultiSelect = True
			.LabelEdit = True
			.Dock = DockStyle.Fill
			.BorderStyle = BorderStyle.None

			' The Details view set above is overridden here, so lists start in large-icon view.
			.View = View.LargeIcon
			.SmallImageList = imlSmall
			.LargeImageList = imlLarge
			.AllowDrop = True
			.BackColor = Color.FromArgb(242, 244, 247)

			.Columns.Add("File", Me.Language.GetString("file.FileName"), 150, HorizontalAlignment.Left, -1)
			.Columns.Add("size", Me.Language.GetString("file.FileSize"), 80, HorizontalAlignment.Right, -1)
			.Columns.Add("date", Me.Language.GetString("file.CreateTime"), 130, HorizontalAlignment.Left, -1)
			.Columns.Add("path", Me.Language.GetString("file.FilePath"), 320, HorizontalAlignment.Left, -1)
		End With

		' Removing each handler before adding it ensures every handler is attached exactly once.
		RemoveHandler lvw.AfterLabelEdit, AddressOf lvw_AfterLabelEdit
		RemoveHandler lvw.DoubleClick, AddressOf lvw_DoubleClick
		RemoveHandler lvw.DragDrop, AddressOf lvw_DragDrop
		RemoveHandler lvw.DragEnter, AddressOf lvw_DragEnter
		RemoveHandler lvw.ItemDrag, AddressOf lvw_ItemDrag
		RemoveHandler lvw.KeyDown, AddressOf lvw_KeyDown
		RemoveHandler lvw.SelectedIndexChanged, AddressOf lvw_SelectedIndexChanged
		AddHandler lvw.AfterLabelEdit, AddressOf lvw_AfterLabelEdit
		AddHandler lvw.DoubleClick, AddressOf lvw_DoubleClick
		AddHandler lvw.DragDrop, AddressOf lvw_DragDrop
		AddHandler lvw.DragEnter, AddressOf lvw_DragEnter
		AddHandler lvw.ItemDrag, AddressOf lvw_ItemDrag
		AddHandler lvw.KeyDown, AddressOf lvw_KeyDown
		AddHandler lvw.SelectedIndexChanged, AddressOf lvw_SelectedIndexChanged

		Me.pnlContainer.Controls.Add(lvw)

		' HD mode spaces icons 148x155; otherwise 105x105.
		If mIsHD Then
			lvw.SetIconSpacing(New Size(148, 155))
		Else
			lvw.SetIconSpacing(New Size(105, 105))
		End If

		Return lvw
	End Function

	Protected Function CreateListViewItem_4X(ByVal strPathOnPhone As String, ByVal infoFile As iPhoneFileInfo,
		ByVal isLarge As Boolean, Optional ByVal blnShowPath As Boolean = False, Optional ByVal blnFavorite As Boolean = False) As ListViewItem
		Dim item As ListViewItem

		item = New ListViewItem()

		With item
			' The item key is the full path on the phone, and the text is just the file name.
			.Name = strPathOnPhone
			.Text = Path.GetFileName(strPathOnPhone)
			.ImageKey = CStr(GetExtension(strPathOnPhone, isLarge, False))
			.Font = Me.Font

			If infoFile IsNot Nothing Then
				' The size subitem's tag keeps the raw byte count next to the formatted text.
				.SubItems.Add(Utility.FormatFileSize(infoFile.st_size)).Tag = infoFile.st_size

				.SubItems.Add(infoFile.BirthTime.ToString("yyyy-MM-dd HH:mm:ss"))

				' The path column shows the item's path only when there is no link target and
				' blnShowPath is set. Otherwise it shows the link target, which may be empty. The
				' tag stores the modify time.
				.SubItems.Add(IIf(infoFile.LinkTarget.Length = 0 AndAlso blnShowPath, item.Name, infoFile.LinkTarget)).Tag = infoFile.ModifyTime.ToString("yyyy-MM-dd HH:mm:ss")
			Else
				' Without file info, the size and date cells are blank and the path cell shows the
				' item's path.
				.SubItems.Add("").Tag = 614400
				.SubItems.Add("")
				.SubItems.Add(item.Name)
			End If

			.Tag = ListViewItemType.pic
		End With

		Return item
	End Function

	Protected Function CreateListViewItem_5X(ByVal pItem As PhotoItem, ByVal isLarge As Boolean) As ListViewItem
		Dim myItem As ListViewItem

		myItem = New ListViewItem()
		With myItem
			.Name = pItem.FilePathOnPhone
			.Text = Path.GetFileName(pItem.FilePathOnPhone)
			.ImageKey = CStr(GetExtension(pItem.FilePathOnPhone, isLarge, False))
			.Font = Me.Font
			.SubItems.Add(Utility.FormatFileSize(pItem.FileSize)).Tag = pItem.FileSize
			.SubItems.Add(pItem.CreateDate.ToString("yyyy-MM-dd HH:mm:ss"))
			' Unlike the 4X builder, the path subitem's tag holds the creation date rather than a
			' modify time.
			.SubItems.Add(myItem.Name).Tag = pItem.CreateDate.ToString("yyyy-MM-dd HH:mm:ss")
			.Tag = ListViewItemType.pic
		End With

		Return myItem
	End Function

	Protected Sub SelectAll()
		Dim lvw As ListView

		lvw = Me.GetCurrentListView

		For Each Item As ListViewItem In lvw.Items
			Item.Selected = True
		Next Item
		lvw.Focus()
	End Sub

	Protected Sub lvw_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		OnShowPhoto(sender, tvwDevice.SelectedNode)
	End Sub

	Protected Sub lvw_AfterLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs)
		' Every in-place rename is cancelled, so item text never changes even though LabelEdit is
		' enabled.
		e.CancelEdit = True
	End Sub
#End Region

End Class
End Namespace
