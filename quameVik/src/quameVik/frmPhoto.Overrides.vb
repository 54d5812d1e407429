' Hooks this photo form into its base class's device lifecycle, and routes loading and view
' changes by the category held in mButtonSelect. OnConnect drops any cached photo database helper
' and clears the views. OnLoadData then builds mPhotoThumb according to the device version, and
' OnLoadDataCompleted fills the photo library, camera or video list from it. GetCurrentListView
' picks the list view that the view-switch handlers restyle and redraw. OnDisconnect undoes the
' per-device state: the wallpaper handler, the album child nodes and the list views held in
' pnlContainer.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.Parsers.Music
Imports quameVik.LanguagePack.Language

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

#Region "Declaration"

    Private mPhotosLoaded As Boolean
    Private mPhotoThumbLoaded As Boolean
    ''' <summary>
    ''' Set when camera roll loading starts, so later calls without a refresh only redraw
    ''' thumbnails; OnConnect clears it only when an earlier helper existed.
    ''' </summary>
    Private mCameraRollLoaded As Boolean
    ''' <summary>
    ''' Holds at most one tracked loader thread per category, because OnLoadDataCompleted removes
    ''' the Camera entry before adding a new one.
    ''' </summary>
    Private mLoadThreads As Dictionary(Of ButtonSelect, Threading.Thread)
    Private mFallbackSelectNode As tbTreeNode
    Private mPhotoMenuNode As tbTreeNode
    ''' <summary>
    ''' The wallpaper form whose view buttons are kept checked in step with this form's view mode.
    ''' </summary>
    Private mWallpaperForm As frmWallpaper


#End Region

#Region "Override Methods"

    ''' <summary>
    ''' All steps share one Try with an empty handler, so an exception ends the cleanup at that step
    ''' without reaching the caller.
    ''' </summary>
    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        MyBase.OnDisconnect(device)
        Try
            If Not Common.RunInChina Then
                UnloadDeviceWallpaper(mApplication, Me)
            End If
            If mDevice IsNot Nothing Then
                ' Detaching here means the disconnected device no longer calls OnAddWallpaper, and
                ' a later connection can attach it again without stacking handlers.
                RemoveHandler DirectCast(mDevice, DeviceFunction).AddWallpaperFiles, AddressOf OnAddWallpaper
            End If
            If mPhotoMenuNode IsNot Nothing Then
                ' The selection is moved to the first child of mFallbackSelectNode before these children
                ' are cleared, so the tree never keeps a selected node that has just been removed.
                If mPhotoMenuNode.ChildNodes.Contains(tvwDevice.SelectedNode) AndAlso mFallbackSelectNode IsNot Nothing AndAlso mFallbackSelectNode.ChildNodes.Count > 0 Then
                    tvwDevice.SelectedNode = mFallbackSelectNode.ChildNodes(0)
                End If
                mPhotoMenuNode.ChildNodes.Clear()
                mPhotoMenuNode.Text = Language.GetString(LanguageItem.MenuPhoto)
            End If
            If pnlContainer IsNot Nothing AndAlso pnlContainer.Controls.Count > 0 Then
                ' The controls are copied to a list first because disposing a control removes it
                ' from the Controls collection being enumerated.
                For Each c As Control In pnlContainer.Controls.OfType(Of Control)().ToList()
                    c.Dispose()
                    c = Nothing
                Next
                pnlContainer.Controls.Clear()
            End If
            UpdateTranslateStatus(True)
        Catch ex As Exception
        End Try

    End Sub

    Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)

        MyBase.OnConnect(device)

        ' Disposing the cached helper and clearing both flags makes OnLoadData create a fresh
        ' database and makes the camera roll load again.
        If mPhotoThumb IsNot Nothing Then
            mPhotoThumb.Dispose()
            mPhotoThumb = Nothing
            mPhotoThumbLoaded = False
            mCameraRollLoaded = False
        End If

        CheckInit()
        UpdateMenuNodes(Me)
        ClearListViews()

        ' The loading panel stays on top until later loading code hides it.
        pnlLoading.BringToFront()
        pnlLoading.Visible = True

        ' Removing before adding keeps exactly one subscription when OnConnect runs more than
        ' once.
        RemoveHandler mDevice.PhotoLibraryChanged, AddressOf Device_PhotoLibraryChanged
        AddHandler mDevice.PhotoLibraryChanged, AddressOf Device_PhotoLibraryChanged

    End Sub

    ''' <summary>
    ''' Falls back to mPhotoLibListView whenever no album-specific control matches. For example, on
    ''' version 500 or above an album node whose Tag has ID 7 returns the pnlContainer control keyed
    ''' "7", if one exists.
    ''' </summary>
    Protected Overrides Function GetCurrentListView() As tbListView

        Dim lstView As tbListView = Nothing

        Select Case mButtonSelect
            Case ButtonSelect.PhotoLib

                lstView = mPhotoLibListView
                If tvwDevice Is Nothing OrElse tvwDevice.SelectedNode Is Nothing Then
                    Return lstView
                End If

                ' The All node is recognised by its localized caption, so it always maps to the
                ' shared library view.
                If tvwDevice.SelectedNode.Text = Language.GetString(LanguageItem.Album_All) Then
                    lstView = mPhotoLibListView
                    Return lstView
                End If

                If mDevice.VersionNumber >= 500 Then
                    ' On this branch the node's Tag must hold an AlbumItem; below version 500 it
                    ' must hold an ImageAlbum keyed by FolderID.
                    Dim item As AlbumItem = DirectCast(tvwDevice.SelectedNode.Tag, AlbumItem)
                    If item Is Nothing OrElse Not pnlContainer.Controls.ContainsKey(item.ID.ToString()) Then Return lstView

                    lstView = DirectCast(pnlContainer.Controls(item.ID.ToString()), tbListView)
                Else
                    Dim album As ImageAlbum = DirectCast(tvwDevice.SelectedNode.Tag, ImageAlbum)
                    If album Is Nothing Then Return lstView

                    If pnlContainer.Controls.ContainsKey(album.FolderID.ToString()) Then
                        lstView = DirectCast(pnlContainer.Controls(album.FolderID.ToString()), tbListView)
                    End If
                End If
            Case ButtonSelect.Camera
                lstView = mCameraListView
            Case ButtonSelect.Vedio
                lstView = mVideoListView
        End Select
        Return lstView

    End Function

    ''' <summary>
    ''' Only prepares the photo database; filling the list views happens afterwards in
    ''' OnLoadDataCompleted.
    ''' </summary>
    Protected Overrides Sub OnLoadData(ByVal blnRefresh As Boolean)

        If mDevice.VersionNumber >= 500 Then
            Dim strFile As String = IO.Path.Combine(Global.Welmero.Device.CoreFoundation.AppleApplicationSupportFolder, "")
            Dim blnNeedUpdate As Boolean = False
            If IO.File.Exists(strFile) Then
                Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(strFile)
                Dim strVersion As String = String.Format("", info.ProductMajorPart, info.ProductMinorPart, info.ProductBuildPart)
                If New Version(strVersion) < New Version("") Then
                    blnNeedUpdate = True
                End If
            Else
                blnNeedUpdate = True
            End If

            ' The notice does not stop loading, and the database helper is still created below.
            If blnNeedUpdate Then
                Dim strMsg As String = Language.GetString("")
                MessageBox.Show(Me, strMsg, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Common.OpenExplorer("")
            End If

            ' The sync handlers move from the old helper to the new one, so progress events come
            ' only from the current database.
            If mPhotoThumb Is Nothing OrElse blnRefresh = True Then
                If mPhotoThumb IsNot Nothing Then
                    RemoveHandler mPhotoThumb.SyncStart, AddressOf mPhotoThumb_SyncStart
                    RemoveHandler mPhotoThumb.SyncProgress, AddressOf mPhotoThumb_SyncProgress
                End If
                mPhotoThumb = SqlitePhotoDBHelper.InstancePhotoDB(mDevice, blnRefresh)
                If mPhotoThumb IsNot Nothing Then
                    AddHandler mPhotoThumb.SyncStart, AddressOf mPhotoThumb_SyncStart
                    AddHandler mPhotoThumb.SyncProgress, AddressOf mPhotoThumb_SyncProgress
                End If
            End If

            ' Below version 600, the photo database is also updated at this point.
            If mDevice.VersionNumber < 600 Then
                UpdatePhotoDB()
            End If

        ElseIf mDevice.VersionNumber >= 420 Then
            ' Versions from 420 up to, but not including, 500 get the helper without sync handlers
            ' or the update check; lower versions load nothing here.
            If mPhotoThumb Is Nothing OrElse blnRefresh = True Then
                mPhotoThumb = SqlitePhotoDBHelper.InstancePhotoDB(mDevice, blnRefresh)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the selected category and uses the database prepared by OnLoadData.
    ''' </summary>
    Protected Overrides Sub OnLoadDataCompleted(ByVal blnRefresh As Boolean)

        Select Case mButtonSelect
            Case ButtonSelect.PhotoLib
                If mDevice.VersionNumber >= 500 Then
                    LoadPhotoLibrary(blnRefresh, True)
                Else
                    LoadPhoto(blnRefresh, True)
                End If

            Case ButtonSelect.Camera, ButtonSelect.Vedio
                ' mCameraRollLoaded marks that camera roll data was already loaded; a later call without
                ' a refresh only redraws thumbnails in the branch below.
                If Not mCameraRollLoaded OrElse blnRefresh Then
                    ' A camera thread that has not stopped is aborted, and DoEvents lets pending
                    ' UI messages run before the entry is removed and replaced.
                    If mLoadThreads.ContainsKey(ButtonSelect.Camera) Then
                        If mLoadThreads(ButtonSelect.Camera).ThreadState <> Threading.ThreadState.Stopped Then
                            Try
                                mLoadThreads(ButtonSelect.Camera).Abort()
                            Catch ex As Exception
                            End Try
                            Application.DoEvents()
                        End If
                        mLoadThreads.Remove(ButtonSelect.Camera)
                    End If

                    ' The flag is set before loading starts, so a re-entrant call during loading
                    ' takes the redraw branch instead of starting another thread.
                    mCameraRollLoaded = True
                    ' Thumbnails load on this background thread while LoadCameraRoll or LoadCamera
                    ' is called on the current thread.
                    Dim thd As New Threading.Thread(AddressOf LoadCameraThumbnail)
                    thd.IsBackground = True
                    If Not mLoadThreads.ContainsKey(ButtonSelect.Camera) Then
                        mLoadThreads.Add(ButtonSelect.Camera, thd)
                        thd.Start()
                    End If

                    If mDevice.VersionNumber >= 500 Then
                        LoadCameraRoll(blnRefresh, False)
                    Else
                        LoadCamera(blnRefresh, False)
                    End If
                    mPhotosLoaded = True

                ElseIf mCameraRollLoaded AndAlso Not blnRefresh Then
                    ' Camera and video share the camera roll data, so only the thumbnails of the
                    ' visible list are refreshed.
                    If mButtonSelect = ButtonSelect.Camera Then
                        UpdateThumbnailCamera(mCameraListView)
                    ElseIf mButtonSelect = ButtonSelect.Vedio Then
                        LoadVedioThumbnail(Me, mVideoListView)
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Restyles the current list, then redraws thumbnails for the selected category before syncing
    ''' the wallpaper form's button.
    ''' </summary>
    Protected Overrides Sub OnViewLargeIcon()

        Dim currentLstView As tbListView = GetCurrentListView()
        SetSelectedItemStyle(Me, currentLstView)
        Select Case mButtonSelect
            Case ButtonSelect.PhotoLib
                UpdateThumbnailPhotoLib(currentLstView)
            Case ButtonSelect.Camera
                UpdateThumbnailCamera(currentLstView)
            Case ButtonSelect.Vedio
                UpdateThumbnailVedio(currentLstView)
        End Select

        ' mWallpaperForm must already be assigned when the view is switched.
        mWallpaperForm.btnViewLargeIcon.Checked = True

    End Sub

    ''' <summary>
    ''' Unlike the large-icon view, switching to the list view restyles items without redrawing
    ''' thumbnails.
    ''' </summary>
    Protected Overrides Sub OnViewList()
        Dim currentLstView As tbListView = GetCurrentListView()
        SetSelectedItemStyle(Me, currentLstView)
        mWallpaperForm.btnViewList.Checked = True
    End Sub

    ''' <summary>
    ''' Video drops go straight to DragDropItems. Other categories keep only folders and paths that
    ''' pass HasValidPhotoFormat; for example, of a folder, an accepted photo and an unaccepted
    ''' file, the first two reach AddPhotoByArray.
    ''' </summary>
    Protected Overrides Sub OnListView_DragDrop(ByVal arrFiles As Array)
        If mButtonSelect = ButtonSelect.Vedio Then
            DragDropItems(Me, arrFiles)
        Else
            Dim arrList As New List(Of String)
            For Each e As String In arrFiles
                If HasValidPhotoFormat(Me, e) OrElse IO.Directory.Exists(e) Then
                    arrList.Add(e)
                End If
            Next
            AddPhotoByArray(arrList.ToArray())
        End If
    End Sub


#End Region

End Class
End Namespace
