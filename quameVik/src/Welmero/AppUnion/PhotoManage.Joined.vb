Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    ' The pieces' callbacks for work handed back to the window's thread.
    Private Delegate Sub DelegateSetProgress(ByVal strFilename As String, ByVal iCurrent As Int64, ByVal iSize As Int64, ByVal eAction As ProgressAction)
    Private Delegate Sub BooleanCallback(ByVal value As Boolean)
    Private Delegate Sub SetControlsEnabledHandler(ByVal value As Boolean)
    Private Delegate Sub UpdateButtonStatusCallback()
    Private Delegate Sub ItemsAddCallback(ByVal lvTarget As ListView, ByRef itemsSource As List(Of ListViewItem), ByVal replaceExisting As Boolean)
    Private Delegate Sub tbListView_AddItemsCallback(ByVal listview As ListView, ByRef lst As List(Of ListViewItem))
    Private Delegate Sub BaseLogMessageCallback(ByVal logMsg As String)
    Private Delegate Sub SelectPath(ByVal path As String)
    Private Delegate Sub SetItemCountCallback(ByVal lable As tbLabel, ByVal itemCount As Integer)
    Private Delegate Sub ClearLargeListCallBack(ByVal listview As ListView)
    Private Delegate Sub MethodInviker(ByVal e As Object)
    Private Delegate Sub WriteDelegate(ByVal e As Object)

    ' Files handed over while an upload runs, and those sent in this session (tvwDevice_AfteriPodDeviceBinary).
    Private TempAddedFiles As New List(Of String)
    Private UploadedFiles As List(Of String)
    Private HasUploaded As Boolean
    Private LastSystemPhotoFolderDateTime As DateTime
    Private mAllowMoveToDcim As Boolean
    Private mCanceledOperation As Boolean

    ''' <summary>
    ''' The photo page of a connected phone, a tab of the device page: application is the main
    ''' window, device the phone whose camera roll, albums and wallpapers it shows.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        InitializeComponent()

        ' The pieces name the main window and the phone each in their own way; all are set here.
        mApplication = application : _app = application : mobjApp = application : mApp = application
        app = application : _Application = application : pApp = application : m_app = application
        mainApp = application
        mDevice = device : _iDevice = device : mobjPodInfo = device : dev = device : mDeviceAFC = device
        photoDevice = device : iPhone = device : _Device = device : m_device = device : m_curDevice = device
        CurrentDevice = device

        ' The loading threads by section, and the files fetched to the PC, shared under the pieces' names.
        Dim threads As New Dictionary(Of ButtonSelect, Thread)
        mdicCurrentThreads = threads : dic = threads : mDictLoadThreads = threads
        Dim fetched As New List(Of String)
        DownloadFiles = fetched : addPhotoPath = fetched : nvFiles = fetched : mFileList = fetched
        mThumbnailNames = New Dictionary(Of String, String) : thumbnailNames = mThumbnailNames
        iPhoneFileImgMd5Dic = New Dictionary(Of String, String)

        ' Where copies of the phone's pictures are kept on the PC (InitControls adds the phone's id to DataSrcPath).
        Dim cache As String = Path.Combine(Folder.TempFolder, "PhotoManage")
        Folder.CheckFolder(cache)
        DataSrcPath = cache
        Dim deviceCache As String = Path.Combine(cache, device.Identifier & "") & Path.DirectorySeparatorChar
        Folder.CheckFolder(deviceCache)
        mTempFolder = deviceCache : m_CacheThumbPath = deviceCache : tempPath = deviceCache : tmpPath = deviceCache
        FilePath = deviceCache : deviceCacheFolder = deviceCache : mIPodPhotoPath = deviceCache

        ' Where the camera keeps its pictures on the phone.
        photoFilePath = device.iPath.Camera100APPLEFolder
        cameraRollFolder = device.iPath.CameraFolder.TrimEnd("/"c) : cameraUploadRoot = cameraRollFolder
        mThumbnailFolder = device.iPath.CameraFolder

        CurrentPath = ""
        labelFormatString = Language.GetString("{0} items")
        mCurrentSelect = ButtonSelect.Camera
        mCurrentView = View.LargeIcon
        framewidth = 150
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' InitControls (the four lists) and SetInterface run first.
        MyBase.OnLoad(e)

        ' The lists of the camera roll, the videos, the wallpapers and the whole photo library under the pieces' names.
        lv_camera = lstPht : lv_Monent = lstPht : m_lvCameraRoll = lstPht : pic_List = lstPht : cameraListView = lstPht
        _camera = lstPht : mListView1 = lstPht
        lv_vedio = lstPlp : lv_PhotoLib = lstPlp : m_lvVideoRoll = lstPlp : Video_List = lstPlp : _customAlbum = lstPlp
        mListView2 = lstPlp
        lv_wallpaper = lstLink : lvwWallpaper = lstLink : mListView3 = lstLink
        lv_camerafolder = lstAlAr : _allPhotoView = lstAlAr : lvwAlbum = lstAlAr : mListView4 = lstAlAr

        ' The buttons and menus none of the pieces hands on.
        AddHandler btnAdd.Click, AddressOf btnAdd_Click
        AddHandler btnUpload.Click, AddressOf btnUpload_Click
        AddHandler tsmiUploadFiles.Click, AddressOf btnUploadDirectory_Click
        AddHandler tsmiUploadFolder.Click, AddressOf btnAddPhoto_Click
        AddHandler btnDownload.Click, AddressOf btnDownload_Click
        AddHandler tsmiDownLoadToPC.Click, AddressOf btnDownload_Click
        AddHandler btnRefresh.Click, AddressOf btnRefresh_Click
        AddHandler tsmiRefresh.Click, AddressOf refresh_Click
        AddHandler tsmiDelete.Click, AddressOf tsmiDelete_Click
        AddHandler btnSelectAll.Click, AddressOf btnSelectAll_Click
        AddHandler tsmiSelectAll.Click, AddressOf SelectAllToolStripMenuItem_Click
        AddHandler tsmiSelectInv.Click, AddressOf tsmiSelectInv_Click
        AddHandler tsmiSelectNone.Click, AddressOf btnSelectNone_Click
        AddHandler tsmiShareToWeiBo.Click, AddressOf btnAddToSinaWeibo_Click
        AddHandler btnShareToWeiBo.Click, AddressOf btnAddToSinaWeibo_Click
        AddHandler tsmiRemoveFromPhotoLib.Click, AddressOf removeFromPhotoAlbum
        AddHandler btnShowPic.Click, AddressOf btnShowPic_Click
        AddHandler btnSync.Click, AddressOf btnSync_Click
        AddHandler btnAbrot.Click, AddressOf btnAbrot_Click
        AddHandler munOperate.Opening, AddressOf munOperate_Opening
        AddHandler Spliter1.MouseDown, AddressOf Spliter1_MouseDown
        AddHandler Spliter1.MouseMove, AddressOf Spliter1_MouseMove
        AddHandler tvwDevice.SelectedIndexChanged, AddressOf tvwDevice_SelectedIndexChanged
        AddHandler tvwDevice.DischargeButtonClick, AddressOf CatlogTree_DischargeButtonClick
        AddHandler Me.FormClosing, AddressOf PhotoManage_FormClosing
        ' Wallpapers chosen on the local wallpaper page for this phone go to its photo library.
        AddHandler mDevice.AddWallpaperFiles, AddressOf tvwDevice_AfteriPodDeviceBinary
        pnl_Container.ContextMenuStrip = munOperate
        For Each lv As tbListView In New tbListView() {lstPht, lstPlp, lstLink, lstAlAr}
            lv.ContextMenuStrip = munOperate
        Next

        mWorker = New System.ComponentModel.BackgroundWorker()
        AddHandler mWorker.DoWork, AddressOf bg_DoWork
        AddHandler mWorker.RunWorkerCompleted, AddressOf SectionLoaded

        LoadPhotoTree()
        mIsLoaded = True
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        RemoveHandler mDevice.AddWallpaperFiles, AddressOf tvwDevice_AfteriPodDeviceBinary
        MyBase.OnFormClosed(e)
    End Sub

#Region "Sections"
    ''' <summary>The section of the page a tree node stands for.</summary>
    Private Function GetSectionOfNode(ByVal node As tbTreeNode) As ButtonSelect
        Dim root As tbTreeNode = node
        While root IsNot Nothing AndAlso root.ParentNode IsNot Nothing
            root = root.ParentNode
        End While
        If root Is Nothing Then Return ButtonSelect.Camera
        Select Case root.Name
            Case "AppWallpaper"
                Return ButtonSelect.Wallpaper
            Case "PhotoLib", "Photo Lib"
                Return ButtonSelect.PhotoLib
            Case Else
                Return ButtonSelect.Camera
        End Select
    End Function

    ''' <summary>A node chosen in the tree: its section is loaded (once) and its list shown.</summary>
    Private Sub tvwDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If tvwDevice.SelectedNode Is Nothing Then Return
        Dim section As ButtonSelect = GetSectionOfNode(tvwDevice.SelectedNode)
        If section = ButtonSelect.PhotoLib AndAlso tvwDevice.SelectedNode.ParentNode Is Nothing Then
            img_Node = tvwDevice.SelectedNode
        End If
        mCurrentSelect = section
        LoadSection(False)
    End Sub

    ''' <summary>Loads the current section (again when force) on the background worker; the list is shown when it is done.</summary>
    Private Sub LoadSection(ByVal force As Boolean)
        If mWorker Is Nothing Then Return
        If mWorker.IsBusy Then
            ' The section changed while the database is read: the running worker shows the section chosen last.
            Return
        End If
        mIsBusy = True
        mWorker.RunWorkerAsync(force)
    End Sub

    ''' <summary>The section's data is read: its list is filled (bg_workcomplete); the page is free again whatever happened.</summary>
    Private Sub SectionLoaded(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            If e.Error IsNot Nothing Then Throw e.Error
            bg_workcomplete(sender, e)
        Catch ex As Exception
            Common.Log("PhotoManage: loading the section failed: " & ex.ToString())
        Finally
            mIsBusy = False
        End Try
    End Sub

    ''' <summary>Reads the current section again from the phone.</summary>
    Private Sub DoRefresh()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf DoRefresh))
            Return
        End If
        Select Case mCurrentSelect
            Case ButtonSelect.Camera, ButtonSelect.Vedio
                IsCameraRuning = False
            Case ButtonSelect.Wallpaper
                m_IsWallpaperLoaded = False
            Case ButtonSelect.PhotoLib
                m_IsPhotoLibLoaded = False
        End Select
        LoadSection(True)
    End Sub

    Private Sub ReloadCameraRoll(ByVal force As Boolean)
        IsCameraRuning = IsCameraRuning AndAlso Not force
        If mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio Then
            LoadSection(force)
        End If
    End Sub

    Private Sub LoadCameraRoll(ByVal force As Boolean)
        ReloadCameraRoll(force)
    End Sub

    ''' <summary>The camera roll and its videos: from the photo database from system 5 on, else from the camera folder.</summary>
    Private Sub LoadCamera()
        If m_curDevice.VersionNumber >= 500 Then
            BeginRefreshDataNotPhotoData()
        Else
            WatchAutoThread()
        End If
    End Sub

    ''' <summary>The wallpapers the phone keeps, with their thumbnails.</summary>
    Private Sub LoadWallpaper()
        Dim items As New List(Of ListViewItem)
        Dim folder As String = m_curDevice.iPath.WallpaperFolder
        m_WallpaperFiles = New List(Of String)
        Try
            For Each name As String In m_curDevice.GetFiles(folder, False)
                Dim ext As String = Path.GetExtension(name).ToUpper()
                ' Thumbnails of the wallpapers lie beside them; only the pictures are listed.
                If (ext <> ".JPG" AndAlso ext <> ".PNG") OrElse name.ToLower().Contains(".thumbnail") Then Continue For
                Dim info As iPhoneFileInfo = Nothing
                Dim devicePath As String = folder & name
                If m_curDevice.IsDirectory(devicePath, info) Then Continue For
                m_WallpaperFiles.Add(devicePath)
                items.Add(CreateListViewItem(devicePath, info, mCurrentView = View.LargeIcon, True, False))
            Next
        Catch ex As Exception
            Common.Log("PhotoManage.LoadWallpaper: " & ex.Message)
        End Try
        ClearLargeList(lvwWallpaper)
        ItemsAdd(lvwWallpaper, items, True)
        ShowPhotoList(lvwWallpaper)
        If mCurrentView = View.LargeIcon Then GetLargeImg(lvwWallpaper)
    End Sub

    ''' <summary>Brings a list that is already filled to the front, with its count and buttons.</summary>
    Private Sub ShowPhotoList(ByVal lv As tbListView)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInviker(AddressOf ShowPhotoListOf), lv)
            Return
        End If
        DisplayPic(lv)
        lv.Visible = True
        lv.BringToFront()
        SetItemCount(lblTotalCount, lv.Items.Count)
        UpdateButtonStatus()
    End Sub

    Private Sub ShowPhotoListOf(ByVal lv As Object)
        ShowPhotoList(CType(lv, tbListView))
    End Sub

    ''' <summary>The page's state once a section is loaded: the list of the section in front, the buttons it allows.</summary>
    Private Sub RefreshStatus(ByVal sender As Object, ByVal e As EventArgs)
        mIsBusy = False
        m_IsLoadOK = True
        Dim lv As tbListView = GetListView()
        If lv IsNot Nothing Then
            lv.Visible = True
            lv.BringToFront()
            SetItemCount(lblTotalCount, lv.Items.Count)
        End If
        btnNewCategory.Visible = (mCurrentSelect = ButtonSelect.PhotoLib)
        btnAdd.Visible = (mCurrentSelect = ButtonSelect.PhotoLib)
        btnUpload.Visible = (mCurrentSelect <> ButtonSelect.PhotoLib)
        SetBtnText()
        UpdateButtonStatus()
        If mWaitUploadFiles IsNot Nothing AndAlso mWaitUploadFiles.Count > 0 Then
            ' Files chosen while the page was loading go up now.
            Dim waiting As New List(Of String)(mWaitUploadFiles)
            mWaitUploadFiles.Clear()
            UploadToPhoneThread(waiting)
        End If
    End Sub

    Private ReadOnly Property IsLoadFinished() As Boolean
        Get
            Return m_IsLoadOK AndAlso Not mIsBusy
        End Get
    End Property

    ''' <summary>The node of the photo library to select again after a reload: the one selected, else the library itself.</summary>
    Private Function GetSelNode() As tbTreeNode
        Dim node As tbTreeNode = tvwDevice.SelectedNode
        If node IsNot Nothing AndAlso node.TreeView Is tvwDevice AndAlso GetSectionOfNode(node) = ButtonSelect.PhotoLib Then
            For Each child As tbTreeNode In img_Node.ChildNodes
                If child.Text = node.Text Then Return child
            Next
        End If
        Return img_Node
    End Function

    ''' <summary>The photo library's node (the album root) for the database just read.</summary>
    Private Sub init_GroupNode(ByVal db As Object)
        If img_Node Is Nothing Then
            img_Node = tvwDevice.Nodes("PhotoLib")
            If img_Node Is Nothing Then img_Node = tvwDevice.Nodes("Photo Lib")
        End If
        ndAlbumBase_As = img_Node : _rootNode = img_Node : albumRootNode = img_Node : mNodeFolders = img_Node
        mSelectedNode = img_Node
    End Sub

    Private Sub SwitchView()
        mCurrentView = If(btnSwitchView.Checked, View.LargeIcon, View.Details)
        If lstPht Is Nothing Then Return
        For Each lv As tbListView In New tbListView() {lstPht, lstPlp, lstLink, lstAlAr}
            DisplayPic(lv)
        Next
    End Sub

    Private Sub tsmiSelectInv_Click(ByVal sender As Object, ByVal e As EventArgs)
        ConverSelect()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As EventArgs)
        Download2PC()
    End Sub

    Private Sub btnShowPic_Click(ByVal sender As Object, ByVal e As EventArgs)
        InitImageList(GetListView())
    End Sub

    Private Sub btnSync_Click(ByVal sender As Object, ByVal e As EventArgs)
        DoSync(True)
    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Every transfer of the page stops at its next file.
        IsStop = True : stopflag = True : mIsStopSync = True : cancel = True : ExitSave = True
    End Sub

    Private Sub Spliter1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            splitterDragStart = e.Location
            splitterDragging = True
        End If
    End Sub

    Private Sub DischargeCatlog(ByVal node As tbTreeNode)
        DeletePhoto(node)
    End Sub

    Private Sub DoNewFolder()
        btnNewCategory_Click(btnNewCategory, EventArgs.Empty)
    End Sub

    ''' <summary>Asks for the name of a new album, offering the first free default name.</summary>
    Private Function showNewFloderInputBox() As Object
        Dim name As String = Microsoft.VisualBasic.Interaction.InputBox(Language.GetString("Album name:"), Language.GetString("New album"), CStr(NextAlbumName()))
        Return name.Trim()
    End Function
#End Region

#Region "Checks"
    ''' <summary>Whether the page may do the operation now: not while it loads or transfers, and only as the photo database allows.</summary>
    Private Function CheckOperate(ByVal type As OperateType) As Boolean
        If mIsBusy OrElse mIsProcessing OrElse mIsUploading OrElse mIsDownloading Then
            ShowTip(Language.GetString("Please wait until the current job is done."))
            Return False
        End If
        Select Case type
            Case OperateType.Upload
                Return PicPrepare(PhotoAOEnum.AddToExist)
            Case OperateType.Delete, OperateType.Remove
                Return PicPrepare(PhotoAOEnum.Replace)
            Case OperateType.NewFolder, OperateType.Sync
                Return PicPrepare(PhotoAOEnum.Merge)
        End Select
        Return True
    End Function

    Private Function EnableOperation(ByVal type As OperationType) As Boolean
        Return CheckOperate(OperateType.Upload)
    End Function

    Private Function CheckFunction(ByVal key As FunctionKey) As Boolean
        Select Case key
            Case FunctionKey.DeleteAlbum
                Return CheckOperate(OperateType.Delete)
            Case Else
                Return CheckOperate(OperateType.Upload)
        End Select
    End Function

    Private Function CheckDeviceReady(ByVal type As DeviceChecker.CheckType) As Boolean
        Return DeviceChecker.Check(m_curDevice, type)
    End Function

    ''' <summary>Whether the photos may be put into the camera folder (DCIM) of the phone: asked once a session.</summary>
    Private Function chkPhotoMoveToDcimAllot() As Boolean
        If Not mAllowMoveToDcim Then
            mAllowMoveToDcim = (MessageBox.Show(Language.GetString("The photos are put into the camera roll of the phone. Go on?"), Language.GetString("Upload"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes)
        End If
        Return mAllowMoveToDcim
    End Function

    ''' <summary>Whether the camera folder can't take the files: a folder holds photos numbered up to 9999.</summary>
    Private Function IsCameraRollPathImageOverLimit(ByVal files() As String) As Boolean
        Dim count As Integer = 0
        Try
            count = m_curDevice.GetFiles(m_curDevice.iPath.Camera100APPLEFolder, False).Length
        Catch ex As Exception
        End Try
        Return count + files.Length > 9999
    End Function

    ''' <summary>A wallpaper must be at least as large as the phone's screen (320 x 480).</summary>
    Private Function canAddImageResolution(ByVal file As String) As Boolean
        Dim img As Image = Common.ImageFromFile(file)
        If img Is Nothing Then Return False
        Dim ok As Boolean = Math.Min(img.Width, img.Height) >= 320 AndAlso Math.Max(img.Width, img.Height) >= 480
        img.Dispose()
        Return ok
    End Function

    ''' <summary>Asks whether pictures of other formats than JPEG may go into the photo library as they are.</summary>
    Private Function ConfirmAddPhoto() As Boolean
        Return MessageBox.Show(Language.GetString("Some of the files are not JPEG pictures. Add them anyway?"), Language.GetString("Add photos"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK
    End Function

    ''' <summary>The photo database of the phone was changed by the phone since it was read here: read it again.</summary>
    Private Sub CheckPhotoSync()
        If IsPhotoFolderChanged() Then
            SavePhotoFolderDateTime()
            If mSqlitePhotoDB IsNot Nothing Then mSqlitePhotoDB.Reload()
        End If
        dt_last = GetPhotoDBTime()
    End Sub
#End Region

#Region "Photo databases"
    Private Function GetSqlitePhotoDB(ByVal device As iPhoneDevice, ByVal refresh As Boolean) As ISqlitePhotoDB
        Return SqlitePhotoDBHelper.InstancePhotoDB(device, refresh, device.SerialNumber)
    End Function

    Private Sub OpenPhotoDB()
        ' Repairs the photo database of the phone, then reads it again.
        If mSqlitePhotoDB IsNot Nothing AndAlso mSqlitePhotoDB.Repair() Then
            mSqlitePhotoDB.Sync()
        End If
        ReloadPhotoDB(True)
    End Sub

    Private Sub ReloadPhotoDB(ByVal force As Boolean)
        If mSqlitePhotoDB IsNot Nothing Then mSqlitePhotoDB.Reload()
        dt_last = GetPhotoDBTime()
        m_IsPhotoLibLoaded = m_IsPhotoLibLoaded AndAlso Not force
        IsCameraRuning = IsCameraRuning AndAlso Not force
        LoadSection(force)
    End Sub

    Private Sub SetDBValidWithoutMsg(ByVal reload As Boolean)
        If mSqlitePhotoDB IsNot Nothing AndAlso mSqlitePhotoDB.NeedRepair Then mSqlitePhotoDB.Repair()
        If reload Then ReloadPhotoDB(True)
    End Sub

    ''' <summary>The photo database folder of the phone (PhotoData).</summary>
    Private Function GetDevicePhotoFolder() As String
        Return m_curDevice.iPath.PhotoDataFolder
    End Function

    ''' <summary>When the phone's photo database was last written, as this page last read it.</summary>
    Private Function GetPhotoDBTime() As DateTime
        Dim info As iPhoneFileInfo = Nothing
        If m_curDevice.Exists(GetDevicePhotoFolder() & "Photos.sqlite") AndAlso m_curDevice.IsDirectory(GetDevicePhotoFolder() & "Photos.sqlite", info) = False AndAlso info IsNot Nothing Then
            Return info.st_mtime
        End If
        Return DateTime.MinValue
    End Function

    Private Function GetDevicePhotoDBTime() As DateTime
        Return GetPhotoDBTime()
    End Function

    Private Sub SqlitePhotoDBSyncStart(ByVal sender As Object, ByVal e As SyncPhotoEventArgs)
        mIsUploading = True : IsUploading = True
        SetProgress(e.FileName, 0, e.TotalSize, ProgressAction.Prepair)
    End Sub

    Private Sub SqlitePhotoDBSyncProgress(ByVal sender As Object, ByVal e As SyncPhotoEventArgs)
        SetProgress(Path.GetFileName(e.FileName), e.TransferredSize, e.TotalSize, ProgressAction.Transfer)
    End Sub

    ''' <summary>Shows the sync button while the photo library holds changes not yet on the phone.</summary>
    Private Sub SetBtnText()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SetBtnText))
            Return
        End If
        Dim pending As Integer = 0
        If m_curDevice.VersionNumber < 500 Then
            If mPhotoDB IsNot Nothing Then
                pending = mPhotoDB.DeletePhotos.Count
                For Each album As ImageAlbum In mPhotoDB.Albums
                    If album.Operation <> pChangeType.None Then pending += 1
                Next
                If mPhotoDB.HasChanges Then pending += 1
            End If
        ElseIf mSqlitePhotoDB IsNot Nothing Then
            For Each photo As PhotoItem In mSqlitePhotoDB.Photos
                If photo.Operation <> pChangeType.None Then pending += 1
            Next
            For Each album As AlbumItem In mSqlitePhotoDB.Albums
                If album.Operation <> pChangeType.None Then pending += 1
            Next
        End If
        btnSync.Visible = pending > 0
        btnSync.Text = String.Format(Language.GetString("Sync ({0})"), pending)
    End Sub
#End Region

#Region "Lists"
    ''' <summary>Removes the album's list (named by its id) from the page.</summary>
    Private Sub ListViewClearn(ByVal controls As Control.ControlCollection, ByVal key As String)
        Dim lv As Control = controls(key)
        If lv Is Nothing Then Return
        controls.Remove(lv)
        lv.Dispose()
    End Sub

    ''' <summary>The photo item a list item stands for.</summary>
    Private Sub SetApplyImage(ByVal subItem As ListViewItem.ListViewSubItem, ByVal photo As Object)
        subItem.Tag = photo
    End Sub

    Private Sub AddCameraPhoto(ByVal lv As tbListView)
        ShowPhotoList(lv)
        If mCurrentView = View.LargeIcon Then AddThumbToListView(lv)
    End Sub

    Private Sub AddCustomerAlbumPhoto(ByVal lv As tbListView)
        ShowPhotoList(lv)
        If mCurrentView = View.LargeIcon Then AddThumbToListView(lv)
    End Sub

    Private Sub AddPhotoAllPhoto(ByVal lv As tbListView)
        ShowPhotoList(lv)
        If mCurrentView = View.LargeIcon Then GetLargeThumb(lv)
    End Sub

    Private Sub UpdateView(ByVal refresh As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf UpdateView), refresh)
            Return
        End If
        If refresh Then DisplayPic(GetListView())
        UpdateButtonStatus()
    End Sub

    ''' <summary>Thumbnails of the camera roll (and its videos): the picture, or the video's thumbnail file, fetched from the phone.</summary>
    Private Sub AddThumbToListView(ByVal listViewArg As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInviker(AddressOf AddThumbToListView), listViewArg)
            Return
        End If
        Dim lv As ListView = TryCast(listViewArg, ListView)
        If lv Is Nothing OrElse lv.LargeImageList Is Nothing Then Return
        Dim tblv As tbListView = TryCast(lv, tbListView)
        Dim response As Integer = 0
        If tblv IsNot Nothing Then
            tblv.ResponseIndex += 1
            response = tblv.ResponseIndex
        End If
        For Each item As ListViewItem In lv.Items
            If tblv IsNot Nothing AndAlso response <> tblv.ResponseIndex Then Return
            If lv.LargeImageList.Images.ContainsKey(item.Name) Then
                If item.ImageKey <> item.Name Then item.ImageKey = item.Name
                Continue For
            End If
            Dim picture As Image = GetPhotoImage(item.Name, Nothing)
            If picture Is Nothing Then
                ' A video's thumbnail lies beside it (IMG_0001.THM).
                picture = GetPhotoImage(Path.ChangeExtension(item.Name, ".THM"), Nothing)
            End If
            If picture Is Nothing Then Continue For
            Dim thumb As Image = Utility.GetThumbnail(picture, lv.LargeImageList.ImageSize, True, False)
            picture.Dispose()
            If lv.IsDisposed OrElse lv.View <> View.LargeIcon Then Return
            lv.LargeImageList.Images.Add(item.Name, thumb)
            item.ImageKey = item.Name
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>The picture of a file of the phone, through the copy kept on the PC.</summary>
    Private Function GetPhotoImage(ByVal pathOnPhone As String, ByVal item As Object) As Image
        Dim img As Image = Nothing
        Dim photo As PhotoItem = TryCast(item, PhotoItem)
        If photo IsNot Nothing AndAlso File.Exists(photo.FilePathOnPC) Then
            Return Common.ImageFromFile(photo.FilePathOnPC)
        End If
        Dim ipod As IPodImage = TryCast(item, IPodImage)
        If ipod IsNot Nothing Then
            img = ipod.SrcImageFormat.CreateImage()
            If img IsNot Nothing Then Return img
        End If
        Dim local As String = Path.Combine(m_CacheThumbPath, Path.GetFileName(pathOnPhone))
        If File.Exists(local) OrElse (m_device.Exists(pathOnPhone) AndAlso m_device.DownFromPhoneByAFC(pathOnPhone, local)) Then
            If Path.GetExtension(pathOnPhone).ToUpper() = ".PNG" Then
                img = iPhonePNG.ImageFromFile(local)
            Else
                img = Common.ImageFromFile(local)
            End If
        End If
        Return img
    End Function

    ''' <summary>A picture made small enough to be shared.</summary>
    Private Function GetThumbnail(ByVal img As Image) As Image
        If img Is Nothing Then Return Nothing
        Return Utility.GetThumbnail(img, New Size(440, 440), True, False)
    End Function

    ''' <summary>The pictures of the viewer's list (wallpapers) fetched from the phone as they are shown.</summary>
    Private Sub DownImageFromPhoneNew(ByVal listViewArg As Object)
        AddThumbToListView(listViewArg)
    End Sub

    Private Sub PublishWeiboHandler(ByVal sender As Object, ByVal e As ImageEventArgs)
        m_imageCapture = e.Image
        WeiBoInit()
    End Sub

    Private Sub BgSendDataToSinaWebo(ByVal sender As Object, ByVal e As ImageEventArgs)
        m_sina_SueccessShareSinaWeiBo(sender, e)
    End Sub

    Private Sub PhotoSinaWeiBoSend(ByVal form As PhotoManage, ByVal send As Boolean)
        If send Then
            form.ShowPhotoEditor()
        Else
            form.m_imageCapture = Nothing
        End If
    End Sub

    ''' <summary>Where the thumbnail of a wallpaper lies on the phone (name.thumbnail.jpg beside it).</summary>
    Private Function getthumbSavePath(ByVal wallpaper As String) As String
        Return GetWallpaperThumbPath(wallpaper)
    End Function

    Private Function GetWallpaperThumbPath(ByVal wallpaper As String) As String
        Return Path.ChangeExtension(wallpaper, Nothing) & ".thumbnail" & Path.GetExtension(wallpaper)
    End Function

    ''' <summary>The thumbnail file of a camera picture: the .THM beside it (type 1: the large one in .MISC).</summary>
    Private Function GetThumbnailPath(ByVal photo As String, ByVal thumbType As Integer) As String
        If thumbType = 1 Then
            Return Conver2LargeImagePath(photo, thumbType)
        End If
        Return Path.ChangeExtension(photo, ".THM").Replace("\", "/")
    End Function

    Private Function Conver2LargeImagePath(ByVal photo As String, ByVal thumbType As Integer) As String
        Dim folder As String = photo.Substring(0, photo.LastIndexOf("/"c) + 1)
        Return folder & ".MISC/" & Path.GetFileNameWithoutExtension(photo) & ".JPG"
    End Function

    ''' <summary>The original of a thumbnail of the camera folder (its picture or video of the same name).</summary>
    Private Function GetOriginalFilePath(ByVal thumbnail As String, ByVal thumbType As Integer) As String
        Dim folder As String = thumbnail.Substring(0, thumbnail.LastIndexOf("/"c) + 1).Replace(".MISC/", "")
        Return folder & Path.GetFileNameWithoutExtension(thumbnail) & ".MOV"
    End Function

    Private Function Tag2Realname(ByVal tag As String) As String
        Return tag.Replace("\", "/").TrimEnd("/"c)
    End Function

    Private Function GetCameraFolder(ByVal device As iPhoneDevice) As Object
        Return device.iPath.Camera100APPLEFolder
    End Function

    Private Function GetParentDirectory(ByVal folder As String) As String
        Dim f As String = folder.TrimEnd("/"c)
        Return f.Substring(0, f.LastIndexOf("/"c) + 1)
    End Function

    ''' <summary>The relative path of a file of the PC shown to the user: its name, under its folder.</summary>
    Private Function GetAppDataFileRelativePath(ByVal file As String) As String
        Return Path.Combine(Path.GetFileName(Path.GetDirectoryName(file)), Path.GetFileName(file))
    End Function

    Private Function Str2Arr(ByVal list As List(Of String)) As String()
        Return list.ToArray()
    End Function

    ''' <summary>Hidden text of the pieces: it is not decoded here (see the README); the key stands for it.</summary>
    Private Function DecryptString(ByVal value As String) As String
        Return "#" & value
    End Function

    Private Function rectForControlInForm(ByVal c As Control, ByVal form As Form) As Rectangle
        Return form.RectangleToScreen(form.ClientRectangle)
    End Function
#End Region

#Region "Transfers"
    Private Sub ShowTip(ByVal text As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New BaseLogMessageCallback(AddressOf ShowTip), text)
            Return
        End If
        mApplication.ShowMainTipForm(text)
    End Sub

    Private Sub ShowProgressForm(ByVal show As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf ShowProgressForm), show)
            Return
        End If
        pnlShowProgress.Visible = show
        pnlShowProgress.BringToFront()
        btnAbrot.Visible = show
        If show Then
            IsStop = False : stopflag = False : mIsStopSync = False : cancel = False : ExitSave = False
        End If
    End Sub

    Private Sub ShowProgressWaiting(ByVal waiting As Boolean)
        If waiting Then lblCurrentFile.Text = Language.GetString("Please wait...")
        ShowProgressForm(True)
    End Sub

    Private Sub SetProgressMarquee(ByVal marquee As Boolean)
        pbarShowProgress.Value = 0
        lblTransSize.Text = ""
    End Sub

    Private Sub SetProgressCompleted(ByVal completed As Boolean)
        If completed Then ShowProgressForm(False)
    End Sub

    Private Sub DisableProgressCaption()
        lblCurrentFile.Text = ""
        lblTransSize.Text = ""
    End Sub

    Private Sub SetFocus(ByVal form As Control, ByVal focused As Boolean)
        If form.InvokeRequired Then
            form.Invoke(New Action(Of Control, Boolean)(AddressOf SetFocus), form, focused)
            Return
        End If
        ' While a transfer runs the page keeps no focus, so keys do not start another one.
        If focused Then form.Focus() Else Me.ActiveControl = Nothing
    End Sub

    Private Sub SetBusyState(ByVal form As Control, ByVal busy As Boolean)
        If form.InvokeRequired Then
            form.Invoke(New Action(Of Control, Boolean)(AddressOf SetBusyState), form, busy)
            Return
        End If
        form.UseWaitCursor = busy
        mIsUploading = busy : IsUploading = busy
        ShowProgressForm(busy)
    End Sub

    Private Sub SetBusy(ByVal canCancel As Boolean)
        mIsDownloading = True
        Me.UseWaitCursor = True
        btnAbrot.Visible = canCancel
    End Sub

    Private Sub SetReady(ByVal updateButtons As Boolean)
        mIsDownloading = False
        Me.UseWaitCursor = False
        If updateButtons Then UpdateButtonStatus()
    End Sub

    Private Sub SetWaiting(ByVal waiting As Boolean)
        Me.UseWaitCursor = waiting
    End Sub

    Private Sub SetLoading(ByVal loading As Boolean)
        If img_Node IsNot Nothing Then img_Node.Loading = loading
        Me.UseWaitCursor = loading
    End Sub

    Private Sub SetUploadState(ByVal uploading As Boolean)
        mIsUploading = uploading : IsUploading = uploading
    End Sub

    Private Sub ShowFile(ByVal refresh As Boolean)
        ShowProgressForm(False)
        If refresh Then DoRefresh()
    End Sub

    Private Sub SetTotalPhoto(ByVal lv As tbListView, ByVal count As Integer)
        SetItemCount(lblTotalCount, count)
    End Sub

    ''' <summary>Bytes sent by ThreadUploadFiles.</summary>
    Private Sub TransferProgressCallBack(ByVal args As DataTransferEventArgs)
        totalWriteLength += args.BytesCopied
        SetProgress(Path.GetFileName(args.FileOnPC), totalWriteLength, totalLength, ProgressAction.Transfer)
        args.Cancel = stopflag
    End Sub

    ''' <summary>Bytes sent by DoSyncOnPhone.</summary>
    Private Sub OnDataTransfer(ByVal args As DataTransferEventArgs)
        mCompletedTotalSize += args.BytesCopied
        SetProgress(Path.GetFileName(args.FileOnPC), mCompletedTotalSize, mDataTotalTranSize, ProgressAction.Transfer)
        args.Cancel = mIsStopSync
    End Sub

    ''' <summary>The folder of the camera roll new pictures go to: the last numbered camera folder (100APPLE, 101APPLE ...) with room left.</summary>
    Private Function GeneratePhotoDatePath(ByVal cameraFolder As String, ByVal productVersion As String) As String
        Dim root As String = m_curDevice.iPath.CameraFolder
        Dim last As Integer = 100
        Try
            For Each name As String In m_curDevice.GetDirectories(root)
                If name.Length = 8 AndAlso name.EndsWith("APPLE") AndAlso IsNumeric(name.Substring(0, 3)) Then
                    last = Math.Max(last, CInt(name.Substring(0, 3)))
                End If
            Next
        Catch ex As Exception
        End Try
        Dim folder As String = String.Format("{0}{1:000}APPLE/", root, last)
        If m_curDevice.Exists(folder) AndAlso m_curDevice.GetFiles(folder, False).Length >= 999 Then
            folder = String.Format("{0}{1:000}APPLE/", root, last + 1)
        End If
        Return folder
    End Function

    ''' <summary>
    ''' Where each file to upload goes on the phone: camera pictures and videos into the camera
    ''' folder as IMG_nnnn (the next free numbers), their thumbnails under the same number,
    ''' wallpapers into the wallpaper folder.
    ''' </summary>
    Private Function CreateListDirectoriesDic(ByVal files As List(Of String), ByVal productVersion As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        If mCurrentSelect = ButtonSelect.Wallpaper Then
            For Each f As String In files
                If Not result.ContainsKey(f) Then result.Add(f, m_curDevice.iPath.WallpaperFolder & Path.GetFileName(f))
            Next
            Return result
        End If
        Dim folder As String = If(String.IsNullOrEmpty(photoDatePath), photoFilePath, photoDatePath)
        Dim number As Integer = 0
        Try
            For Each name As String In m_curDevice.GetFiles(folder, False)
                If name.StartsWith("IMG_", StringComparison.OrdinalIgnoreCase) AndAlso name.Length >= 8 AndAlso IsNumeric(name.Substring(4, 4)) Then
                    number = Math.Max(number, CInt(name.Substring(4, 4)))
                End If
            Next
        Catch ex As Exception
        End Try
        For Each f As String In files
            If result.ContainsKey(f) Then Continue For
            Dim thumbOf As String = Nothing
            For Each pair As KeyValuePair(Of String, String) In mThumbnailNames
                If String.Concat(tempPath, pair.Value, ".jpg") = f Then thumbOf = pair.Key
            Next
            If thumbOf IsNot Nothing Then
                ' A thumbnail (made for systems before 3.2) goes beside its picture as .THM.
                Continue For
            End If
            number += 1
            Dim target As String = String.Format("{0}IMG_{1:0000}{2}", folder, number, Path.GetExtension(f).ToUpper().Replace(".JPEG", ".JPG"))
            result.Add(f, target)
            If mThumbnailNames.ContainsKey(f) Then
                result(String.Concat(tempPath, mThumbnailNames(f), ".jpg")) = Path.ChangeExtension(target, ".THM")
            End If
        Next
        Return result
    End Function

    ''' <summary>A picture to set as wallpaper: scaled to the phone's screen, with its thumbnail.</summary>
    Private Function ConvertWallpaperFiles(ByVal file As String, ByVal productType As String, ByVal listWallpaper As List(Of String)) As List(Of String)
        Dim result As New List(Of String)
        Dim screen As Size = If(productType.ToLower().StartsWith("ipad"), New Size(1024, 1024), New Size(640, 960))
        Dim name As String = Path.GetFileNameWithoutExtension(file)
        Dim wallpaper As String = Path.Combine(tmpPath, name & ".jpg")
        Dim thumb As String = Path.Combine(tmpPath, name & ".thumbnail.jpg")
        Utility.CreateThumbnail(file, wallpaper, screen, True)
        Utility.CreateThumbnail(file, thumb, New Size(75, 75), True)
        result.Add(wallpaper)
        result.Add(thumb)
        listWallpaper.Add(wallpaper)
        Return result
    End Function

    Private Sub myDispose(ByVal disposable As IDisposable)
        If disposable IsNot Nothing Then disposable.Dispose()
    End Sub

    ''' <summary>
    ''' Files handed to the page from outside (wallpapers of the local page), into the section
    ''' tvwDevice_AfteriPodDeviceBinary shows: before system 5 the camera roll (whose node holds
    ''' no album), later the photo library.
    ''' </summary>
    Private Sub UploadPhotos(ByVal files() As String, ByVal folders As Dictionary(Of String, List(Of String)), ByVal isSuccess As Boolean)
        SetUploadState(True)
        If CurrentDevice.VersionNumber < 500 Then
            mCurrentSelect = ButtonSelect.Camera
            ThreadUploadFiles(New List(Of String)(files))
            Return
        End If
        AddingPhoto(files, folders, isSuccess)
        DoSync(True)
    End Sub

    ''' <summary>Videos dropped on the page go into the camera roll.</summary>
    Private Sub AddVideos(ByVal files As Array)
        ConvertImageFileExAryString(files)
    End Sub

    Private Sub AddVideoFiles(ByVal files() As String)
        ConvertImageFileExAryString(files)
    End Sub

    ''' <summary>The photo library's pictures exported the old way (before 3.2): from the photo database.</summary>
    Private Sub DownLoadPhotoToPC(ByVal folder As String, ByVal synch As Boolean)
        ExportPhotoToPC(folder, synch)
    End Sub

    Private Sub DownloadPhoto(ByVal done As Boolean)
        SetReady(done)
    End Sub

    Private Sub WaitSeconds(ByVal seconds As Double)
        Dim until As DateTime = Now.AddSeconds(seconds)
        While Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Where the page keeps its helper programs.</summary>
    Private Function GetToolFolder() As String
        Return Folder.Plugins
    End Function

    Private Function GetVideoPluginPath() As String
        Return Path.Combine(Folder.Plugins, "videoplugin")
    End Function

    ''' <summary>Proxies of the pieces: the page's tree, a node's name, the next camera file name, the sync.</summary>
    Private Shared Function GetDeviceTree(ByVal form As PhotoManage) As Object
        Return form.tvwDevice
    End Function

    Private Shared Function GetNodeName(ByVal node As tbTreeNode) As Object
        Return node.Name
    End Function

    Private Function NextCameraFileName() As String
        cameraFileIndex += 1
        Return String.Format("IMG_{0:0000}", cameraFileIndex)
    End Function

    Private Shared Sub RunSync(ByVal form As PhotoManage, ByVal refresh As Boolean)
        form.DoSync(refresh)
    End Sub

    ''' <summary>The name of a camera file of a kind: the picture (0), its copy for albums (1), its thumbnail (2), the album thumbnail (3).</summary>
    Private Function GetCameraFileName(ByVal kind As CameraFile.FileKind, ByVal index As Integer) As String
        Select Case kind
            Case CameraFile.FileKind.SmallThumbnail
                Return String.Format("IMG_{0:0000}.THM", index)
            Case CameraFile.FileKind.LargeThumbnail
                Return String.Format("IMG_{0:0000}_L.THM", index)
            Case CameraFile.FileKind.AlbumPicture
                Return String.Format("IMG_{0:0000}_L.JPG", index)
            Case Else
                Return String.Format("IMG_{0:0000}.JPG", index)
        End Select
    End Function
#End Region

#Region "Tree and view"
    Private ReadOnly Property CameraRollNode() As tbTreeNode
        Get
            Return tvwDevice.Nodes("CameraRoll")
        End Get
    End Property

    Private ReadOnly Property PhotoLibNode() As tbTreeNode
        Get
            init_GroupNode(mPhotoDB)
            Return img_Node
        End Get
    End Property

    Private Function GetButtonTypeByCatlog() As ButtonSelect
        Return GetSectionOfNode(tvwDevice.SelectedNode)
    End Function

    Private Function GetCurrentButtonType() As ButtonSelect
        Return mCurrentSelect
    End Function

    ''' <summary>Shows the section: selects its node in the tree.</summary>
    Private Sub OpenManage(ByVal section As ButtonSelect)
        Dim node As tbTreeNode = Nothing
        Select Case section
            Case ButtonSelect.Wallpaper
                node = tvwDevice.Nodes("AppWallpaper")
            Case ButtonSelect.PhotoLib
                node = PhotoLibNode
            Case Else
                node = CameraRollNode
        End Select
        If node IsNot Nothing Then tvwDevice.SelectedNode = node
    End Sub

    ''' <summary>While a section loads, the view can't be switched: the button keeps its state and True is returned.</summary>
    Private Function Lock_And_Unlock(ByVal button As ToolStripButton) As Boolean
        If mIsBusy Then
            button.Checked = Not button.Checked
            Return True
        End If
        Return False
    End Function

    ' The list of the section, filled again in the view just chosen.
    Private Sub CatlogContent(ByVal lv As tbListView)
        IsCameraRuning = False
        LoadSection(True)
    End Sub

    Private Sub CatlogVideo(ByVal lv As tbListView)
        IsCameraRuning = False
        LoadSection(True)
    End Sub

    Private Sub CatlogPhotoLib(ByVal lv As tbListView)
        WatchImageThread(lv)
    End Sub

    Private Sub CatlogWallPaper(ByVal lv As tbListView)
        m_IsWallpaperLoaded = False
        LoadSection(True)
    End Sub

    Private Sub DoHideMorePanel()
        munUpload.Hide()
        Upload2iPhone()
    End Sub

    ''' <summary>The context menu's default command: the chosen picture opens in the viewer.</summary>
    Private Sub DoMenuCommand()
        InitImageList(GetListView())
    End Sub

    ''' <summary>Makes the chosen picture a wallpaper of the phone.</summary>
    Private Sub SetForCurPhoto()
        Dim lv As tbListView = GetListView()
        If lv Is Nothing OrElse lv.SelectedItems.Count = 0 Then Return
        SetAsWallpaper(New ListViewItem() {lv.SelectedItems(0)})
    End Sub

    ''' <summary>Makes all the pictures of the list wallpapers of the phone.</summary>
    Private Sub SetForAlPhoto()
        Dim lv As tbListView = GetListView()
        If lv Is Nothing OrElse lv.Items.Count = 0 Then Return
        Dim items(lv.Items.Count - 1) As ListViewItem
        lv.Items.CopyTo(items, 0)
        SetAsWallpaper(items)
    End Sub

    Private Sub SetAsWallpaper(ByVal items() As ListViewItem)
        Dim files As New List(Of String)
        For Each item As ListViewItem In items
            Dim local As String = Path.Combine(m_CacheThumbPath, Path.GetFileName(item.Name))
            If File.Exists(local) OrElse m_device.DownFromPhoneByAFC(item.Name, local) Then files.Add(local)
        Next
        If files.Count = 0 Then Return
        Dim section As ButtonSelect = mCurrentSelect
        mCurrentSelect = ButtonSelect.Wallpaper
        m_IsWallpaperLoaded = False
        ThreadUploadFiles(files)
        mCurrentSelect = section
    End Sub

    ''' <summary>Stops (False) or lets again (True) the page redraw while many items change.</summary>
    Private Overloads Sub BeginUpdate(ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New BooleanCallback(AddressOf BeginUpdate), enable)
            Return
        End If
        Dim lv As tbListView = GetListView()
        If enable Then
            If lv IsNot Nothing Then lv.EndUpdate()
            tvwDevice.EndUpdate()
            Me.ResumeLayout()
        Else
            Me.SuspendLayout()
            tvwDevice.BeginUpdate()
            If lv IsNot Nothing Then lv.BeginUpdate()
        End If
    End Sub

    Private Sub BindCameraRollFolder(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        LoadCamera()
    End Sub

    Private Sub ResetButton(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RefreshStatus(sender, e)
    End Sub
#End Region

End Class
End Namespace
