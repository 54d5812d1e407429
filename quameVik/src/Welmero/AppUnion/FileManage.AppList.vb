' Fills a large-icon list view with one entry for the current navigation level and one entry per
' file-sharing app held in iAppDictionary, and keeps two image lists keyed by the same strings
' (app identifier or level key) so each item can find its picture by ImageKey. GetGroup picks each
' item's group from its key and mCurrentLevel. NavigateTo shows or hides that list and renames the
' tree node for the level through SetPath. GetDescription maps mCurrentLevel to a folder name,
' looks up the matching app, fetches its icon from the device the first time and caches it, and
' falls back to the level name.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion

    Partial Public Class FileManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Used only by GetDescription, to fetch an app icon that has not been loaded yet.
        ''' </summary>
        Dim device As iPhoneDevice
        ''' <summary>
        ''' Both lists persist across calls and share keys: the first holds 16x16 thumbnails or
        ''' AppIcon, the second 75x75 thumbnails or AppIconOriginal.
        ''' </summary>
        Dim iAppImageList As ImageList, iAppListImage As ImageList
        Dim iAppDictionary As Dictionary(Of String, FileSharingPackageInfo)
        ''' <summary>
        ''' Maps a level to the key GetDescription uses in iAppDictionary; GetDescription's indexer
        ''' throws if mCurrentLevel is not a key.
        ''' </summary>
        Dim FolderNameDictionary As Dictionary(Of CurrentLevel, String)
        Dim mCurrentLevel As CurrentLevel

        Private Sub InitIAppList()

            ' Takes a snapshot of the dictionary values before the list view is rebuilt.
            Dim lstApp As New List(Of FileSharingPackageInfo)
            For Each info As FileSharingPackageInfo In iAppDictionary.Values
                lstApp.Add(info)
            Next

            mListViewiAppList.MainListView.View = View.LargeIcon

            If lstApp IsNot Nothing Then
                ' Items are cleared on every call, but images are not, so icons loaded earlier are
                ' reused.
                mListViewiAppList.MainListView.Items.Clear()
                mListViewiAppList.MainListView.Groups.Add("typeProgram", Language.GetString(""))
                mListViewiAppList.MainListView.Groups.Add("type4", Language.GetString(""))

                ' The level entry is added first and selected, ahead of the apps.
                Dim strKey As String = GetLevelKey(mCurrentLevel)
                Dim itemLevel As New ListViewItem()
                With itemLevel
                    .Name = strKey
                    .Text = GetLevelName(mCurrentLevel)
                    .Tag = ListViewItemType.ProgramItem
                    .SubItems.Add("")
                    .SubItems.Add("")
                    .SubItems.Add("")
                    .Group = mListViewiAppList.MainListView.Groups("")

                    ' Image failures are swallowed here, so the level item is still added,
                    ' possibly with a key that has no image.
                    Try
                        ' ContainsKey guards stop a second call from adding the same key twice.
                        If Not iAppImageList.Images.ContainsKey(strKey) Then
                            iAppImageList.Images.Add(strKey, Utility.GetThumbnail(GetLevelIcon(mCurrentLevel), New Size(16, 16)))
                        End If

                        If Not iAppListImage.Images.ContainsKey(strKey) Then
                            iAppListImage.Images.Add(strKey, Utility.GetThumbnail(GetLevelIcon(mCurrentLevel), New Size(75, 75)))
                        End If
                    Catch ex As Exception

                    End Try

                    .ImageKey = strKey
                    .Selected = True
                End With

                mListViewiAppList.MainListView.Items.Add(itemLevel)

                ' Suspends layout while the app items are added, then resumes once after the loop.
                mListViewiAppList.SuspendLayout()

                For Each appInfo As FileSharingPackageInfo In lstApp

                    Dim iAppItem As New ListViewItem()
                    With iAppItem
                        .Name = appInfo.Identifier
                        .Text = appInfo.Name
                        .Tag = ListViewItemType.ProgramItem
                        .SubItems.Add("")
                        .SubItems.Add("")
                        .SubItems.Add("")
                        ' The identifier is what GetGroup compares against its type names.
                        .Group = GetGroup(appInfo.Identifier)

                        Try
                            If Not iAppImageList.Images.ContainsKey(appInfo.Identifier) Then
                                If appInfo.AppIcon IsNot Nothing Then
                                    iAppImageList.Images.Add(appInfo.Identifier, appInfo.AppIcon)
                                End If
                            End If

                            If Not iAppListImage.Images.ContainsKey(appInfo.Identifier) Then
                                If appInfo.AppIconOriginal IsNot Nothing Then
                                    iAppListImage.Images.Add(appInfo.Identifier, appInfo.AppIconOriginal)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' The ImageKey choice checks only the large list, so an app with AppIcon
                        ' but no AppIconOriginal still gets the "typeDocuments" key.
                        If iAppListImage.Images.ContainsKey(appInfo.Identifier) Then
                            .ImageKey = appInfo.Identifier
                        Else
                            .ImageKey = "typeDocuments"
                        End If
                    End With

                    mListViewiAppList.MainListView.Items.Add(iAppItem)

                    ' Items landing in the "typeProgram" group get a second, cloned entry; Name is
                    ' set again so both entries carry the same key.
                    If iAppItem.Group.Name = "typeProgram" Then
                        Dim pItem As New ListViewItem
                        pItem = CType(iAppItem.Clone(), ListViewItem) : pItem.Name = iAppItem.Name
                        pItem.Group = mListViewiAppList.MainListView.Groups("Cate")
                        mListViewiAppList.MainListView.Items.Add(pItem)
                    End If

                Next

                mListViewiAppList.ResumeLayout()
            End If

            ' Two removals before the add keep an earlier call's subscription from stacking,
            ' leaving a single DoubleClick handler.
            RemoveHandler mListViewiAppList.MainListView.DoubleClick, AddressOf mListViewiAppList_DoubleClick
            RemoveHandler mListViewiAppList.MainListView.DoubleClick, AddressOf mListViewiAppList_DoubleClick
            AddHandler mListViewiAppList.MainListView.DoubleClick, AddressOf mListViewiAppList_DoubleClick

            mListViewiAppList.MainListView.MultiSelect = False

            ' If no comparer is installed yet, ListViewSort(0) installs one; the order is then
            ' forced to descending and column 0 is sorted.
            Dim sorter As ListViewItemComparer = CType(mListViewiAppList.MainListView.ListViewItemSorter, ListViewItemComparer)

            If sorter Is Nothing Then
                mListViewiAppList.MainListView.ListViewSort(0)
                sorter = CType(mListViewiAppList.MainListView.ListViewItemSorter, ListViewItemComparer)
            End If

            If sorter IsNot Nothing Then
                sorter.SortOrder = SortOrder.Descending
            End If

            mListViewiAppList.MainListView.ListViewSort(0)
            mListViewiAppList.MainListView.Sort()

        End Sub

        ''' <summary>
        ''' Defaults to "type4". For example, s = "typeFile" at level Music gives "type3", but at
        ''' level iApp stays "type4"; s = "typeProgram" gives "typeProgram" only at level iApp.
        ''' </summary>
        Private Function GetGroup(ByVal s As String) As ListViewGroup

            Dim group As ListViewGroup = Me.mListViewiAppList.MainListView.Groups("type4")

            If (s = "typeFile" OrElse s = "typeFolder") AndAlso Not mCurrentLevel = CurrentLevel.iApp Then
                group = Me.mListViewiAppList.MainListView.Groups("type3")
            ElseIf s = "typeProgram" OrElse s = "typeDoc" Then
                If mCurrentLevel = CurrentLevel.iApp Then
                    group = Me.mListViewiAppList.MainListView.Groups("typeProgram")
                End If
            End If

            Return group

        End Function

        Private Sub NavigateTo(ByVal mNode As TreeNode)

            ' Visibility is set before the early return, so it changes even for "typeProgram"
            ' nodes.
            If mCurrentLevel = CurrentLevel.Download Then
                Me.mListViewiAppList.Visible = False
            Else
                Me.mListViewiAppList.Visible = True
            End If

            If mNode.Name.StartsWith("typeProgram") Then
                Return
            End If

            Select Case mCurrentLevel
                Case CurrentLevel.Music
                    SetPath(mNode, Language.GetString("MenuMusic"))
                Case CurrentLevel.Photos
                    SetPath(mNode, CStr(Language.GetString("MenuPhoto")))
                Case CurrentLevel.Message
                    SetPath(mNode, Language.GetString("MenuMessage"))
                Case CurrentLevel.Documents
                    SetPath(mNode, Language.GetString("Documents"))
                ' Download sets the text directly instead of through SetPath; iApp and FileShare
                ' share the same caption.
                Case CurrentLevel.Download
                    mNode.Text = Language.GetString("Download")
                Case CurrentLevel.Files
                    SetPath(mNode, Language.GetString("Device Files"))
                Case CurrentLevel.iApp
                    SetPath(mNode, Language.GetString("FileShareFolder"))
                Case CurrentLevel.FileShare
                    SetPath(mNode, Language.GetString("FileShareFolder"))
            End Select

        End Sub

        ''' <summary>
        ''' Returns a String typed as Object. It is the app name when the level maps to a known app,
        ''' otherwise the level name.
        ''' </summary>
        Private Function GetDescription() As Object

            Dim desc As String = ""

            If FolderNameDictionary IsNot Nothing AndAlso _
                Me.iAppDictionary IsNot Nothing Then

                Dim folderName As String = Me.FolderNameDictionary(mCurrentLevel)
                Dim current As FileSharingPackageInfo

                If Me.iAppDictionary.ContainsKey(folderName) Then
                    current = iAppDictionary.Item(folderName)
                    ' Level None never shows an app, even if a folder name matches.
                    If current IsNot Nothing AndAlso Not mCurrentLevel = CurrentLevel.None Then

                        ' The device is asked for the icon only once. The result is stored on the
                        ' package info and in the large image list, so later calls and
                        ' InitIAppList reuse it.
                        If current.AppIconOriginal Is Nothing Then
                            Dim icon As Image = CType(device.GetAppIcon(current.Identifier, current.IconPath), Image)
                            If icon IsNot Nothing Then
                                current.AppIconOriginal = icon

                                If Not iAppListImage.Images.ContainsKey(current.Identifier) Then
                                    iAppListImage.Images.Add(current.Identifier, icon)
                                End If
                            End If
                        End If

                        ' The thumbnail is rebuilt on each call at the picture box's current size.
                        picDocumentAppIcon.Image = Utility.GetThumbnail(current.AppIconOriginal, picDocumentAppIcon.Size)

                        desc = current.Name

                    End If
                End If
            End If

            ' Covers a missing dictionary, an unknown folder, level None, or an app with an empty
            ' name.
            If desc.Length = 0 Then
                desc = GetLevelName(mCurrentLevel)
            End If

            Return desc

        End Function

        ''' <summary>
        ''' Assigns only when the caption differs, so an unchanged caption is not written again.
        ''' </summary>
        Private Sub SetPath(ByVal node As TreeNode, ByVal text As String)
            If node.Text <> text Then
                node.Text = text
            End If
        End Sub

    End Class

End Namespace
