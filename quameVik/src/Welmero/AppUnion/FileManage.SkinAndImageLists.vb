' Supports a device file-management form: it builds localized labels for document folder kinds,
' creates the icon image lists, loads voice memos into the list view grouped by age, fills app
' icons into the large image list, and shuts down worker threads and temporary files when the form
' closes. The methods share mDevice, mListView and mTempDirectory. InitializeImageLists must run
' before FillImageList, because it creates mImageListAppLarge and the fixed list view groups that
' InsertIntoListViewGroup looks up by key.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Partial Public Class FileManage
	Inherits tbBaseGuiForm

	Private mDevice As Device.iPhoneDevice
	''' <summary>
	''' Worker threads keyed by name; BeforeFormClose aborts any that are still running and then
	''' empties the dictionary.
	''' </summary>
	Private mThreadDict As Dictionary(Of String, Thread)
	Private mThreadDeletion As Thread

	Private mListView As tbListView
	Private mDBVoiceMemosDB As VoiceMemosDB

	''' <summary>
	''' Voice memo type map parsed from the downloaded plist; it is replaced only when that download
	''' succeeds.
	''' </summary>
	Private mDicTypeGuid As Dictionary(Of Object, Object)
	Private mImageListAppSmall As ImageList
	Private mImageListAppLarge As ImageList
	Private mImageListSkinSmall As ImageList
	Private mImageListSkinLarge As ImageList
	Private mTempDirectory As String
	''' <summary>
	''' Package info keyed by the same string as ListViewItem.Name, which lets FillImageList match
	''' rows to packages.
	''' </summary>
	Private mDicLibrary As Dictionary(Of String, FileSharingPackageInfo)

	''' <summary>
	''' Folder kind to display label; starts with eight localized defaults and may then be
	''' overwritten by stored labels.
	''' </summary>
	Private _AllowfolderDict As Dictionary(Of DocumentFolderKind, String)

	Private mb_Skin_Initialized As Boolean

	Private Sub Initialize_Skin_Data()
		Dim dic, dicChinese As Dictionary(Of String, String)
		Dim folderKind As DocumentFolderKind
		dicChinese = MusicDB.Instance.Get_Documents_OpenWith_Soft(Me.mDevice.Identifier)
		dic = New Dictionary(Of String, String)

		'try to map the dictionary from name to chinese with ap
		For Each it As KeyValuePair(Of String, String) In dicChinese
			folderKind = DocumentFolderKind.Unknown
			Dim nkey As Integer = 0
			If Integer.TryParse(it.Key, nkey) Then
				folderKind = nkey
			Else
				'try identify the ap with name
				For Each iAp As DocumentFolderKind In [Enum].GetValues(GetType(DocumentFolderKind))
					If iAp.ToString.EndsWith(it.Key, StringComparison.OrdinalIgnoreCase) Then
						folderKind = iAp
						Exit For
					End If
				Next
			End If
			dic.Item(folderKind.ToString) = it.Value
		Next

		Me._AllowfolderDict = New Dictionary(Of DocumentFolderKind, String)
		Me._AllowfolderDict.Add(DocumentFolderKind.CARTOON, Me.LocalizedString(DocumentFolderKind.CARTOON))
		Me._AllowfolderDict.Add(DocumentFolderKind.Weather, Me.LocalizedString(DocumentFolderKind.Weather))
		Me._AllowfolderDict.Add(DocumentFolderKind.Stocks, Me.LocalizedString(DocumentFolderKind.Stocks))
		Me._AllowfolderDict.Add(DocumentFolderKind.VIDEO, Me.LocalizedString(DocumentFolderKind.VIDEO))
		Me._AllowfolderDict.Add(DocumentFolderKind.MusicVideo, Me.LocalizedString(DocumentFolderKind.MusicVideo))
		Me._AllowfolderDict.Add(DocumentFolderKind.EBOOK, Me.LocalizedString(DocumentFolderKind.EBOOK))
		Me._AllowfolderDict.Add(DocumentFolderKind.Unknown, Me.LocalizedString(DocumentFolderKind.Unknown))
		Me._AllowfolderDict.Add(DocumentFolderKind.RINGTONE, Me.LocalizedString(DocumentFolderKind.RINGTONE))

		' An empty stored map marks skin data as initialized; in this case the defaults are also
		' saved in the Else branch below.
		If dic.Count = 0 Then
			Me.mb_Skin_Initialized = True
		End If

		' Stored labels replace the defaults only when the mapped count equals the eight defaults;
		' any other count saves the defaults instead.
		If dic.Count = Me._AllowfolderDict.Count Then
			For Each it As KeyValuePair(Of String, String) In dic
				Try
					folderKind = DocumentFolderKind.Unknown
					Dim nkey As Integer = 0
					If Integer.TryParse(it.Key, nkey) Then
						folderKind = nkey
					Else
						For Each iAp As DocumentFolderKind In [Enum].GetValues(GetType(DocumentFolderKind))
							If iAp.ToString.EndsWith(it.Key, StringComparison.OrdinalIgnoreCase) Then
								folderKind = iAp
								Exit For
							End If
						Next
					End If
					' Kinds outside the eight allowed ones are ignored, so no new keys are added
					' here.
					If Me._AllowfolderDict.ContainsKey(folderKind) Then
						Me._AllowfolderDict.Item(folderKind) = it.Value
					End If
				Catch ex As Exception
				End Try
			Next
		Else
			Me.Save_Skin_Data(Me._AllowfolderDict)
		End If
	End Sub
	Private Sub InitializeImageLists()
		Me.mImageListAppSmall = New ImageList
		Me.mImageListAppLarge = New ImageList
		Me.mImageListSkinSmall = New ImageList
		Me.mImageListSkinLarge = New ImageList

		Me.mImageListAppSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.mImageListAppLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit

		' Small icons are 16x16 and large ones 75x75, for both the app lists and the skin lists.
		Me.mImageListAppSmall.ImageSize = New Size(16, 16)
		Me.mImageListAppLarge.ImageSize = New Size(75, 75)

		Me.mImageListSkinSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.mImageListSkinLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit

		Me.mImageListSkinSmall.ImageSize = New Size(16, 16)
		Me.mImageListSkinLarge.ImageSize = New Size(75, 75)

		' Groups must exist before memos are loaded, because InsertIntoListViewGroup indexes them
		' by key; only year groups are created on demand.
		Me.InitializeListViewColumns()
		Me.InitializeListViewGroups()
	End Sub
	Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
		RemoveHandler mDevice.InstallApplicationSucceed, AddressOf mDevice_InstallApplicationSucceed
		MyBase.BeforeFormClose(pblnCancelClose)

		' Errors during abort are swallowed so that the rest of the cleanup still runs.
		Try
			If Not Me.mThreadDeletion Is Nothing Then
				If Me.mThreadDeletion.ThreadState = System.Threading.ThreadState.Stopped Then

				Else
					Me.mThreadDeletion.Abort()
				End If
			End If
		Catch
		End Try

		If Not Me.mDBVoiceMemosDB Is Nothing Then
			Me.mDBVoiceMemosDB.Dispose()
		End If

		For Each it As Threading.Thread In Me.mThreadDict.Values
			Try
				If it.ThreadState <> System.Threading.ThreadState.Stopped Then
					it.Abort()
				End If
			Catch ex As Exception
			End Try
		Next
		Me.mThreadDict.Clear()

		Me.Delete_Temp_Directory()
	End Sub
	Private Sub LoadVoiceMemos()
		Dim ar As List(Of VoiceMemoInfo)
		Dim info As VoiceMemoInfo
		Dim strPath As String
		Dim lvi As ListViewItem
		Dim fileInfo As Device.iPhoneFileInfo

#Region "获取"
		If Me.mDBVoiceMemosDB Is Nothing Then
			Me.mDBVoiceMemosDB = New VoiceMemosDB(Me.mDevice)
		End If
		' Reload makes the list reflect the database as it is now on the device, not an earlier
		' load.
		Me.mDBVoiceMemosDB.Reload()
		ar = Me.mDBVoiceMemosDB.GetAll()
#End Region

#Region "Check"
		Dim fileName As String = Me.mDevice.iPath.VoiceMemosPlist
		' The temp directory is concatenated directly, so it must already end with a path
		' separator.
		Dim filepath As String = Me.mTempDirectory & System.IO.Path.GetFileName(fileName)
		If mDevice.DownFromPhone(fileName, filepath) Then
			Me.mDicTypeGuid = Welmero.CoreFoundation.File3.GetVoiceTypeFromDownload(filepath)
		End If
#End Region

		Me.mListView.SuspendLayout()
		Me.mListView.Items.Clear()

		For Each info In ar
			fileInfo = Nothing
			' Jailbroken devices use the memo's own path; other devices convert the full path
			' through RelativeToAbsoluteFilePath.
			strPath = IIf(Me.mDevice.Jailbreaked, info.Path, Me.mDevice.RelativeToAbsoluteFilePath(info.FullPath))

			' Missing files and directories are skipped, so the total count covers only existing
			' memo files.
			If Not Me.mDevice.Exists(strPath) OrElse Me.mDevice.IsDirectory(strPath, fileInfo) Then Continue For

			lvi = Me.FillListViewItemByVoiceMemos(strPath, fileInfo, info)
			Me.mListView.Items.Add(lvi)
			InsertIntoListViewGroup(info.Date, Me.mListView, lvi)
		Next

		Me.mListView.ResumeLayout()
		CountInfo(Me.lblTotalCount, Me.mListView.Items.Count, True)
	End Sub
	Private Sub InsertIntoListViewGroup(ByVal dateFile As Date, ByVal lv As ListView, ByVal lvi As ListViewItem)
		' Days are counted between calendar dates, so times of day are ignored. On a Wednesday
		' (DayOfWeek 3), a memo from 2 or 3 days ago lands in the this-week group, and one from 4
		' to 7 days ago lands in the seven-day group.
		Const DAY_OF_WEEKS As Integer = 7

		Dim date_now As Date
		Dim ts As TimeSpan
		Dim days As Double

		date_now = Now()
		ts = date_now.Date.Subtract(dateFile.Date)
		days = ts.TotalDays
		If days <= 0 Then '今天
			lvi.Group = lv.Groups("今天")
		ElseIf days <= 1 Then '昨天
			lvi.Group = lv.Groups("昨天")
		ElseIf days <= Now.DayOfWeek Then '本周
			lvi.Group = lv.Groups("本周")
		ElseIf days <= DAY_OF_WEEKS Then
			lvi.Group = lv.Groups("七天内")
		ElseIf dateFile.Year = Now.Year AndAlso dateFile.Month = Now.Month Then '本月
			lvi.Group = lv.Groups("本月")
		ElseIf dateFile.Year * 12 + dateFile.Month + 1 = Date.Now.Year * 12 + Date.Now.Month Then
			lvi.Group = lv.Groups("上个月")
		Else
			If lv.Groups(dateFile.Year.ToString) Is Nothing Then
				lv.Groups.Add(dateFile.Year.ToString, dateFile.Year.ToString)
			End If
			lvi.Group = lv.Groups(dateFile.Year.ToString)
		End If
	End Sub
	Private Sub FillImageList(ByVal lvList As Welmero.Components.tbListView)
		Dim pngIcon As Image
		For Each item As ListViewItem In CType(lvList, System.Windows.Forms.ListView).Items
			' DoEvents keeps the form responsive while icons are fetched from the device one by
			' one.
			System.Windows.Forms.Application.DoEvents()
			If Not Me.mDicLibrary.ContainsKey(item.Name) Then Continue For
			Dim info As CoreFoundation.FileSharingPackageInfo = Me.mDicLibrary.Item(item.Name)
			' If the image is already cached, the package's missing original icon is filled back
			' from the cache instead of fetching it again.
			If Me.mImageListAppLarge.Images.ContainsKey(item.Name) Then
				If info.AppIconOriginal Is Nothing Then info.AppIconOriginal = Me.mImageListAppLarge.Images.Item(item.Name)
			Else

				Try
					If Not info.AppIconOriginal Is Nothing Then
						Me.mImageListAppLarge.Images.Add(item.Name, info.AppIconOriginal)
					Else
						pngIcon = quameVik.iPhoneDeviceHelper.GetDevicePNGData(Me.mDevice, info.Identifier, info.Version)
						If Not pngIcon Is Nothing Then
							info.AppIconOriginal = pngIcon
							Me.mImageListAppLarge.Images.Add(item.Name, pngIcon)
							' ImageKey is assigned only for freshly fetched icons, and only while
							' the view is LargeIcon.
							If CType(lvList, System.Windows.Forms.ListView).View = View.LargeIcon Then
								item.ImageKey = item.Name
							End If
						End If

					End If

				Catch ex As Exception
					' The failure is logged and the loop goes on with the next item.
					Common.Log(ex.ToString())
				End Try
			End If
		Next
	End Sub
End Class
End Namespace
