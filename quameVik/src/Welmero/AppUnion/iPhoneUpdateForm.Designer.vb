Namespace Welmero.AppUnion
Partial Class iPhoneUpdateForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Windows 窗体设计器生成的代码 "


    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents main_Timer As System.Windows.Forms.Timer
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblSoftInfo As System.Windows.Forms.Label
    Friend WithEvents btnBack As Welmero.Components.tbButton
    Friend WithEvents menuDownload As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As Welmero.Components.tbLabel
    Friend WithEvents btnUpdateBatch As Welmero.Components.tbButton
#End Region

    Private mDataGridView As New Welmero.Components.tbDataGridView()
    Private mLockObject As Object = New Object()
    Private mDownManage As Welmero.Components.IPluginDownloadManager
    Private mInitialized As Boolean = False
    Private mFirstLoad As Boolean = True
    Private mCanRefresh As Boolean = True
    Private mIsUpdating As Boolean = False
    Private mIsLoad As Boolean = False
    Private mDictVersion As New System.Collections.Generic.Dictionary(Of String, String)()
    Private mUpdatePackages As New System.Collections.Generic.List(Of Welmero.CoreFoundation.FileSharingPackageInfo)()
    Private mMenuMore As New System.Windows.Forms.ContextMenuStrip()
    Private mInstallHelper As iPhoneInstallHelper = Nothing
    Private mDictUpdateItems As New System.Collections.Generic.Dictionary(Of String, AppUpdateHelper.UpdateItem)()
    Private mDictIdentifier As New System.Collections.Generic.Dictionary(Of String, String)()
    Private mIsBatchUpdate As Boolean = False
    Private mNeedRefresh As Boolean = True
    Private mApplication As Welmero.Components.IApplication = Nothing
    Private mDevice As Welmero.Device.iPhoneDevice = Nothing

    Friend Event UpdateCountChanged As UpdateCountChangedEventHandler
    Friend Event CheckUpdateFinished As CheckUpdateFinishedEventHandler

    Public Property IsLoad() As Boolean
        Get
            Return Me.mIsLoad
        End Get
        Set(ByVal value As Boolean)
            Me.mIsLoad = value
        End Set
    End Property

    Public Sub New(ByVal name As String, ByVal application As Welmero.Components.IApplication, ByVal iPhoneDeviceInstance As Welmero.Device.iPhoneDevice, ByVal FunctionMappingKey As Welmero.CoreFoundation.FunctionKey, ByVal frmApp As iPhoneAppForm)
        InitializeComponent()

        Me.mApplication = application
        Me.Language = Me.mApplication.Language
        Me.mDevice = iPhoneDeviceInstance
        Me.Name = If(name.Length > 0, name, "pnlUpdate")
        Me.FunctionMappingKey = FunctionMappingKey
        Me.InitGridView(Me.mDataGridView, "")

        With Me.main_Timer
            .Interval = 10000
            .Enabled = True
        End With

        Me.mDownManage = CType(Me.mApplication.GetService(GetType(Welmero.Components.IPluginDownloadManager)), Welmero.Components.IPluginDownloadManager)
        RemoveHandler Me.mDownManage.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
        AddHandler Me.mDownManage.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
        RemoveHandler Me.mDownManage.TaskHasDownloadSucceed, AddressOf OnTaskHasDownloadSucceed
        AddHandler Me.mDownManage.TaskHasDownloadSucceed, AddressOf OnTaskHasDownloadSucceed
        Me.JoinFields()
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.mInstallHelper = iPhoneInstallHelper.GetInstance(Me.mApplication, Me.mDevice)
        RemoveHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler
        AddHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler

        RemoveHandler Me.mDownManage.TaskAdd, AddressOf OnTaskAdd
        AddHandler Me.mDownManage.TaskAdd, AddressOf OnTaskAdd
        RemoveHandler Me.mDownManage.TaskUpdate, AddressOf OnTaskUpdate
        AddHandler Me.mDownManage.TaskUpdate, AddressOf OnTaskUpdate
        RemoveHandler Me.mDownManage.TaskStart, AddressOf OnTaskStart
        AddHandler Me.mDownManage.TaskStart, AddressOf OnTaskStart
        RemoveHandler Me.mDownManage.DownloadItemCallBack, AddressOf OnDownloadItemCallBack
        AddHandler Me.mDownManage.DownloadItemCallBack, AddressOf OnDownloadItemCallBack
        RemoveHandler Me.mDownManage.TaskDelete, AddressOf OnTaskDelete
        AddHandler Me.mDownManage.TaskDelete, AddressOf OnTaskDelete

        If Not Me.mInitialized Then
            Me.LoadUpdateData()
        End If
        Me.SetButtonState(False)
    End Sub

End Class
End Namespace
