Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' Installs packages on one device, one after another on a worker thread. There is one helper per
''' device (GetInstance); every page of every device hears its steps through the Shared events and
''' keeps those of its own device by DeviceIdentifier.
''' </summary>
Public Class iPhoneInstallHelper
    Implements IDisposable

    Private Shared ReadOnly mInstances As New Dictionary(Of String, iPhoneInstallHelper)()

    ''' <summary>A step of a package: Waiting, Transfering, Installing, Succeed, UnSucceed, Add2DataGridView ...</summary>
    Public Shared Event InstallEventHandler(ByVal sender As Object, ByVal args As InstallArgs)
    ''' <summary>How many packages are waiting or being installed.</summary>
    Public Shared Event UpdateInstallCountEventHandler(ByVal sender As Object, ByVal args As UpdateInstallCountArgs)

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mDevice As iPhoneDevice
    Private ReadOnly mIdentifier As String
    Private ReadOnly mQueue As New List(Of PackageInfo)()
    Private ReadOnly mLock As New Object()
    Private ReadOnly mAbandonSoftList As New List(Of String)()
    Private mWorker As Thread
    Private mCurrent As PackageInfo
    Private mIsTransfering As Boolean
    Private mDisposed As Boolean

    Private Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        mApplication = application
        mDevice = device
        mIdentifier = device.Identifier
    End Sub

    ''' <summary>The helper of the device (made on the first call).</summary>
    Public Shared Function GetInstance(ByVal application As IApplication, ByVal device As iPhoneDevice) As iPhoneInstallHelper
        SyncLock mInstances
            Dim helper As iPhoneInstallHelper = Nothing
            If Not mInstances.TryGetValue(device.Identifier, helper) OrElse helper.mDisposed Then
                helper = New iPhoneInstallHelper(application, device)
                mInstances(device.Identifier) = helper
            End If
            Return helper
        End SyncLock
    End Function

    Public Shared Function GetInstance(ByVal device As iPhoneDevice) As iPhoneInstallHelper
        Return GetInstance(Nothing, device)
    End Function

    Public ReadOnly Property DeviceIdentifier() As String
        Get
            Return mIdentifier
        End Get
    End Property

    ''' <summary>Package paths the user cancelled: they are skipped (or their copy stopped).</summary>
    Public ReadOnly Property AbandonSoftList() As List(Of String)
        Get
            Return mAbandonSoftList
        End Get
    End Property

    ''' <summary>The package being installed now, "" when none.</summary>
    Public ReadOnly Property CurrentInstallPath() As String
        Get
            Dim current As PackageInfo = mCurrent
            Return If(current Is Nothing, "", current.PackagePath)
        End Get
    End Property

    ''' <summary>The current package is still being copied to the device.</summary>
    Public ReadOnly Property IsCurrentTransfering() As Boolean
        Get
            Return mCurrent IsNot Nothing AndAlso mIsTransfering
        End Get
    End Property

    ''' <summary>The package waits in the queue or is being installed.</summary>
    Public Function IsInstalling(ByVal packagePath As String) As Boolean
        SyncLock mLock
            If mCurrent IsNot Nothing AndAlso String.Compare(mCurrent.PackagePath, packagePath, True) = 0 Then
                Return True
            End If
            For Each info As PackageInfo In mQueue
                If String.Compare(info.PackagePath, packagePath, True) = 0 Then
                    Return True
                End If
            Next
        End SyncLock
        Return False
    End Function

    ''' <summary>An iPad runs every package; an iPhone or iPod those made for it.</summary>
    Public Function CheckPackageFitDeviceProductType(ByVal family As UIDeviceFamily) As Boolean
        If mDevice.ProductType.ToLower().StartsWith("ipad") Then
            Return True
        End If
        Return family <> UIDeviceFamily.iPad
    End Function

    ''' <summary>Whether the device has the application, and in which version (installedVersion).</summary>
    Public Function CheckPackageInstalled(ByVal identifier As String, ByVal version As String, ByRef installedVersion As String) As PackageInstallState
        installedVersion = ""
        Dim apps As Dictionary(Of String, FileSharingPackageInfo) = mDevice.InstalledApplications(ApplicationType.User, False)
        Dim installed As FileSharingPackageInfo = Nothing
        If apps Is Nothing OrElse Not apps.TryGetValue(identifier, installed) Then
            Return PackageInstallState.UnInstalled
        End If
        installedVersion = installed.Version
        If String.Compare(installed.Version, version, True) = 0 Then
            Return PackageInstallState.Installed
        End If
        If VersionCompare.CompareVersion(installed.Version, version) = installed.Version Then
            Return PackageInstallState.InstallHighter
        End If
        Return PackageInstallState.InstallLower
    End Function

    ''' <summary>Queues packages (.ipa paths); addToList first shows them in the install page's list.</summary>
    Public Sub InstallApplication(ByVal packagePaths As List(Of String), ByVal addToList As Boolean)
        Dim packages As New List(Of PackageInfo)()
        For Each path As String In packagePaths
            Dim info As PackageInfo = PackageInfo.Create(path)
            If info Is Nothing Then
                SetToolTip(String.Format("{0}: {1}", IO.Path.GetFileName(path), Language.GetString("安装失败")))
                Continue For
            End If
            packages.Add(info)
        Next
        If packages.Count = 0 Then
            Return
        End If
        If addToList Then
            RaiseInstall(New InstallArgs(packages, InstallState.Add2DataGridView))
        End If
        InstallApplication(packages)
    End Sub

    ''' <summary>Queues packages; they are installed in this order on the worker thread.</summary>
    Public Sub InstallApplication(ByVal packages As List(Of PackageInfo))
        Dim added As New List(Of PackageInfo)()
        SyncLock mLock
            For Each info As PackageInfo In packages
                If info Is Nothing OrElse IsInstalling(info.PackagePath) Then
                    Continue For
                End If
                mAbandonSoftList.Remove(info.PackagePath)
                mQueue.Add(info)
                added.Add(info)
            Next
        End SyncLock
        For Each info As PackageInfo In added
            RaiseInstall(New InstallArgs(InstallState.Waiting, info, Nothing, ""))
        Next
        RaiseCount()
        SyncLock mLock
            If mWorker Is Nothing OrElse Not mWorker.IsAlive Then
                mWorker = New Thread(AddressOf InstallThread)
                mWorker.IsBackground = True
                mWorker.Start()
            End If
        End SyncLock
    End Sub

    Private Sub InstallThread()
        Do
            Dim info As PackageInfo
            SyncLock mLock
                If mDisposed OrElse mQueue.Count = 0 Then
                    mCurrent = Nothing
                    Exit Do
                End If
                info = mQueue(0)
                mQueue.RemoveAt(0)
                mCurrent = info
                mIsTransfering = True
            End SyncLock
            Try
                If mAbandonSoftList.Contains(info.PackagePath) Then
                    mAbandonSoftList.Remove(info.PackagePath)
                    RaiseInstall(New InstallArgs(InstallState.Nomal, info, Nothing, ""))
                Else
                    InstallOne(info)
                End If
            Catch ex As Exception
                Common.Log("iPhoneInstallHelper.InstallThread: " & ex.ToString())
                RaiseInstall(New InstallArgs(InstallState.UnSucceed, info, Nothing, ex.Message))
            End Try
            SyncLock mLock
                mCurrent = Nothing
            End SyncLock
            RaiseCount()
        Loop
        RaiseCount()
    End Sub

    Private Sub InstallOne(ByVal info As PackageInfo)
        Dim lastArgs As InstallApplicationEventArgs = Nothing
        Dim cancelled As Boolean = False
        Dim onInstall As InstallApplicationEventHandler =
            Sub(sender As Object, e As InstallApplicationEventArgs)
                lastArgs = e
                Select Case e.InstallProgress
                    Case InstallapplicationProgress.OnTransfer
                        Dim args As New InstallArgs(InstallState.Transfering, info, e, "")
                        args.TransferProgress = e.Percent
                        args.Cancel = cancelled
                        RaiseInstall(args)
                    Case InstallapplicationProgress.EndTransfer
                        mIsTransfering = False
                    Case InstallapplicationProgress.OnInstall, InstallapplicationProgress.OnUnzip, InstallapplicationProgress.OnRestoreContainer
                        mIsTransfering = False
                        RaiseInstall(New InstallArgs(InstallState.Installing, info, e, ""))
                End Select
            End Sub
        Dim onTransfer As DataTransferEventHandler =
            Sub(e As DataTransferEventArgs)
                ' A package cancelled while it is being copied stops its copy.
                If mAbandonSoftList.Contains(info.PackagePath) Then
                    cancelled = True
                    e.Cancel = True
                End If
            End Sub

        RaiseInstall(New InstallArgs(InstallState.Transfering, info, Nothing, ""))
        Dim ok As Boolean = mDevice.InstallApplication(info.PackagePath, onInstall, onTransfer)
        If ok Then
            RaiseInstall(New InstallArgs(InstallState.Succeed, info, lastArgs, ""))
        ElseIf cancelled Then
            mAbandonSoftList.Remove(info.PackagePath)
            Dim args As New InstallArgs(InstallState.Nomal, info, lastArgs, "")
            args.Cancel = True
            RaiseInstall(args)
        Else
            Dim message As String = If(lastArgs Is Nothing, "", lastArgs.LastErrMsg)
            RaiseInstall(New InstallArgs(InstallState.UnSucceed, info, lastArgs, Language.GetString("安装失败") & ": " & message))
        End If
    End Sub

    ''' <summary>
    ''' Hands an install event to each page that listens (the event is shared by all pages): a page
    ''' that cannot take it (one whose window is not made) does not keep it from the others.
    ''' </summary>
    Private Sub RaiseInstall(ByVal args As InstallArgs)
        Dim handlers As InstallEventHandlerEventHandler = InstallEventHandlerEvent
        If handlers Is Nothing Then Return
        For Each handler As InstallEventHandlerEventHandler In handlers.GetInvocationList()
            Try
                handler(Me, args)
            Catch ex As Exception
                Common.Log("iPhoneInstallHelper.RaiseInstall: " & ex.ToString())
            End Try
        Next
    End Sub

    Private Sub RaiseCount()
        Dim count As Integer
        SyncLock mLock
            count = mQueue.Count + If(mCurrent Is Nothing, 0, 1)
        End SyncLock
        RaiseEvent UpdateInstallCountEventHandler(Me, New UpdateInstallCountArgs(count))
    End Sub

    ''' <summary>Tells the user about the installs in the tip window.</summary>
    Public Sub SetToolTip(ByVal tip As String)
        TipsForm.Instanse().ShowForm(tip)
    End Sub

    Private ReadOnly Property Language() As LanguageInterface
        Get
            If mApplication IsNot Nothing Then
                Return mApplication.Language
            End If
            Return LanguageInterface.Instance()
        End Get
    End Property

    ''' <summary>Stops installing (what waits is dropped) and forgets the helper of the device.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SyncLock mLock
            mDisposed = True
            mQueue.Clear()
        End SyncLock
        SyncLock mInstances
            Dim helper As iPhoneInstallHelper = Nothing
            If mInstances.TryGetValue(mIdentifier, helper) AndAlso helper Is Me Then
                mInstances.Remove(mIdentifier)
            End If
        End SyncLock
    End Sub

End Class
End Namespace
