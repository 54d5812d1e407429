' Builds and maintains the software list's category panel and deletes packages from the grid.
' OnDeleteSoft and OnPackageRemoved remove rows from the grid and from _dictSoft, then call
' SetSoftCategory to rebuild the panel. LoadCategoryButtons rebuilds the panel from the grid rows:
' it adds the "all" and "unknown" radios and, for the chosen category type, one radio per distinct
' key. AddCategoryButton and AddRadioButton share a key dictionary and the panel's controls. Once
' the panel is full, later categories go into a "more" button's Tag list instead of onto the
' panel.
Imports System.IO
Imports System.Threading
Imports Welmero.Utility
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
	Partial Public Class LocalSoftForm
		Inherits Welmero.Components.tbBaseGuiForm

		Protected Sub OnDeleteSoft(ByVal currentDgv As DataGridView, ByVal lstRows As List(Of DataGridViewRow), ByVal isDeleteFile As Boolean)
			If RuntimeGuard.Check(2616) Then
				' Calls from another thread are re-posted through Invoke, so all grid, dictionary
				' and panel changes happen on the UI thread.
				If Me.InvokeRequired Then
					Me.Invoke(New DeleteSoftDelegate(AddressOf OnDeleteSoft), currentDgv, lstRows, isDeleteFile)
					Return
				End If
				Dim lstPackages As New List(Of PackageInfo)
				Dim row As DataGridViewRow
				Dim fp As String
				For Each row In lstRows
					' Rows already detached from a grid have Index -1 and are skipped.
					If row.Index <> -1 Then
						fp = row.Cells(ColumnName.ColSoftPath).Value
						Try
							If isDeleteFile AndAlso File.Exists(fp) Then
								File.Delete(fp)
							End If
							' The PackageInfo must be read before the row leaves the grid and
							' _dictSoft, because the lookup returns Nothing once either is gone.
							' If File.Delete throws, the package is not queued for the reader, but
							' the row and its dictionary entry are still removed below.
							lstPackages.Add(GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow)))
						Catch ex As Exception

						End Try
						CType(currentDgv, tbDataGridView).RemoveGroupItem(CType(row, tbDataGridViewRow))
						If _dictSoft.ContainsKey(fp) Then
							_dictSoft.Remove(fp)
						End If
					End If
				Next
				' Category counts are rebuilt from the remaining rows, so the counts on the
				' buttons match the grid after the deletion.
				SetSoftCategory()
				If _packageReader IsNot Nothing Then
					' The reader receives every package whose file step succeeded. It is told
					' whether to delete files as well, matching isDeleteFile.
					_packageReader.RemovePackage(lstPackages, CType(IIf(isDeleteFile, IApplePackageReader.Action.RemoveAndDeleteFile, IApplePackageReader.Action.Remove), IApplePackageReader.Action))
				End If
			End If
		End Sub

		Protected Sub OnPackageRemoved(ByVal lstPackages As List(Of PackageInfo))
			If Not RuntimeGuard.Check(2620) Then
				Return
			End If
			Dim lstRows As New List(Of DataGridViewRow)
			Try
				Dim i As Integer
				Dim info As PackageInfo
				Dim infoByPkgPath As String
				' Each grid row is compared with every removed package by lower-cased PackagePath.
				' For example, "C:\A\X.ipa" matches "c:\a\x.ipa". Rows whose info cannot be
				' resolved are skipped.
				For i = dgvSoft.Rows.Count - 1 To 0 Step -1
					info = GetPackageInfoByDataGridViewRow(CType(dgvSoft.Rows(i), tbDataGridViewRow))
					If info Is Nothing Then
						Continue For
					End If
					infoByPkgPath = info.PackagePath.ToLower
					For Each pkg As PackageInfo In lstPackages
						If infoByPkgPath = pkg.PackagePath.ToLower Then
							lstRows.Add(dgvSoft.Rows(i))
							Exit For
						End If
					Next
				Next
				If lstRows.Count > 0 Then
					' Passes False so that removal the reader reported never deletes files here.
					OnDeleteSoft(dgvSoft, lstRows, False)
				End If
			Catch ex As Exception

			End Try
			' Runs even when the matching loop throws, because the exception is swallowed above.
			UpdateDataGridviewRowsCount(Nothing)
		End Sub

		Protected Function GetPackageInfoByDataGridViewRow(ByVal row As tbDataGridViewRow) As PackageInfo
			Dim info As PackageInfo = Nothing
			Dim fp As String
			' An index outside the grid, such as -1 for a removed row, yields Nothing rather than
			' an exception.
			If -1 < row.Index AndAlso row.Index <= dgvSoft.Rows.Count - 1 Then
			Else
				Return info
			End If
			' The path cell holds the _dictSoft key, and element 0 of the stored array is the
			' PackageInfo.
			fp = row.Cells(ColumnName.ColSoftPath).Value
			If _dictSoft.ContainsKey(fp) Then
			Else
				Return info
			End If
			info = _dictSoft(fp)(0)
			Return info
		End Function

		Protected Overridable Sub SetSoftCategory()
			If Me.InvokeRequired Then
				Me.Invoke(New ThreadStart(AddressOf SetSoftCategory))
				Return
			End If
			' Genre is the only category type this form rebuilds. Subclasses may override it.
			LoadCategoryButtons(Me.flpnlCategoryiTunes, Me.dgvSoft, CategoryType.Genre)
		End Sub

		Private Sub LoadCategoryButtons(ByRef pnl As Panel, ByRef dgv As tbDataGridView, ByVal kind As CategoryType)
			Dim btnTitle As tbButton
			Dim dict As Dictionary(Of String, String)
			Dim iHeight As Integer
			Dim iUnknownCount As Integer
			Dim strTitle As String
			Dim dictGenre As Dictionary(Of String, String)
			Dim rbtnAll As tbRadioButton
			If Not RuntimeGuard.Check(2624) Then
				Return
			End If
			dict = New Dictionary(Of String, String)
			strTitle = ""
			Select Case kind
				Case CategoryType.AppId
					strTitle = Language.GetString("")
				Case CategoryType.Genre
					strTitle = Language.GetString("")
				Case CategoryType.InstallPath
					strTitle = Language.GetString("")
			End Select
			' The panel and key dictionary start empty, so every rebuild recreates all radios. The
			' title button takes the first slot at top 0.
			pnl.Controls.Clear()
			dict.Clear()
			btnTitle = CreateSoftCategory(pnl.Name & "", strTitle, 0, pnl.Width, True)
			pnl.Controls.Add(btnTitle)
			iHeight = btnTitle.Height
			iUnknownCount = 0
			AddCategoryButton(dict, pnl, "10", Language.GetString(""), iHeight, 0)
			Select Case kind
				Case CategoryType.Genre
					dictGenre = SoftManageDB.GetInstance().Get_AllGenreType(Language.CurrentLanguage)
					LoadGenreCategory(dgv, dict, pnl, iUnknownCount, iHeight, dictGenre)
				Case CategoryType.InstallPath
					LoadInstallPathCategory(dgv, dict, pnl, iHeight)
				Case CategoryType.AppId
					LoadAppIdCategory(dgv, dict, pnl, iUnknownCount, iHeight)
			End Select
			If iUnknownCount > 0 Then
				' Unknown rows are counted by the loaders through ByRef and get a single key "20"
				' radio at the end, carrying the total.
				AddCategoryButton(dict, pnl, "20", Language.GetString(""), iHeight, iUnknownCount)
			End If
			' If the rebuild left nothing selected, the "all" radio is checked. The CType yields
			' Nothing when no control has that name.
			If NoCategoryChecked(pnl) Then
				rbtnAll = CType(pnl.Controls(pnl.Name & "10"), tbRadioButton)
				If rbtnAll IsNot Nothing Then
					rbtnAll.Checked = True
				End If
			End If
			dict.Clear()
			dict = Nothing
		End Sub

		Private Sub LoadGenreCategory(ByVal dgv As tbDataGridView, ByVal dict As Dictionary(Of String, String), ByVal pnl As Panel, ByRef unknownCount As Integer, ByRef height As Integer, ByRef dictGenre As Dictionary(Of String, String))
			If Not RuntimeGuard.Check(2628) Then
				Return
			End If
			Dim row As DataGridViewRow
			Dim info As PackageInfo
			Dim s As String
			Dim ex As Exception
			Dim bContainsGameRow As Boolean = False
			' Unlike the install-path and app-id loaders, this loop includes hidden rows.
			For Each row In CType(dgv, DataGridView).Rows
				info = GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
				If info Is Nothing Then
					Continue For
				End If
				AddCategoryButton(dict, pnl, "10", Language.GetString("soft_category_all"), height)
				Try
					If info.GenreId <> "" Then
						' When any row has GenreId 6014, chkGame is enabled after the loop. A
						' GenreId that is not numeric makes CDbl throw, and that row is skipped by
						' the empty Catch.
						If CDbl(info.GenreId) = 6014 Then
							bContainsGameRow = True
						End If
						s = Language.GetString("soft_category_unkownautogenerate")
						' The label is chosen in this order: the database name, then the
						' UnionAppGenreType enum name, then the package's own Genre text. GenreId
						' 20 keeps the unknown label.
						If CDbl(info.GenreId) <> 20 Then
							If dictGenre.ContainsKey(info.GenreId) Then
								s = dictGenre(info.GenreId)
							Else
								s = System.Enum.GetName(GetType(UnionAppGenreType), Integer.Parse(info.GenreId))
							End If
							If String.IsNullOrEmpty(s) Then
								s = info.Genre
							End If
						End If
						AddCategoryButton(dict, pnl, info.GenreId, s, height)
					Else
						' Rows with an empty GenreId are moved to key "20" and counted as unknown
						' instead of getting a radio here.
						info.GenreId = "20"
						unknownCount += 1
						Continue For
					End If
				Catch ex

				End Try
			Next
			chkGame.Enabled = bContainsGameRow
		End Sub

		Private Sub LoadInstallPathCategory(ByVal dgv As tbDataGridView, ByVal dict As Dictionary(Of String, String), ByVal pnl As Panel, ByRef height As Integer)
			If RuntimeGuard.Check(2632) Then
				Dim row As DataGridViewRow
				Dim info As PackageInfo
				Dim installedPath As String
				Dim ex As Exception
				For Each row In CType(dgv, DataGridView).Rows
					If row.Visible = False Then Continue For
					info = GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
					If info Is Nothing Then
						Continue For
					End If
					AddCategoryButton(dict, pnl, "10", Language.GetString("dic_CategroyInstallPath"), height)
					Try
						' The key is the full folder path and the label is only its last segment.
						' Two folders with the same name therefore get separate radios with
						' identical text.
						installedPath = Path.GetDirectoryName(info.PackagePath)
						AddCategoryButton(dict, pnl, installedPath, Path.GetFileName(installedPath), height)
					Catch ex

					End Try
				Next
			End If
		End Sub

		Private Sub LoadAppIdCategory(ByVal dgv As tbDataGridView, ByVal dict As Dictionary(Of String, String), ByVal pnl As Panel, ByRef unknownCount As Integer, ByRef height As Integer)
			If RuntimeGuard.Check(2636) Then
				Dim row As DataGridViewRow
				Dim info As PackageInfo
				Dim appId As String
				Dim ex As Exception
				For Each row In CType(dgv, DataGridView).Rows
					If row.Visible = False Then Continue For
					info = GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
					If info Is Nothing Then
						Continue For
					End If
					AddCategoryButton(dict, pnl, "10", Language.GetString("soft_category_all_app"), height)
					appId = info.AppleId
					' An empty AppleId only raises the unknown count and adds no radio.
					If appId.Length = 0 Then
						appId = Language.GetString("soft_category_unkownautogenerate")
						unknownCount += 1
					Else
						Try
							AddCategoryButton(dict, pnl, appId, appId, height)
						Catch ex

						End Try
					End If
				Next
			End If
		End Sub

		Private Sub AddCategoryButton(ByVal dict As Dictionary(Of String, String), ByVal pnl As Panel, ByVal categoryKey As String, ByVal categoryText As String, ByRef height As Integer, Optional ByVal itemCount As Integer = 1)
			If RuntimeGuard.Check(2640) Then
				' The first time a key appears, it is recorded and gets a radio with the given
				' itemCount. Later occurrences only increase a count.
				If dict.ContainsKey(categoryKey) = False Then
					dict.Add(categoryKey, categoryText)
					AddRadioButton(pnl.Name & categoryKey, categoryText, itemCount, pnl, height)
				Else
					If pnl.Controls.IndexOfKey(pnl.Name & categoryKey) >= 0 Then
						Dim rbutton As tbRadioButton = CType(pnl.Controls.Item(pnl.Name & categoryKey), tbRadioButton)
						If rbutton IsNot Nothing Then
							Dim count As Integer = 0
							If rbutton.Tag IsNot Nothing Then
								' The radio's Tag is read as its current count. For example, Tag 2
								' and text "Games (2)" become "Games (3)" with Tag 3. A missing or
								' non-numeric Tag counts as 0.
								Integer.TryParse(CStr(rbutton.Tag), count)
							End If
							count += 1
							rbutton.Text = String.Format("{0} ({1})", GetRadioButtonText(rbutton.Text), count)
							rbutton.Tag = count
						End If
					Else
						' A key that is in dict but has no radio on the panel was moved into the
						' "more" button's list, so its count is increased there instead. If the
						' key is in neither place, nothing changes.
						Dim button As tbButton = GetCategoryMoreButton(pnl)
						If button Is Nothing Then
							Return
						End If
						Dim list As List(Of CategoryInfo.CategoryItem) = CType(button.Tag, List(Of CategoryInfo.CategoryItem))
						If list Is Nothing Then
							list = New List(Of CategoryInfo.CategoryItem)
						End If
						For Each item As CategoryInfo.CategoryItem In list
							If item.Name = pnl.Name & categoryKey Then
								item.SetCount(item.GetCount() + 1)
								Return
							End If
						Next
					End If
				End If
			End If
		End Sub

		Private Sub AddRadioButton(ByVal categoryName As String, ByVal categoryText As String, ByVal itemCount As Integer, ByVal pnl As Panel, ByRef height As Integer)
			Dim conMoreCategory As tbButton
			Dim iTop As Integer
			Dim rbutton As tbRadioButton
			Dim ctrlLastButton As Control
			Dim lstNewCategoryItem As List(Of CategoryInfo.CategoryItem)
			Dim lstCategoryItem As List(Of CategoryInfo.CategoryItem)
			If Not RuntimeGuard.Check(2644) Then
				Return
			End If
			conMoreCategory = Me.GetCategoryMoreButton(pnl)
			' Controls are stacked every 23 pixels by how many controls the panel holds. For
			' example, with 3 controls the new radio goes at top 69 and is added only if 69 + 18
			' fits within the panel height.
			iTop = pnl.Controls.Count * 23
			If conMoreCategory Is Nothing Then
				If iTop + 18 <= pnl.Height Then
					rbutton = Me.CreateCategoryRadioButton(categoryName, categoryText, itemCount, iTop, pnl.Width)
					' Removing the handler before adding it keeps menuHandle attached once.
					RemoveHandler rbutton.CheckedChanged, AddressOf Me.menuHandle
					AddHandler rbutton.CheckedChanged, AddressOf Me.menuHandle
					pnl.Controls.Add(rbutton)
					' The ByRef height grows only when the new radio extends past the panel's
					' bottom edge.
					If rbutton.Top + rbutton.Height > pnl.Height Then
						height = rbutton.Top + rbutton.Height
					End If
				Else
					' When there is no room left, the last control is replaced by a "more" button
					' at the same top. Both that control's entry and the new one go into the
					' button's Tag list. Its count is taken from CInt of its Tag.
					ctrlLastButton = pnl.Controls.Item(pnl.Controls.Count - 1)
					conMoreCategory = Me.CreateSoftCategory(pnl.Name & "_lnkviewmorecategory", Me.CONST_MORE_CATEGORY_TEXT, ctrlLastButton.Top, pnl.Width, False)
					RemoveHandler conMoreCategory.Click, AddressOf Me.moreCategoryHandle
					AddHandler conMoreCategory.Click, AddressOf Me.moreCategoryHandle
					lstNewCategoryItem = New List(Of CategoryInfo.CategoryItem)
					lstNewCategoryItem.Add(New CategoryInfo.CategoryItem(ctrlLastButton.Name, Me.GetRadioButtonText(ctrlLastButton.Text), CInt(ctrlLastButton.Tag), False))
					lstNewCategoryItem.Add(New CategoryInfo.CategoryItem(categoryName, categoryText, itemCount, False))
					conMoreCategory.Tag = lstNewCategoryItem
					pnl.Controls.Add(conMoreCategory)
					pnl.Controls.Remove(ctrlLastButton)
				End If
			Else
				' After the "more" button exists, every further category is appended to its list
				' and the panel gets no more controls.
				lstCategoryItem = CType(conMoreCategory.Tag, List(Of CategoryInfo.CategoryItem))
				If lstCategoryItem Is Nothing Then
					lstCategoryItem = New List(Of CategoryInfo.CategoryItem)
				End If
				lstCategoryItem.Add(New CategoryInfo.CategoryItem(categoryName, categoryText, itemCount, False))
				conMoreCategory.Tag = lstCategoryItem
			End If
		End Sub

	End Class
End Namespace
