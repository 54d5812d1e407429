Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Web
Namespace quameVik
''' <summary>
''' Singleton that forwards update, login and download requests to two plugin objects and runs two
''' producer/consumer queues. Download tasks go to a worker thread, and finished downloads go to a
''' BackgroundWorker that installs them on connected devices. In both queues, producers enqueue
''' under a lock and start the consumer only when it is not running, and the consumer drains the
''' queue until it is empty.
''' </summary>
Public Class CoreUpdateHelper
    Implements IDisposable
    ''' <summary>
    ''' Supplies every user-facing message format used below, including the dialog texts and the
    ''' download prompts.
    ''' </summary>
    Private _languageObj As LanguageInterface = LanguageInterface.Instance()
    Private Shared _Instance As CoreUpdateHelper = Nothing
    Private Shared ReadOnly syncObj As New Object()
    ''' <summary>
    ''' Typed as Object, so every call on it goes by method-name string through
    ''' Utility.tbCallByName, and the compiler cannot check those names or their argument lists.
    ''' </summary>
    Private _AppleUpdate As Object = Utility.LoadClass(Path.Combine(Folder.AppFolder, "AppleUpdate.dll"), "AppleUpdate.AppleUpdate", New Object() {}) '应用中心插件
    ''' <summary>
    ''' Target of the login, account, download-task, combine and unload calls below, all made by
    ''' method name.
    ''' </summary>
    Private _AppleDownload As Object = Utility.LoadClass(Path.Combine(Folder.AppFolder, "AppleDownload.dll"), "AppleDownload.AppleDownload", New Object() {}) '应用下载助手插件
    Private _thdNewTask As Thread
    ''' <summary>
    ''' Shared download manager; the constructor subscribes to its completion, already-succeeded,
    ''' task-exists and combine events.
    ''' </summary>
    Private _multiThreadDownload As MultiThreadDownload = tbPlugins.DownloadManager
    ''' <summary>
    ''' Consumer of _lstNewTask. OperatesToDownload sets this to Nothing under _lockNewTask when it
    ''' finds the queue empty, and AddDownloadTask then creates a new thread.
    ''' </summary>
    Private _thdOperatesToDownload As Thread
    ''' <summary>
    ''' Pending download tasks, read and written only while holding _lockNewTask.
    ''' </summary>
    Private _lstNewTask As Queue(Of MultiThreadDownloadItemInfo) = New Queue(Of MultiThreadDownloadItemInfo)
    ''' <summary>
    ''' Finished downloads waiting to be installed, guarded by _lockDownloadedSoft. Dispose sets it
    ''' to Nothing, which RunWorkerCompleted tests before restarting the worker.
    ''' </summary>
    Private _lstDownloadedSoft As Queue(Of MultiThreadDownloadItem) = New Queue(Of MultiThreadDownloadItem)
    Private ReadOnly _lockNewTask As New Object()
    Private ReadOnly _lockDownloadedSoft As New Object()
    Private _bwInstallSoft As BackgroundWorker = New BackgroundWorker()
    Private _disposedValue As Boolean = False
    ''' <summary>
    ''' Carries a state for an identifier and version: Waiting when a task is queued, CancelDownload
    ''' when the user declines, or the plugin's own error code.
    ''' </summary>
    Public Event CheckDownloadEventHandler(ByVal sender As Object, ByVal args As CheckDownloadArgs)
    ''' <summary>
    ''' Raised just before the plugin is asked to combine a finished task's file.
    ''' </summary>
    Public Event CombineSingling As EventHandler(Of MultiThreadDownloadEventArgs)
    ''' <summary>
    ''' Re-raised after the user has picked an action for a task the manager reports as existing, so
    ''' subscribers see the chosen action.
    ''' </summary>
    Public Event TaskExist As TaskExistHandler

    ''' <summary>
    ''' Reached only through Instance.
    ''' </summary>
    Private Sub New()
        _bwInstallSoft.WorkerSupportsCancellation = True
        ' RemoveHandler on a delegate that is not attached does nothing, so each Remove/Add pair
        ' leaves exactly one subscription from this instance.
        RemoveHandler _bwInstallSoft.DoWork, AddressOf _bwInstallSoft_DoWork
        AddHandler _bwInstallSoft.DoWork, AddressOf _bwInstallSoft_DoWork
        RemoveHandler _bwInstallSoft.RunWorkerCompleted, AddressOf _bwInstallSoft_RunWorkerCompleted
        AddHandler _bwInstallSoft.RunWorkerCompleted, AddressOf _bwInstallSoft_RunWorkerCompleted
        RemoveHandler _multiThreadDownload.DownloadItemCompleted, AddressOf _multiThreadDownload_DownloadItemCompleted
        AddHandler _multiThreadDownload.DownloadItemCompleted, AddressOf _multiThreadDownload_DownloadItemCompleted
        RemoveHandler _multiThreadDownload.TaskHasDownloadSucceed, AddressOf _multiThreadDownload_TaskHasDownloadSucceed
        AddHandler _multiThreadDownload.TaskHasDownloadSucceed, AddressOf _multiThreadDownload_TaskHasDownloadSucceed
        RemoveHandler _multiThreadDownload.TaskExist, AddressOf _multiThreadDownload_TaskExist
        AddHandler _multiThreadDownload.TaskExist, AddressOf _multiThreadDownload_TaskExist
        RemoveHandler _multiThreadDownload.TaskCombine, AddressOf _multiThreadDownload_TaskCombine
        AddHandler _multiThreadDownload.TaskCombine, AddressOf _multiThreadDownload_TaskCombine
        _thdNewTask = New Thread(AddressOf DoNewTask)
        _thdNewTask.IsBackground = True
        _thdNewTask.Priority = ThreadPriority.Lowest
        _thdNewTask.Start()
    End Sub

    Private Sub DoNewTask()
    End Sub

    ''' <summary>
    ''' Double-checked locking: the outer test skips the lock once the object exists, and the inner
    ''' test stops two threads that both saw Nothing from each building an instance.
    ''' </summary>
    Public Shared Function Instance() As CoreUpdateHelper
        If _Instance Is Nothing Then
            SyncLock syncObj
                If _Instance Is Nothing Then
                    _Instance = New CoreUpdateHelper()
                End If
            End SyncLock
        End If
        Return _Instance
    End Function

    Public ReadOnly Property AppleUpdate() As Object
        Get
            Return _AppleUpdate
        End Get
    End Property

    Public ReadOnly Property AppleDownload() As Object
        Get
            Return _AppleDownload
        End Get
    End Property

    ''' <summary>
    ''' Each teardown step has its own Try, so a failure in one step does not skip the later ones.
    ''' _disposedValue makes repeat calls do nothing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me._disposedValue Then

            Try
                If Not _thdNewTask Is Nothing Then
                    If _thdNewTask.ThreadState <> System.Threading.ThreadState.Stopped Then
                        _thdNewTask.Abort()
                    End If
                End If

            Catch ex As Exception
            End Try

            Try
                If Not _thdOperatesToDownload Is Nothing Then
                    If _thdOperatesToDownload.ThreadState <> System.Threading.ThreadState.Stopped Then
                        _thdOperatesToDownload.Abort()
                    End If
                End If
                ' The task queue is emptied and dropped only after its consumer thread has been
                ' stopped.
                _lstNewTask.Clear()
                _lstNewTask = Nothing
            Catch ex As Exception
            End Try

            ' RunWorkerCompleted checks the install queue for Nothing before restarting the
            ' worker, so dropping the queue here prevents further restarts.
            Try
                If _bwInstallSoft.IsBusy Then
                    _bwInstallSoft.CancelAsync()
                End If
                _lstDownloadedSoft.Clear()
                _lstDownloadedSoft = Nothing
            Catch
            End Try


            ' Only this step logs its failure; the earlier steps swallow theirs.
            Try
                Utility.tbCallByName(_Instance._AppleDownload, "tbUnLoadAllTabPage", Utility.enmCallType.tbInvokeMethod, New Object() {})
            Catch ex As Exception
                Common.LogException(ex.ToString)
            End Try
        End If
        Me._disposedValue = True
    End Sub

    ''' <summary>
    ''' SuppressFinalize follows the standard dispose pattern, so a finalizer does not run again for
    ''' this object.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Passes both package descriptions to the update plugin and returns its result untyped.
    ''' </summary>
    Public Function UpdateSoftInfoFromAppleData(ByVal infoFromWelmero As UpdatePackageInfo, ByVal infoFromApple As UpdatePackageInfo) As Object
        Return Utility.tbCallByName(_Instance._AppleUpdate, "tbUpdateSoftInfoFromAppleData", Utility.enmCallType.tbInvokeMethod, New Object() {infoFromWelmero, infoFromApple})
    End Function

    ''' <summary>
    ''' The plugin's Object result is converted to the declared type at run time, so a result of any
    ''' other type throws InvalidCastException here.
    ''' </summary>
    Public Function CheckLocalSoftUpdate(ByVal lstPackages As List(Of PackageInfo)) As List(Of UpdatePackageInfo)
        Return Utility.tbCallByName(_Instance._AppleUpdate, "tbCheckLocalSoftUpdate", Utility.enmCallType.tbInvokeMethod, New Object() {lstPackages})
    End Function

    ''' <summary>
    ''' DownloadAppleSoft uses this to decide whether the login dialog is needed.
    ''' </summary>
    Public Function CheckLogin(ByVal strAppleId As String) As Boolean
        Return Utility.tbCallByName(_Instance.AppleDownload, "tbCheckLogin", Utility.enmCallType.tbInvokeMethod, New Object() {strAppleId})
    End Function

    Public Function AccountInfos() As List(Of AppleAccountInfo)
        Return Utility.tbCallByName(_Instance.AppleDownload, "tbGetAccountInfos", Utility.enmCallType.tbInvokeMethod, New Object() {})
    End Function

    ''' <summary>
    ''' Sends the credentials and machine name to the download plugin and returns its state code.
    ''' </summary>
    Public Function Login(ByVal strAppleId As String, ByVal strPassword As String, ByVal strMachineName As String) As SoftDownloadErrorState
        Return Utility.tbCallByName(_Instance.AppleDownload, "tbLogin", Utility.enmCallType.tbInvokeMethod, New Object() {strAppleId, strPassword, strMachineName})
    End Function

    ''' <summary>
    ''' Queue.Contains compares items with Equals, and a duplicate is neither queued nor announced.
    ''' The Waiting event is raised outside the lock so handlers never run while the lock is held.
    ''' </summary>
    Private Sub AddDownloadTask(ByVal info As MultiThreadDownloadItemInfo)
        Dim isNew As Boolean
        SyncLock _lockNewTask
            isNew = Not _lstNewTask.Contains(info)
            If isNew Then _lstNewTask.Enqueue(info)
        End SyncLock
        If isNew Then
            RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(info.Identifier, info.Version, SoftDownloadErrorState.Waiting))
        End If
        ' The thread check shares the lock that OperatesToDownload uses to clear the field. A task
        ' queued just as the consumer finds the queue empty therefore sees Nothing and gets a new
        ' thread. IsAlive also covers a consumer that ended through an exception without clearing
        ' the field.
        SyncLock _lockNewTask
        If _thdOperatesToDownload Is Nothing OrElse Not _thdOperatesToDownload.IsAlive Then
            _thdOperatesToDownload = New Thread(AddressOf OperatesToDownload)
            _thdOperatesToDownload.IsBackground = True
            _thdOperatesToDownload.Start()
        End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Hands the task to the download plugin's ContinueDownloadSoft.
    ''' </summary>
    Private Sub StartDownload(ByVal info As MultiThreadDownloadItemInfo)
        Utility.tbCallByName(_Instance.AppleDownload, "ContinueDownloadSoft", Utility.enmCallType.tbInvokeMethod, New Object() {info})
    End Sub

    ''' <summary>
    ''' Dequeues under the lock but makes the plugin calls outside it, so producers are never
    ''' blocked by a slow plugin call.
    ''' </summary>
    Private Sub OperatesToDownload()
        Try
            While True
                Dim downItem As MultiThreadDownloadItemInfo = Nothing
                SyncLock _lockNewTask
                    If _lstNewTask.Count = 0 Then
                        ' Clearing the field under the lock is the signal AddDownloadTask relies
                        ' on to start a new consumer.
                        _thdOperatesToDownload = Nothing
                        Exit While
                    End If
                    downItem = _lstNewTask.Dequeue
                End SyncLock
                ' For a cache-first task, the manager is asked for an existing copy. The copy
                ' takes the request's update flag, account and device, and is reused if it was
                ' created less than 12 hours ago. For example, a copy created 11.5 hours ago gives
                ' TotalHours 11.5 and starts at once; one created 13 hours ago falls through to a
                ' fresh plugin request.
                If downItem.IsNeedTryDown Then
                    Dim infoFAP As MultiThreadDownloadItemInfo = _multiThreadDownload.AppleSoftExist(downItem)
                    If Not infoFAP Is Nothing Then
                        infoFAP.IsUpdate = downItem.IsUpdate
                        infoFAP.AppleId = downItem.AppleId
                        infoFAP.DeviceId = downItem.DeviceId
                        infoFAP.IsNeedTryDown = True
                        Dim dtNow As DateTime = DateTime.Now
                        If dtNow.Subtract(infoFAP.CreateTime).TotalHours < 12 Then
                            StartDownload(infoFAP)
                            Continue While
                        End If
                    End If
                End If

                ' Succeed starts the download. NeedPurchase and NotPurchased go to the purchase
                ' prompt, and any other code is forwarded to subscribers unchanged.
                Dim error_code As SoftDownloadErrorState = Utility.tbCallByName(_Instance.AppleDownload, "tbGetDownloadTask", Utility.enmCallType.tbInvokeMethod, New Object() {downItem})
                If error_code = SoftDownloadErrorState.Succeed Then
                    StartDownload(downItem)
                ElseIf error_code = SoftDownloadErrorState.NeedPurchase Then
                    RaiseCheckDownloadEvent(New CheckDownloadArgs(downItem.Identifier, downItem.Version, downItem, SoftDownloadErrorState.NeedPurchase))
                ElseIf error_code = SoftDownloadErrorState.NotPurchased Then
                    RaiseCheckDownloadEvent(New CheckDownloadArgs(downItem.Identifier, downItem.Version, downItem, SoftDownloadErrorState.NotPurchased))
                Else
                    RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(downItem.Identifier, downItem.Version, downItem, error_code))
                End If
            End While
        Catch ex As Exception
            ' An exception ends the loop without clearing _thdOperatesToDownload, and the IsAlive
            ' test in AddDownloadTask then starts a replacement.
            Common.LogException(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Converts a package request into a plugin download task.
    ''' </summary>
    Private Function InitiliseDownloadItem(ByVal info As PackageInfo) As MultiThreadDownloadItemInfo
        Dim infoitem As MultiThreadDownloadItemInfo = New MultiThreadDownloadItemInfo()
        Dim strName As String = Common.ReplaceWinIllegalName(String.Format("{0}_{1}", info.Name, info.Version))
        With infoitem
            .Identifier = info.Identifier
            .Version = info.Version
            .ItemId = info.ItemId
            ' Contains is case-sensitive, so a name ending in ".IPA" still gets the suffix.
            ' Otherwise "Name_Version" is cleaned and suffixed: Name "Foo" and Version "1.2" give
            ' "Foo_1.2.ipa" when ReplaceWinIllegalName changes nothing.
            If info.Name.Contains(".ipa") Then
                .Name = info.Name
            Else
                .Name = String.Format("{0}.ipa", strName)
            End If
            .SaveFolder = IniSetting.GetDownloadSoftFolder()
            .AppleId = info.LoginAppleId
            .DeviceId = info.DeviceId
            .StoreId = info.StoreId
            .IsUpdate = info.IsUpdate
            .Source = TaskSource.AppleDownload
            ' This flag is what makes OperatesToDownload look for an existing copy before asking
            ' the plugin.
            .IsNeedTryDown = info.IsDownFromCacheFirst
            ' Case-insensitive, so accounts that differ only in letter case are not flagged as
            ' different.
            If String.Compare(info.LoginAppleId, info.AppleId, True) <> 0 Then
                .IsAccountDifferent = True
            End If
        End With
        Return infoitem
    End Function

    ''' <summary>
    ''' Continue is offered only while the existing task is not Completed. The ByRef action chosen
    ''' in the dialog goes back to the manager and is then re-raised.
    ''' </summary>
    Private Sub _multiThreadDownload_TaskExist(ByVal item As MultiThreadDownloadItem, ByRef action As DownloadAction)
        Dim msg As String = String.Format(_languageObj.GetString("Content_IsDownloading"), item.ItemInfo.Name)
        Dim isCanContinue As Boolean = Not (item.ItemInfo.Status = TaskState.Completed)
        action = iPhoneDeviceHelper.ShowReDownloadMsg(_languageObj, msg, isCanContinue)
        RaiseEvent TaskExist(item, action)
    End Sub

    Private Sub _multiThreadDownload_DownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        ' Tasks whose CombineResult is False are ignored entirely;
        ' _multiThreadDownload_TaskCombine sets that flag for AppleDownload tasks.
        If Not item.ItemInfo.CombineResult Then Return

        ' Counts as complete only when not cancelled, ResourceSize > 0 and ReceiveSize >=
        ' ResourceSize. For example, 0 of 0 bytes fails the size test and takes the retry branch.
        If Not e.Cancel AndAlso e.ReceiveSize >= e.ResourceSize AndAlso e.ResourceSize > 0 Then
            If item.ItemInfo.Class = ResourceClass.iPhoneApp AndAlso item.ItemInfo.Source <> TaskSource.AppleDownload Then
                ' The status string "1" is parsed and cast to HtmlHelper.UploadSoftStatus by
                ' SendSoftDownloadStatus.
                SendSoftDownloadStatus(item.ItemInfo, CStr(1))
            End If
            InstallSoft(item)
        ElseIf Not e.Cancel AndAlso item.ItemInfo.Source = TaskSource.AppleDownload Then
            If item.ItemInfo.IsNeedTryDown Then
                ContinueToDownload(item.ItemInfo, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A task the manager reports as already downloaded goes straight to the install queue.
    ''' </summary>
    Private Sub _multiThreadDownload_TaskHasDownloadSucceed(ByVal item As MultiThreadDownloadItem)
        InstallSoft(item)
    End Sub

    ''' <summary>
    ''' The IsBusy test shares the lock with the worker's empty check. IsBusy stays True until
    ''' RunWorkerCompleted, so an item queued after DoWork exits is picked up by the restart there.
    ''' </summary>
    Private Sub InstallSoft(ByVal item As MultiThreadDownloadItem)
        SyncLock _lockDownloadedSoft
        If Not _lstDownloadedSoft.Contains(item) Then
            _lstDownloadedSoft.Enqueue(item)
        End If
        If Not _bwInstallSoft.IsBusy Then
            _bwInstallSoft.RunWorkerAsync()
        End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Only Completed items that are iPhone apps, or whose identifier contains "com.apple.", are
    ''' handled. Each file is added to the package reader and then installed on every connected
    ''' device recorded as an install target for that file path.
    ''' </summary>
    Private Sub _bwInstallSoft_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim listFiltered As List(Of String) = New List(Of String)
        Try
            While True
                Dim item As MultiThreadDownloadItem = Nothing
                SyncLock _lockDownloadedSoft
                    If _lstDownloadedSoft.Count = 0 Then Exit While
                    item = _lstDownloadedSoft.Dequeue()
                End SyncLock
                If item.ItemInfo.Status = TaskState.Completed Then
                    If item.ItemInfo.Class = ResourceClass.iPhoneApp OrElse item.ItemInfo.Identifier.Contains("com.apple.") Then
                        Dim strFilePath As String = item.ItemInfo.FilePath
                        tbPlugins.PackageReader.AddPackage(strFilePath)
                        Utility.WaitSeconds(0.2)
                        Dim blnInstalled As Boolean = False
                        ' Install targets are device identifiers stored against the file path; an
                        ' empty list skips straight to the filtering step.
                        Dim lstIdentifier As List(Of String) = MultiThreadDownloadDB.GetInstance().Get_InstallTask_PhoneIdentifier_ByFilePath(strFilePath)
                        If lstIdentifier.Count > 0 Then
                            For Each device As iPhoneDevice In MobileDeviceManager.Instance().ConnectedDevices
                                Dim strIdentifier As String = device.Identifier
                                ' Devices with an empty identifier are never matched.
                                If strIdentifier.Length > 0 AndAlso lstIdentifier.Contains(strIdentifier) Then
                                    blnInstalled = True
                                    ' The record is deleted before the install is issued, so the
                                    ' record is gone whether or not the install succeeds.
                                    MultiThreadDownloadDB.GetInstance().Delete_InstallTask(strFilePath, strIdentifier)
                                    iPhoneInstallHelper.GetInstance(device).InstallApplication(New List(Of String)(New String() {strFilePath}), False)
                                End If
                            Next
                        End If
                        ' iPhone apps that were installed nowhere, other than "com.apple."
                        ' identifiers, are collected for the downloaded-apps form.
                        If Not blnInstalled AndAlso item.ItemInfo.Class = ResourceClass.iPhoneApp AndAlso Not item.ItemInfo.Identifier.Contains("com.apple.") Then
                            listFiltered.Add(strFilePath)
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            ' An exception stops the drain loop, but the list gathered so far is still returned,
            ' because e.Result is set after the Try.
            Common.LogException(ex.ToString)
        End Try
        e.Result = listFiltered
    End Sub

    ''' <summary>
    ''' The worker is restarted before any dialog is shown, so items queued meanwhile are processed
    ''' while the modal form below is open.
    ''' </summary>
    Private Sub _bwInstallSoft_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim listFiltered As List(Of String) = CType(e.Result, List(Of String))
        SyncLock _lockDownloadedSoft
            If _lstDownloadedSoft IsNot Nothing AndAlso _lstDownloadedSoft.Count > 0 AndAlso Not _bwInstallSoft.IsBusy Then
                _bwInstallSoft.RunWorkerAsync()
            End If
        End SyncLock
        Dim frmDown As frmAppDownloaded
        Dim frmNew As frmAppDownloaded = Nothing
        ' Packages go to the first open form that CheckFormExist returns. If none is open, one new
        ' form is created and collects the rest. For example, 3 files with no open form give one
        ' new form holding all 3 in reverse order, shown once.
        For index As Integer = listFiltered.Count - 1 To 0 Step -1
            Dim apackage As PackageInfo = PackageInfoReader.GetPackageInfo(listFiltered(index))
            frmDown = frmNew
            If frmDown Is Nothing Then frmDown = CType(Common.CheckFormExist(My.Forms.frmAppDownloaded.GetType()), frmAppDownloaded)
            If Not frmDown Is Nothing Then
                frmDown.AddPackage(apackage)
                Continue For
            End If
            frmNew = New frmAppDownloaded()
            frmNew.AddPackage(apackage)
        Next
        ' Only a newly created form is shown modally; packages added to an already open form are
        ' not shown again.
        If frmNew IsNot Nothing Then
            frmNew.ShowDialog()
        End If

        listFiltered.Clear()
        listFiltered = Nothing
    End Sub

    ''' <summary>
    ''' Only plugin-sourced tasks are combined. The plugin's Boolean result is stored in
    ''' CombineResult, which _multiThreadDownload_DownloadItemCompleted checks first.
    ''' </summary>
    Private Sub _multiThreadDownload_TaskCombine(ByVal item As MultiThreadDownloadItem)
        If item.ItemInfo.Source <> TaskSource.AppleDownload Then Return
        Dim thisInfo As MultiThreadDownloadItemInfo = item.ItemInfo

        RaiseEvent CombineSingling(item, New MultiThreadDownloadEventArgs(item, 0))
        item.ItemInfo.CombineResult = CBool(Utility.tbCallByName(_Instance.AppleDownload, "tbCombineFileFromJack", Utility.enmCallType.tbInvokeMethod, New Object() {thisInfo}))
    End Sub

    ''' <summary>
    ''' Needs args.DownloadInfo, which OperatesToDownload supplies through the four-argument
    ''' constructor. An empty PriceDisplay is replaced by the free-download text.
    ''' </summary>
    Private Sub RaiseCheckDownloadEvent(ByVal args As CheckDownloadArgs)
        Dim desc As String = args.DownloadInfo.PriceDisplay

        If desc.Length = 0 Then
            desc = _languageObj.GetString("Content_DownloadFree")
        End If

        Dim DownloadMessage As String = String.Format(_languageObj.GetString("Download_NeedAccounts"), Path.GetFileNameWithoutExtension(args.DownloadInfo.Name), desc)

        ' Both outcomes end with CancelDownload: declining ends it at once, and accepting opens
        ' the store page for the ItemId and StoreId instead of downloading.
        If Not iPhoneDeviceHelper.ShowMsg(_languageObj, DownloadMessage) Then
            '说明用户取消下载
            RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(args.Identifier, args.Version, SoftDownloadErrorState.CancelDownload))
            Return
        End If

        Dim info As New PackageInfo()
        info.ItemId = args.DownloadInfo.ItemId

        info.StoreId = args.DownloadInfo.StoreId
        iPhoneDeviceHelper.NavigateSoft2iTunes(info, _languageObj)
        RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(args.Identifier, args.Version, SoftDownloadErrorState.CancelDownload))
    End Sub

    ''' <summary>
    ''' The string is parsed as an Integer and cast to the enum; any failure, including non-numeric
    ''' text, is swallowed.
    ''' </summary>
    Public Shared Sub SendSoftDownloadStatus(ByVal info As MultiThreadDownloadItemInfo, ByVal downloadStatus As String)
        Try
            Dim args As New UploadSoftStatusArgs(info, CType(CInt(downloadStatus), HtmlHelper.UploadSoftStatus))
            HtmlHelper.Start2UploadSoftDownloadStatus(args)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only these fields are carried over, and IsUpdate is always True; the task's DeviceId and
    ''' StoreId are not copied.
    ''' </summary>
    Public Function ContinueToDownload(ByVal downInfo As MultiThreadDownloadItemInfo, ByVal isDownloadFromCacheFirst As Boolean) As Boolean
        Dim pkgInfo As PackageInfo = New PackageInfo()
        With pkgInfo
            .Identifier = downInfo.Identifier
            .Version = downInfo.Version
            .ItemId = downInfo.ItemId
            .Name = downInfo.Name
            .IsDownFromCacheFirst = isDownloadFromCacheFirst
            .AppleId = downInfo.AppleId
            .IsUpdate = True
        End With
        Return DownloadAppleSoft(pkgInfo)

    End Function

    ''' <summary>
    ''' Uses LoginAppleId when it is non-empty, otherwise AppleId. If that account is not logged in,
    ''' the login dialog is shown centered on the main form, and the account entered there is used.
    ''' </summary>
    Public Function DownloadAppleSoft(ByVal info As PackageInfo) As Boolean
        Dim result As Boolean = False
        Try
            Dim account As String = info.AppleId
            If info.LoginAppleId.Length > 0 Then
                account = info.LoginAppleId
            End If

            If CheckLogin(account) Then
                result = True
            Else
                Dim appleLogin As New frmiTunesLogin(info)
                Dim main As Form = ProcForm.Instance().GetMainForm()
                If main IsNot Nothing Then
                    appleLogin.Owner = main
                    appleLogin.StartPosition = FormStartPosition.CenterParent
                End If

                If appleLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    account = appleLogin.AppleId
                    result = True
                End If
            End If

            If result Then
                Dim task As MultiThreadDownloadItemInfo
                ' Writes the chosen account back into the caller's PackageInfo before building the
                ' task.
                info.LoginAppleId = account
                task = InitiliseDownloadItem(info)
                AddDownloadTask(task)
            Else
                ' A dismissed login raises CancelDownload and returns False without queuing
                ' anything.
                RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(info.Identifier, info.Version, SoftDownloadErrorState.CancelDownload))
                Return result
            End If

        Catch ex As Exception
            ' After a logged exception, the current result is returned, so it can be True even if
            ' queuing failed.
            Common.LogException(ex.ToString())
        End Try

        Return result
    End Function


    ''' <summary>
    ''' IsDownloaded ends silently, with no download and no event; every other non-success code is
    ''' raised to subscribers.
    ''' </summary>
    Public Sub ChargeSoft(ByVal downInfo As MultiThreadDownloadItemInfo)
        Dim errorCode As SoftDownloadErrorState
        errorCode = Utility.tbCallByName(_Instance.AppleDownload, "tbDownloadSoft", Utility.enmCallType.tbInvokeMethod, New Object() {downInfo})
        If errorCode = SoftDownloadErrorState.Succeed Then
            StartDownload(downInfo)
        ElseIf errorCode = SoftDownloadErrorState.IsDownloaded Then

        Else
            RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(downInfo.Identifier, downInfo.Version, errorCode))
        End If
    End Sub

    ''' <summary>
    ''' Same plugin call as ChargeSoft, except that IsDownloaded is also raised as an event.
    ''' </summary>
    Public Sub AgeMustLarge17ChargeSoft(ByVal downInfo As MultiThreadDownloadItemInfo)
        Dim errorCode As SoftDownloadErrorState
        errorCode = Utility.tbCallByName(_Instance.AppleDownload, "tbDownloadSoft", Utility.enmCallType.tbInvokeMethod, New Object() {downInfo})
        If errorCode = SoftDownloadErrorState.Succeed Then
            StartDownload(downInfo)
        Else
            RaiseEvent CheckDownloadEventHandler(Me, New CheckDownloadArgs(downInfo.Identifier, downInfo.Version, errorCode))
        End If
    End Sub

    ''' <summary>
    ''' True means the task was handed to the download manager, not that it downloaded. A missing
    ''' SoftUpdatePara or an empty resolved URL returns False.
    ''' </summary>
    Public Function UpdateFromWelmero(ByVal package As UpdatePackageInfo) As Boolean
        If package.SoftUpdatePara Is Nothing Then
            Return False
        End If
        Dim result As Boolean = False
        Dim spara As SoftUpdatePara = package.SoftUpdatePara
        Dim strPostUrl As String

        strPostUrl = GetSoftUrlFromSoftDBProvider(spara.SoftUpdateUrl)

        If strPostUrl.Length > 0 Then
            Dim downInfo As MultiThreadDownloadItemInfo
            downInfo = GetNewDownloadInfo(package, package.DeviceId, strPostUrl)
            Common.Log("获取SoftUpdate方法，官方Id" & package.Name & "，获取到新的下载地址" & spara.IconUrl)

            MultiThreadDownload.Instance().NewTask(downInfo)
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds a Recommended, multi-threaded iPhone app task. UrlId is set only when IsBackInfo is
    ''' True.
    ''' </summary>
    Public Function GetNewDownloadInfo(ByVal package As UpdatePackageInfo, ByVal strDeviceUUID As String, ByVal strDownloadUrl As String) As MultiThreadDownloadItemInfo

        Dim Info As MultiThreadDownloadItemInfo = Nothing
        Dim SoftName As String
        Try
            Info = New MultiThreadDownloadItemInfo
            With Info
                .Url = strDownloadUrl
                .Identifier = package.Identifier
                .Version = package.SoftUpdatePara.WelmeroVersion
                .LoadId = package.SoftUpdatePara.SoftId
                If package.SoftUpdatePara.IsBackInfo Then
                    .UrlId = package.SoftUpdatePara.SoftId
                End If
                .IsSingleThread = False
                .SaveFolder = IniSetting.GetDownloadSoftFolder()
                .Type = ResourceType.App
                .Class = ResourceClass.iPhoneApp
                .Source = TaskSource.Recommended
                .DeviceId = strDeviceUUID
                .ItemId = package.ItemId
                .IconUrl = package.SoftUpdatePara.IconUrl
                .IsUpdate = package.IsUpdate
            End With

            ' Uses Name, or Identifier when Name is empty, then appends " Ver x" and ".ipa"
            ' (case-insensitive check). For example, Name "Foo" with version "2.0" gives "Foo Ver
            ' 2.0.ipa". IIf evaluates both arguments.
            SoftName = CStr(IIf(package.Name.Length = 0, package.Identifier, package.Name))
            If SoftName.Length > 0 Then
                If package.SoftUpdatePara.WelmeroVersion.Length > 0 Then
                    SoftName += String.Format(" Ver {0}", package.SoftUpdatePara.WelmeroVersion)
                End If
                If Not SoftName.ToLower().EndsWith(".ipa") Then
                    SoftName += ".ipa"
                End If
            End If
            ' When both Name and Identifier are empty, the file name from the URL path is used
            ' instead.
            If 0 = SoftName.Length Then
                SoftName = System.IO.Path.GetFileName(New System.Uri(Info.Url).AbsolutePath)
            End If
            ' The name is URL-decoded after suffixing, so encoded characters from the URL fallback
            ' become plain text.
            Info.Name = System.Web.HttpUtility.UrlDecode(SoftName)
        Catch ex As Exception

        End Try

        ' Exceptions are swallowed, so a partly filled object may be returned; the result is
        ' Nothing only if construction itself failed.
        Return Info
    End Function

    ''' <summary>
    ''' Returns the softID parameter's value from the decrypted response, split on "&amp;"; an empty
    ''' response gives an empty string.
    ''' </summary>
    Private Function GetSoftUrlFromSoftDBProvider(ByVal strPostUrl As String) As String
        Dim strResult As String = ""
        Dim strContent As String = ProvideSoftUrlById(strPostUrl)

        If strContent.Length > 0 Then
            strResult = Utility.GetParamValueFromQuery("softID", strContent, "&")
        End If

        Return strResult
    End Function

    ''' <summary>
    ''' Double quotes are stripped from the URL, the response is read as UTF-8 and then
    ''' DES-decrypted. A null, empty or unanswered URL returns an empty string.
    ''' </summary>
    Private Function ProvideSoftUrlById(ByVal strPostUrl As String) As String
        Dim strResult As String = ""
        Dim strContent As String
        If String.IsNullOrEmpty(strPostUrl) Then
            Return strResult
        End If

        strPostUrl = strPostUrl.Replace("""", "")
        strContent = Utility.GetContentStringFromUrl(strPostUrl, System.Text.Encoding.UTF8)
        If strContent.Length > 0 Then
            strResult = Common.DecryptDES(strContent, "YOUR_KEY", "YOUR_IV_")
            Common.Log("获取下载地址：" & strContent)
        End If

        Return strResult
    End Function

End Class
End Namespace
