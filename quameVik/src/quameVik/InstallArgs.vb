' Carries the state of one package install, or of a batch, to the handlers of install events. Each
' constructor fills a different subset of fields: the four-argument one records state, package,
' platform install arguments and an error message; the progress one records state, package and
' transfer progress; the list one keeps a package list and takes its first entry as the current
' package. Handlers can write back TransferProgress, Cancel and PackageInfo, the only settable
' properties.
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' 安装事件参数
''' </summary>
Public Class InstallArgs
	Inherits EventArgs
	Private mFailFilePath As String = ""
	''' <summary>
	''' 获取安装失败的文件路径
	''' </summary>
	Public ReadOnly Property FailFilePath As String
		Get
			Return mFailFilePath
		End Get
	End Property

	Private mInstallState As InstallState = InstallState.Nomal
	''' <summary>
	''' 获取安装状态
	''' </summary>
	Public ReadOnly Property InstallState As InstallState
		Get
			Return mInstallState
		End Get
	End Property

	Private mMacthSimultor As Boolean = False

	Private mInstallApplicationEventArgs As InstallApplicationEventArgs = Nothing
	Public ReadOnly Property InstallApplicationEventArgs As InstallApplicationEventArgs
		Get
			Return mInstallApplicationEventArgs
		End Get
	End Property


	''' <summary>
	''' 一些不在InstallApplicationEventArgs中的错误需要new InstallApplicationEventArgs再通过此属性传过来
	''' </summary>
	Private mLastErrMsg As String = ""
	Public ReadOnly Property ErrorMsg() As String
		Get
			' An explicit message from the constructor wins; otherwise the platform arguments'
			' message is used, and with neither the empty field is returned.
			If mLastErrMsg.Length > 0 Then
				Return mLastErrMsg
			ElseIf Not InstallApplicationEventArgs Is Nothing Then
				Return InstallApplicationEventArgs.LastErrMsg
			End If
			Return mLastErrMsg
		End Get
	End Property

	Private mTransferProgress As Integer = 0
	''' <summary>
	''' 获取或者设置安装进度
	''' </summary>
	Public Property TransferProgress As Integer
		Get
			Return mTransferProgress
		End Get
		Set(ByVal value As Integer)
			mTransferProgress = value
		End Set
	End Property

	Private mCancel As Boolean = False
	''' <summary>
	''' 获取或者设置取消
	''' </summary>
	Public Property Cancel As Boolean
		Get
			Return mCancel
		End Get
		Set(ByVal value As Boolean)
			mCancel = value
		End Set
	End Property

	Private mPackageInfo As PackageInfo = Nothing
	''' <summary>
	''' 获取或者设置需要安装的程序的PackageInfo
	''' </summary>
	Public Property PackageInfo As PackageInfo
		Get
			Return mPackageInfo
		End Get
		Set(ByVal value As PackageInfo)
			mPackageInfo = value
		End Set
	End Property

	''' <summary>
	''' Starts as an empty list so LstPackageInfos is never Nothing for the single-package
	''' constructors.
	''' </summary>
	Private mLstPackageInfos As List(Of PackageInfo) = New List(Of PackageInfo)
	Public ReadOnly Property LstPackageInfos As List(Of PackageInfo)
		Get
			Return mLstPackageInfos
		End Get
	End Property

	Private mCheckFamilySharingStatus As CheckFamilySharingStatus
	''' <summary>
	''' 获取家庭共享状态
	''' </summary>
	Public ReadOnly Property CheckFamilySharingStatus As CheckFamilySharingStatus
		Get
			Return mCheckFamilySharingStatus
		End Get
	End Property

	Public Sub New(ByVal state As InstallState, ByVal info As PackageInfo, ByVal args As InstallApplicationEventArgs, ByVal strErrorMsg As String)
		' With no package, FailFilePath stays empty.
		If Not info Is Nothing Then
			mFailFilePath = info.PackagePath
		End If
		mInstallState = state
		mPackageInfo = info
		mInstallApplicationEventArgs = args
		mLastErrMsg = strErrorMsg
	End Sub

	Public Sub New(ByVal state As InstallState, ByVal info As PackageInfo, ByVal progress As Integer)
		' Unlike the four-argument constructor, info must not be Nothing here.
		mFailFilePath = info.PackagePath
		mPackageInfo = info
		mInstallState = state
		mTransferProgress = progress
	End Sub
	Public Sub New(ByVal lstInfo As List(Of PackageInfo), ByVal state As InstallState)
		MyBase.New()
		' The caller's list object itself is kept, so later changes to it show through
		' LstPackageInfos; it needs at least one entry for the next line, and FailFilePath stays
		' empty.
		mLstPackageInfos = lstInfo
		PackageInfo = mLstPackageInfos(0)
		mInstallState = state
	End Sub

End Class
End Namespace
