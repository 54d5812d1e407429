' Keeps the local wallpaper lists in step with the files in their folders and lets the user
' browse, delete and fetch wallpapers. A modal image viewer is filled from a list's item keys,
' which are full file paths, and shares that list's image list. Its delete, scroll and selection
' events call back into this form. Watcher events add, re-key or remove items through helpers that
' re-invoke themselves on the UI thread. After each change the download panel is shown or hidden
' and the wallpaper object's node count is refreshed.
Imports System.IO
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
    Partial Public Class frmWallpaperLocal
        Inherits frmDeviceBase

        ''' <summary>
        ''' Does nothing without a selection; otherwise the viewer opens on the first selected item.
        ''' </summary>
        Private Sub ShowImageViewer(ByVal lv As ListView)
            If lv.SelectedItems.Count = 0 Then
                Return
            End If
            Dim photo As ListViewItem = lv.SelectedItems(0)
            Dim viewer As New tbImageViewForm()
            viewer.ListView.BeginUpdate()
            For Each item As ListViewItem In lv.Items
                ' Each copy carries only the path as Name and ImageKey, so the viewer resolves
                ' thumbnails from the shared SmallImageList by path.
                Dim tag As New ListViewItem()
                tag.Name = item.Name
                tag.ImageKey = item.Name
                viewer.ListView.Items.Add(tag)
            Next
            viewer.ListView.EndUpdate()
            viewer.ViewType = ViewType.FromPC
            viewer.ListView.SmallImageList = lv.SmallImageList
            viewer.SelectItemName = photo.Name
            viewer.HideButton = ToolBarButtonType.Main Or ToolBarButtonType.WeiBo
            ' Each handler is removed before it is added, so it is attached once per event on this
            ' viewer.
            RemoveHandler viewer.ListView.ScrollChanged, AddressOf Me.ImageView_ScrollChanged
            AddHandler viewer.ListView.ScrollChanged, AddressOf Me.ImageView_ScrollChanged
            RemoveHandler viewer.DeleteClick, AddressOf Me.ImageView_DeleteClick
            AddHandler viewer.DeleteClick, AddressOf Me.ImageView_DeleteClick
            RemoveHandler viewer.ListView.SelectedIndexChanged, AddressOf Me.ImageView_SelectedIndexChanged
            AddHandler viewer.ListView.SelectedIndexChanged, AddressOf Me.ImageView_SelectedIndexChanged
            ' ShowDialog blocks until the viewer closes, so Dispose runs only after that.
            viewer.ShowDialog()
            viewer.Dispose()
        End Sub

        Private Sub ImageView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' A null sender becomes Nothing and is caught below; a sender that is not a ListView
            ' throws here instead.
            Dim lv As ListView = CType(sender, ListView)
            If lv Is Nothing OrElse lv.Items.Count <= 0 Then
                Return
            End If
            If lv.SelectedItems.Count <= 0 Then
                Return
            End If
            ' Runs only when the first item is selected in a list of five or more. It scrolls to
            ' item 4 and then back to item 0 before calling LoadFilesInfo.
            If lv.SelectedItems(0).Index <> 0 Then
                Return
            End If
            If lv.Items.Count < 5 Then
                Return
            End If
            lv.Items(4).EnsureVisible()
            lv.Items(0).EnsureVisible()
            Me.LoadFilesInfo(lv)
        End Sub

        Private Sub ImageView_ScrollChanged(ByVal sender As Object, ByVal e As Boolean)
            ' Every scroll of the viewer's list passes that list to LoadFilesInfo.
            Me.LoadFilesInfo(CType(sender, ListView))
        End Sub

        Private Sub ImageView_DeleteClick(ByVal sender As Object, ByVal e As ImageEventArgs)
            Dim photo As ListViewItem
            Try
                ' The item is looked up in this form's current list, not in the viewer's copy, by
                ' its path key; a missing key gives Nothing.
                Dim lv As tbListView = CType(Me.listView(), tbListView)
                If lv Is Nothing Then
                    Return
                End If
                photo = lv.Items(e.ImagePath)
                ' The file is deleted before the item is removed, so a failed delete leaves the
                ' item in the list. The watcher's Deleted event waits for this handler and then
                ' finds no item under that key.
                If File.Exists(e.ImagePath) Then
                    File.Delete(e.ImagePath)
                End If
                If photo IsNot Nothing Then
                    lv.Items.Remove(photo)
                    ' Any Image held in the item's Tag is disposed here, once the item has
                    ' left the list.
                    Dim img As Image = TryCast(photo.Tag, Image)
                    If img IsNot Nothing Then
                        img.Dispose()
                    End If
                End If
                Me.SetDownloadPanelState()
            Catch ex As Exception
                Me.SetDownloadPanelState()
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        Private Sub Watcher_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs)
            ' Only files that pass IsPicture are added; AddPicture marshals itself to the UI
            ' thread.
            If Me.IsPicture(e.FullPath) Then
                Me.AddPicture(e.FullPath)
            End If
        End Sub

        Private Sub Watcher_Renamed(ByVal sender As Object, ByVal e As RenamedEventArgs)
            If Not Me.IsPicture(e.FullPath) Then
                Return
            End If
            ' When the old extension equals the looked-up string, the renamed file is treated as
            ' new and added; any other rename re-keys the existing item.
            If Path.GetExtension(e.OldFullPath) = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240282) Then
                Me.AddPicture(e.FullPath)
            Else
                Me.RenamePicture(e.OldFullPath, e.FullPath)
            End If
        End Sub

        Private Sub Watcher_Deleted(ByVal sender As Object, ByVal e As FileSystemEventArgs)
            If Not Me.IsPicture(e.FullPath) Then
                Return
            End If
            ' The item is removed before the panel state is updated, so an emptied list shows the
            ' download panel.
            Me.RemovePicture(e.FullPath)
            Me.SetDownloadPanelState()
            ' No node count is updated when no wallpaper object matches the path.
            Dim photo As WallpaperLoaclObject = Me.GetWallpaperObject(e.FullPath)
            If photo Is Nothing Then
                Return
            End If
            photo.SetNodeNumber()
            Me.UpdateTotalCount(photo)
        End Sub

        Private Sub RenamePicture(ByVal sFilename As String, ByVal NewFilename As String)
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of String, String)(AddressOf Me.RenamePicture), sFilename, NewFilename)
                Return
            End If
            ' The list comes from CreateNewTab for the file's folder; only the key changes, so
            ' ImageKey and text keep the old value.
            Dim lv As tbListView = Me.CreateNewTab(Path.GetDirectoryName(sFilename))
            Dim photo As ListViewItem = lv.Items(sFilename)
            If photo IsNot Nothing Then
                photo.Name = NewFilename
            End If
        End Sub

        Private Sub AddPicture(ByVal sFilename As String)
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of String)(AddressOf Me.AddPicture), sFilename)
                Return
            End If
            ' AddItems appends, so the last item is taken to be the new file and scrolled into
            ' view.
            Dim lv As tbListView = Me.CreateNewTab(Path.GetDirectoryName(sFilename))
            Me.AddItems(sFilename, lv)
            lv.Items(lv.Items.Count - 1).EnsureVisible()
            Me.BeginAddImage()
            Me.SetDownloadPanelState()
            ' The wallpaper object's node number and the total count are refreshed after each add,
            ' as on delete.
            Dim photo As WallpaperLoaclObject = Me.GetWallpaperObject(sFilename)
            If photo Is Nothing Then
                Return
            End If
            photo.SetNodeNumber()
            Me.UpdateTotalCount(photo)
        End Sub

        Private Sub RemovePicture(ByVal sFilename As String)
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of String)(AddressOf Me.RemovePicture), sFilename)
                Return
            End If
            Dim lv As tbListView = Me.CreateNewTab(Path.GetDirectoryName(sFilename))
            ' RemoveByKey does nothing when no item has this path, so a second removal after
            ' ImageView_DeleteClick is harmless.
            lv.Items.RemoveByKey(sFilename)
            Me.BeginAddImage()
        End Sub

        Private Sub GetWallpaper_Click(ByVal sender As Object, ByVal e As EventArgs)
            Me.GotoWallpaperSite()
        End Sub

        Private Sub btnGotoSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGotoSite.Click
            Me.GotoWallpaperSite()
        End Sub

        Private Sub GotoWallpaperSite()
            Dim folder As String
            Dim lang As String
            Dim id As String
            folder = My.Application.Info.Version.ToString(4)
            lang = Me.Language.CurrentLanguage.LangName
            ' The id is "1" by default and "2" only for the iPad wallpaper type.
            id = CStr(1)
            If Me.enumWallType = WallpaperLoaclType.iPad Then
                id = CStr(2)
            End If
            Dim url As String = String.Format(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240292), folder, lang, id)
            Try
                ' A plist site entry with the matching name replaces the default URL, filling its
                ' placeholders with version, language and id; if several entries match, the last
                ' one wins.
                Dim list As List(Of WebSiteObject) = frmSite.GetWebSiteObjectFromPlist()
                If list IsNot Nothing Then
                    For Each siteobject As WebSiteObject In list
                        If siteobject.Name = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240416) Then
                            url = siteobject.Url.Replace(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240438), folder).Replace(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240452), lang).Replace(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240468), id)
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Me.mApplication.GotoSite(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(240492), url)
        End Sub

        Private Sub lblGetWallpaper_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Keeps the button 5 pixels right of the label on the same top edge; a label whose
            ' Right is 120 puts the button at X 125.
            Me.btnGotoSite.Location = New Point(Me.lblGetWallpaper.Right + 5, Me.lblGetWallpaper.Top)
        End Sub

        Private Sub SetDownloadPanelState()
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf Me.SetDownloadPanelState))
                Return
            End If
            Dim lv As ListView = Me.listView()
            ' An empty list makes the panel cover the whole form from its top-left corner;
            ' otherwise the panel is hidden behind the list.
            If lv.Items.Count = 0 Then
                Me.pnlDownloadWallpaper.Location = New Point(0, 0)
                Me.pnlDownloadWallpaper.Size = Me.Size
                Me.pnlDownloadWallpaper.Visible = True
                Me.pnlDownloadWallpaper.BringToFront()
            Else
                Me.pnlDownloadWallpaper.Visible = False
                Me.pnlDownloadWallpaper.SendToBack()
            End If
        End Sub

        Public Sub SetImportToDeviceStatus(ByVal device As iPhoneDevice)
            ' A Nothing device disables import but leaves the previously stored mDevice in place.
            If device Is Nothing Then
                Me.btnImportTo.Enabled = False
            Else
                Me.btnImportTo.Enabled = True
                Me.mDevice = device
            End If
        End Sub

        Public Function SwitchWallpaperType(ByVal [Type] As WallpaperLoaclType, ByVal node As tbTreeNode) As Integer
            ' The type is stored first, then the list is brought forward, refilled and its
            ' selection handling rerun, before the node is attached and counted.
            Me.enumWallType = [Type]
            Me.listView().BringToFront()
            Me.AddPicToList(False)
            Me.SetDownloadPanelState()
            Me.lvWallpapers_SelectedIndexChanged(Me.listView(), Nothing)
            ' The type must already be a key in dictWallpaper, or the lookup throws.
            Me.dictWallpaper([Type]).Node = node
            Me.dictWallpaper([Type]).SetNodeNumber()
            Me.UpdateTotalCount(Me.dictWallpaper([Type]))
        End Function

        Public Sub LoadPicCount(ByVal wallType As WallpaperLoaclType, ByVal node As tbTreeNode)
            Dim count As Integer
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of WallpaperLoaclType, tbTreeNode)(AddressOf Me.LoadPicCount), wallType, node)
                Return
            End If
            ' The count is read from disk, not from the list, so it is right even for a type whose
            ' list was never filled.
            Dim loalobj As WallpaperLoaclObject = Me.dictWallpaper(wallType)
            count = 0
            ' Only top-level files that pass IsPicture are counted. A missing folder gives 0.
            If Directory.Exists(loalobj.WallpaperFolder) Then
                Dim filelist() As String = Directory.GetFiles(loalobj.WallpaperFolder)
                For Each file As String In filelist
                    If Me.IsPicture(file) Then
                        count += 1
                    End If
                Next
            End If
            ' The node is written on the UI thread, because the method re-invokes itself there
            ' first.
            node.NodeNumber = count
        End Sub
    End Class
End Namespace
