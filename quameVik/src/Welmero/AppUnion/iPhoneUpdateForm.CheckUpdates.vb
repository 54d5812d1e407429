' Checks which apps installed on the connected iPhone have newer versions and reports the result
' on the device's tree node. A timer tick or a direct call starts BeginGetData on a low-priority
' background thread. That thread reads the package lists, optionally hands the imported packages
' to _getData and saves them, and then CheckSoftUpdated fills _softDic with the version results.
' The check then asks the shared IApplePackageReader service to reload, tagged with this form's
' Name, and _ReadCompleted turns _softDic and _bglReadError into a summary and a count badge.
' Background work reaches the controls only through Invoke in UpdateControlStatus and
' SetInformationText.
Imports Welmero.Components
Imports Welmero.CoreFoundation.Common
Imports Welmero.CoreFoundation.HtmlHelper
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm

#Region "成员变量"

    Private _setCountHandler As SetCountHandler
    Private _getData As GetDeviceDataHandler
    Private getDataThread As Thread
    ''' <summary>
    ''' Set by CheckSoftUpdated once a check has run; _ReadCompleted lists _softDic only when it is
    ''' true.
    ''' </summary>
    Private _deviceUpdate As Boolean
    ''' <summary>
    ''' One-shot flag read by BeginGetData: when set, the next run passes the imported packages to
    ''' _getData, saves them, and asks NeedCheckUpdate before checking.
    ''' </summary>
    Private _blnStartCheck As Boolean
    Private _blnFromCache As Boolean
    ''' <summary>
    ''' Version-check result keyed by installed package; its Count is the number shown in the
    ''' summary and badge.
    ''' </summary>
    Private _softDic As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
    Private _dicCache As Dictionary(Of String, MemCache)
    ''' <summary>
    ''' Passed to CheckSoftUpdate; when true at completion, _ReadCompleted reports a read error
    ''' instead of a count.
    ''' </summary>
    Private _bglReadError As Boolean
    ''' <summary>
    ''' One-shot flag: when set, BeginGetData clears it and calls RecordInstalledSoft before reading
    ''' packages.
    ''' </summary>
    Private _blnBatchCheck As Boolean
    Private _application As IApplication
    Private _Product As iPhoneDevice

#End Region


#Region "窗体加载决方法"


#Region "处理默认应用软件名单"
    ''' <summary>
    ''' 获取苹果默认安装的包列表
    ''' </summary>
    Public Shared Function GetAppleDefaultAppList()
        ' A new list is built on each call, so a caller can change the returned list freely.
        Dim defaultList As List(Of String)
        defaultList = New List(Of String)
        defaultList.Add("com.apple.nike")
        defaultList.Add("com.apple.mobilenotes")
        defaultList.Add("com.apple.stocks")
        defaultList.Add("com.apple.podcast")
        defaultList.Add("com.apple.Music")
        defaultList.Add("com.apple.mobilemail")
        defaultList.Add("com.apple.mobilesafari")
        defaultList.Add("com.apple.MobileSMS")
        defaultList.Add("com.apple.mobiletimer")
        defaultList.Add("com.apple.mobilecal")
        defaultList.Add("com.apple.reminders")
        defaultList.Add("com.apple.Maps")
        defaultList.Add("com.apple.mobileslideshow")
        defaultList.Add("com.apple.camera")
        defaultList.Add("com.apple.Preferences")
        defaultList.Add("com.apple.AppStore")
        defaultList.Add("com.apple.moviesharing")
        defaultList.Add("com.apple.YouTube")
        defaultList.Add("com.apple.springboard")
        defaultList.Add("com.apple.MobileStore")
        defaultList.Add("com.apple.passbook")
        defaultList.Add("com.apple.facetime")
        defaultList.Add("com.apple.mobilephone")
        defaultList.Add("com.apple.Bridge")
        defaultList.Add("com.apple.healthapp")
        defaultList.Add("com.apple.videos")

        Return defaultList

    End Function

    ''' <summary>
    ''' Returns the first package from GetPackages(False, Nothing) whose Identifier matches strName,
    ''' or Nothing when there is no list or no match.
    ''' </summary>
    Private Function GetMassImportPackage(ByVal strName As String) As PackageInfo
        Dim Import_package As List(Of FileSharingPackageInfo)
        Dim Import_aPackage As PackageInfo = Nothing
        Import_package = GetPackages(False, Nothing)
        If Import_package Is Nothing Then
            Return Import_aPackage
        End If
        For Each warrran As PackageInfo In Import_package
            ' The identifier is compared without regard to case, so the case of strName does not
            ' matter.
            If Not String.Compare(warrran.Identifier, strName, True) = 0 Then
                Continue For
            End If
            Import_aPackage = warrran
            Exit For
        Next
        Return Import_aPackage
    End Function

#End Region

    ''' <summary>
    ''' 停止计时器并开始记录已安装软件
    ''' </summary>
    Private Sub main_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The timer is stopped so it fires once. A thread left from an earlier run, even a
        ' finished one, blocks the start here, unlike Start2RecordInstalledSoft.
        main_Timer.Stop()
        If getDataThread Is Nothing Then
            Start2RecordInstalledSoft()
        End If
    End Sub

    ''' <summary>
    ''' 启动记录已安装软件
    ''' </summary>
    Public Sub Start2RecordInstalledSoft()
        ' A thread is created only when none exists or the last one has finished, so calls made
        ' while a run is alive are ignored. As a background thread it does not keep the process
        ' alive.
        If getDataThread Is Nothing OrElse Not getDataThread.IsAlive Then
            getDataThread = New Thread(AddressOf BeginGetData)
            getDataThread.IsBackground = True
            getDataThread.Priority = ThreadPriority.Lowest
            getDataThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' 同步数据主过程
    ''' </summary>
    Private Sub BeginGetData()
        Dim full_package As List(Of FileSharingPackageInfo)
        Dim import_package As List(Of FileSharingPackageInfo)
        Dim GetData As GetDeviceDataHandler
        Try
            ' The button stays disabled for the run and is re-enabled here on failure, or later by
            ' CheckSoftUpdated or _ReadCompleted.
            UpdateControlStatus(False)
            SetInformationText(Language.GetString("正在检查软件更新..."))
            If _blnBatchCheck Then
                _blnBatchCheck = False
                RecordInstalledSoft()
            End If
            import_package = New List(Of FileSharingPackageInfo)
            full_package = Nothing
            ' GetPackages fills import_package while returning the full list; a missing or empty
            ' full list is treated as an error or cancellation.
            full_package = GetPackages(True, import_package)
            If full_package Is Nothing OrElse full_package.Count <= 0 Then
                SetInformationText(Language.GetString("发生错误或者用户取消了操作，更新软件检查终止."))
                UpdateControlStatus(True)
            ElseIf _blnStartCheck Then
                ' Clearing the flag first means only the first run after it is set does the
                ' hand-off and save; later runs go straight to CheckSoftUpdated.
                _blnStartCheck = False
                ' Copying the delegate to a local before the null check keeps a concurrent reset
                ' of _getData from causing a null call.
                GetData = _getData
                If GetData IsNot Nothing Then
                    GetData(import_package)
                End If
                SaveSoftList(import_package)
                If NeedCheckUpdate() Then
                    CheckSoftUpdated(full_package)
                Else
                    UpdateControlStatus(True)
                End If
            Else
                CheckSoftUpdated(full_package)
            End If
        Catch ex As Exception
            ' Any exception ends the run with the error message and the button re-enabled, so the
            ' UI is not left disabled.
            LogException("UpdateiPhoneUC.BeginGetData" & GetDetailString(ex))
            SetInformationText(Language.GetString("发生错误或者用户取消了操作，更新软件检查终止."))
            UpdateControlStatus(True)
        End Try
    End Sub

#End Region

#Region "更新数据完成"

    Public Sub UpdateControlStatus(ByVal blnEnable As Boolean)
        ' Calls from the background thread are marshalled to the UI thread with Invoke, which
        ' blocks until the UI thread has run them.
        If Not Me.InvokeRequired Then
            Me.btnUpdateBatch.Enabled = blnEnable
            btnUpdateBatch.Enabled = blnEnable
        Else
            Dim d As New UpdateControlStatusHandler(AddressOf UpdateControlStatus)
            Dim args(0) As Object
            args(0) = blnEnable
            Me.Invoke(d, args)
        End If
    End Sub

#End Region

#Region "检查更新"

    ''' <summary>
    ''' 检查更新
    ''' </summary>
    Private Sub CheckSoftUpdated(ByRef fullPackage As List(Of FileSharingPackageInfo))
        Dim PackageList As List(Of PackageInfo)
        If Not _deviceUpdate Then
            _deviceUpdate = True
        End If
        _dicCache.Clear()
        If My.Computer.Network.IsAvailable Then
            SetInformationText(Language.GetString("正在获取软件最新版本信息..."))
            ' The FileSharingPackageInfo items are copied into a List(Of PackageInfo) for
            ' CheckSoftUpdate, along with the device's product, versions and jailbreak state; the
            ' temporary list is cleared afterwards.
            PackageList = New List(Of PackageInfo)
            For Each s As FileSharingPackageInfo In fullPackage
                PackageList.Add(s)
            Next
            _softDic = CheckSoftUpdate(PackageList, quameVik.iPhoneDeviceHelper.GetDeviceProduct(_Product), _Product.ProductVersion, GetFirmwareVersion(_Product), _Product.Jailbreaked, _bglReadError)
            PackageList.Clear()
            PackageList = Nothing
        Else
            SetInformationText(Language.GetString("网络不可用，无法检查软件更新."))
            UpdateControlStatus(True)
        End If
        ' Runs whether or not the network was available, so the index reload and its completion
        ' summary follow every check.
        CheckAndUpdateiPhoneApp()
    End Sub
#End Region
#Region "更新完成"

    Private Sub SetInformationText(ByVal strDetails As String, ByVal LinkString As String)
        Dim Device_Item As tbTreeNode
        Dim d As SetCountHandler
        If Me.InvokeRequired Then
            Dim parameters As New SetInformationTextHandler(AddressOf Me.SetInformationText)
            Dim args As Object() = New Object(1) {}
            args(0) = strDetails
            args(1) = LinkString
            Me.Invoke(parameters, args)
            Return
        End If
        ' With no device there is no node to update and no count to report, so the call does
        ' nothing.
        If _Product Is Nothing Then
            Return
        End If

        ' The device's tree node is keyed by its Identifier followed by "1".
        Device_Item = _application.MainTreeView.Nodes.Item(_Product.Identifier & "1")
        If Device_Item IsNot Nothing Then
            If strDetails.Length > 0 Then
                ' The tooltip appears near the node's right edge at half its height for 3000 ms;
                ' an empty message only updates the count.
                Device_Item.ShowToolTip(strDetails, Device_Item.Width - 10, CInt(Device_Item.Height / 2), 3000)
            End If
            ' LinkString must parse as a number for both CDbl here and CInt below. For example,
            ' "3" shows 3 on the node and passes 3 to the handler, while "0" clears the node's
            ' number and passes 0.
            If CDbl(LinkString) > 0 Then
                Device_Item.NodeCountNumber = LinkString
            Else
                Device_Item.NodeCountNumber = ""
            End If
        End If

        ' The count handler is called whenever it is set, even if no node was found.
        d = _setCountHandler

        If d IsNot Nothing Then
            d(CInt(LinkString))
        End If
    End Sub
#End Region

#Region "检查安装"
    ''' <summary>
    ''' 读取软件包索引
    ''' </summary>
    Private Sub CheckAndUpdateiPhoneApp()
        Dim provider As IApplePackageReader
        ' Each handler is removed before it is added, so repeated checks never subscribe twice or
        ' receive an event twice.
        provider = _application.GetService(GetType(IApplePackageReader))
        RemoveHandler provider.PackageReload, AddressOf _Reader
        AddHandler provider.PackageReload, AddressOf _Reader
        RemoveHandler provider.PackageReloadCompleted, AddressOf _ReadCompleted
        AddHandler provider.PackageReloadCompleted, AddressOf _ReadCompleted
        ' The form's Name tags this load; _Reader and _ReadCompleted ignore events that carry any
        ' other name, because the reader service is shared.
        provider.Load(Me.Name, False)
    End Sub

    ''' <summary>
    ''' 报告读取情况
    ''' </summary>
    ''' <param name="PackageInfo"></param>
    ''' <param name="record"></param>
    ''' <param name="Total"></param>
    Private Sub _Reader(ByVal PackageInfo As PackageInfo, ByVal record As Integer, ByVal Total As Integer, ByVal Name As String)
        If Not (String.Compare(Name, Me.Name, True) = 0) Then
            Exit Sub
        End If
        SetInformationText(String.Format(Language.GetString("索引工具包: 正在读取可更新包..."), record.ToString(), Total.ToString()))
    End Sub

    ''' <summary>
    ''' 完成读取索引
    ''' </summary>
    ''' <param name="Packages"></param>
    Private Sub _ReadCompleted(ByVal Packages As List(Of PackageInfo), ByVal Name As String)
        Dim provider As IApplePackageReader
        Dim strMSg As String
        Dim strProduct As String = ""
        If Not (String.Compare(Name, Me.Name, True) = 0) Then
            Exit Sub
        End If
        ' Both handlers are unsubscribed once this form's load completes, so loads started by
        ' others no longer reach this form.
        provider = _application.GetService(GetType(IApplePackageReader))
        RemoveHandler provider.PackageReload, AddressOf _Reader
        RemoveHandler provider.PackageReloadCompleted, AddressOf _ReadCompleted
        SetInformationText(Language.GetString("索引工具包: 读取索引完成"))
        DeleteOldCache()
        ' Once the device's check has run (_deviceUpdate), its result is listed before the summary is shown.
        If _deviceUpdate Then LoadList(_softDic)

        ' A read error takes precedence over the count. On a read error or zero updates, the
        ' node's number is cleared with "0" and the method returns early.
        If _bglReadError Then
            strProduct = Language.GetString("读取索引发生错误,检查终止.")
        Else
            If _softDic.Count = 0 Then
                strProduct = Language.GetString("软件已是最新的版本, 检查更新完毕.")
            End If
        End If
        If strProduct.Length > 0 Then
            SetInformationText(strProduct)
            SetInformationText("", CStr(0))
            UpdateControlStatus(True)
            Exit Sub
        End If
        ' Otherwise the count is shown as the message and as the node's number; with 4 updates,
        ' the node shows 4 and the count handler receives 4.
        strMSg = String.Format(Language.GetString("共有:  0个移动应用有新的版本，可供更新."), _softDic.Count)
        SetInformationText(strMSg)
        SetInformationText(strMSg, CStr(_softDic.Count))
        UpdateControlStatus(True)
    End Sub

#End Region


End Class
End Namespace
